/*
 * Holds the standard values of one network device as named data items in a store, creates them
 * with their defaults in Init, and reacts to their changes in OnDataItemChanged. Changes to
 * current values are sent, by item name, to helpers that rebuild the label, move the network's
 * control master, log communication errors, block or allow user changes and recount channels.
 * Pending values for user data, the update flag and the update path are checked and then copied to
 * current. InitComplete must follow Init. PeerDevices and the update-file list read the root
 * store, so the store must sit under a RootDataStore.
 */
using System;
using System.Collections.Generic;
using Pro64ANetUtil;

namespace Pro64AnetNim
{
    // Represents the standard data of a device
    public class DeviceStandardData : DataStore
    {
        #region Fields
        /// <summary>
        /// Every field stays null until Init runs, so the properties below return null before then.
        /// Read-only items are changed through CurrentValue by this class; writable items also take
        /// pending values from outside.
        /// </summary>
        ReadOnlyDataItem<byte> anetPortCt;
        DataItem<ushort> appId;
        DataItem<bool> beaconModeFlag;
        ReadOnlyDataItem<byte> clkMasterPort;
        ReadOnlyDataItem<bool> communicationErrFlag;
        BitArrayDataItem connectedPortFlags;
        ReadOnlyDataItem<CtrlClkMasterCapableID> ctrlClkMasterCapabilty;
        ReadOnlyDataItem<bool> ctrlMasterFlag;
        ReadOnlyDataItem<byte> ctrlMasterPort;
        ReadOnlyDataItem<byte> dataRxPort;
        ReadOnlyDataItem<bool> deviceFunctionalFlag;
        DataItem<string> deviceLabel;
        DataItem<bool> editLockFlag;
        DataItem<byte> fanSpeedThreshold;
        DataItem<byte> gpioSrcSlot;
        ReadOnlyArrayDataItem<string> firmwareRevList;
        ReadOnlyDataItem<bool> firmwareUpdateNeeded;
        ReadOnlyDataItem<ushort> hopsToCtrlMaster;
        DataItem<bool> inputMeterFlag;
        DataItem<string> locationLabel;
        ReadOnlyDataItem<bool> managedAppConnectedFlag;
        ReadOnlyDataItem<bool> managedModeFlag;
        DataItem<bool> mcsSyncModeFlag;
        ReadOnlyDataItem<bool> micCtrlCapableFlag;
        ReadOnlyDataItem<byte> micInputChannelCt;
        ReadOnlyDataItem<ushort> networkId;
        ReadOnlyDataItem<byte> outputGainAdjustableChannelCt;
        ReadOnlyDataItem<ushort> parentNetworkId;
        ReadOnlyDataItem<byte> parentPort;
        DataItem<byte> presetId;
        DataItem<bool> presetRecall;
        DataItem<bool> presetSave;
        ReadOnlyDataItem<byte> primaryRedundantPort;
        DataItem<byte> rciMonitorOutputSlot;
        DataItem<RemoteCtrlGroupId> remoteCtrlGroup;
        DataItem<bool> restoreFactoryDefaultFlag;
        DataItem<bool> slotMeterFlag;
        DataItem<bool> standbySoftFlag;
        ReadOnlyDataItem<bool> standbyHardFlag;
        ReadOnlyDataItem<byte> thermalMeasurementMain;
        ReadOnlyDataItem<bool> thermalWarningFlag;
        ReadOnlyDataItem<bool> thermalErrorFlag;
        ReadOnlyDataItem<bool> ledDarkModeFlag;
        ReadOnlyDataItem<bool> standbyModeStatusFlag;
        ReadOnlyDataItem<DateTime> timeStamp;
        ReadOnlyDataItem<DeviceTypeId> typeId;
        ReadOnlyDataItem<string> typeDescription;
        DataItem<byte> uart0SrcSlot;
        DataItem<byte> uart1SrcSlot;
        ReadOnlyDataItem<Guid> uniqueId;
        DataItem<UpdFileInfo> updateFirmwareFile;
        DataItem<bool> updateFirmwareFlag;
        DataItem<string> updateFirmwarePath;
        DataItem<object> userData;
        DataItem<string> userLabel;
        ReadOnlyDataItem<bool> y2My16ModeFlag;
        ReadOnlyDataItem<bool> y2SwitchBypassFlag;
        DataItem<bool> y2DB9CtrlFlag;
        DataItem<bool> y2Ctrl01To16Flag;
        DataItem<bool> y2Ctrl17To32Flag;
        DataItem<bool> y2Ctrl33To48Flag;
        DataItem<bool> y2Ctrl49To64Flag;
        DataItem<bool> y2PadDefeatFlag;
        BitArrayDataItem y2SwitchPositions;
        ObservableDataStoreCollection inputSignalLevelList;
        ObservableDataStoreCollection slotSignalLevelList;
        ObservableDataStoreCollection allFrameModuleSlotList;
        ObservableDataStoreCollection fanMeasurementList;
        ObservableDataStoreCollection thermalDataList;
        /// <summary>
        /// Set from the command line or environment in InitComplete, which overwrites any value
        /// given through the property before then. When true, any update file that IsFileValid
        /// accepts is taken without matching its device type.
        /// </summary>
        bool disableUpdValidation = false;
        #endregion

        #region Properties
        public ReadOnlyDataItem<byte> AnetPortCt { get { return this.anetPortCt; } }
        public DataItem<ushort> AppId { get { return this.appId; } }
        public DataItem<bool> BeaconModeFlag { get { return this.beaconModeFlag; } }
        public ReadOnlyDataItem<byte> ClkMasterPort { get { return this.clkMasterPort; } }
        public ReadOnlyDataItem<bool> CommunicationErrFlag { get { return this.communicationErrFlag; } }
        public BitArrayDataItem ConnectedPortFlags { get { return this.connectedPortFlags; } }
        public ReadOnlyDataItem<bool> CtrlMasterFlag { get { return this.ctrlMasterFlag; } }
        public ReadOnlyDataItem<byte> CtrlMasterPort { get { return this.ctrlMasterPort; } }
        public ReadOnlyDataItem<CtrlClkMasterCapableID> CtrlClkMasterCapabilty { get { return this.ctrlClkMasterCapabilty; } }
        public ReadOnlyDataItem<byte> DataRxPort { get { return this.dataRxPort; } }
        public ReadOnlyDataItem<bool> DeviceFunctionalFlag { get { return this.deviceFunctionalFlag; } }
        public DataItem<string> DeviceLabel { get { return this.deviceLabel; } }
        public DataItem<bool> EditLockFlag { get { return this.editLockFlag; } }
        public DataItem<byte> FanSpeedThreshold { get { return this.fanSpeedThreshold; } }

        public ReadOnlyArrayDataItem<string> FirmwareRevList { get { return this.firmwareRevList; } }
        public ReadOnlyDataItem<bool> FirmwareUpdateNeeded { get { return this.firmwareUpdateNeeded; } }
        public DataItem<byte> GpioSrcSlot { get { return this.gpioSrcSlot; } }
        public ReadOnlyDataItem<ushort> HopsToCtrlMaster { get { return this.hopsToCtrlMaster; } }
        public DataItem<bool> InputMeterFlag { get { return this.inputMeterFlag; } }
        public DataItem<string> LocationLabel { get { return this.locationLabel; } }
        public ReadOnlyDataItem<bool> ManagedAppConnectedFlag { get { return this.managedAppConnectedFlag; } }
        public ReadOnlyDataItem<bool> ManagedModeFlag { get { return this.managedModeFlag; } }
        public DataItem<bool> McsSyncModeFlag { get { return this.mcsSyncModeFlag; } }
        public ReadOnlyDataItem<bool> MicCtrlCapableFlag { get { return this.micCtrlCapableFlag; } }
        public ReadOnlyDataItem<byte> MicInputChannelCt { get { return this.micInputChannelCt; } }
        public ReadOnlyDataItem<ushort> NetworkId { get { return this.networkId; } }
        public ReadOnlyDataItem<byte> OutputGainAdjustableChannelCt { get { return this.outputGainAdjustableChannelCt; } }
        public ReadOnlyDataItem<ushort> ParentNetworkId { get { return this.parentNetworkId; } }
        public ReadOnlyDataItem<byte> ParentPort { get { return this.parentPort; } }
        public DataItem<byte> PresetId { get { return this.presetId; } }
        public DataItem<bool> PresetRecall { get { return this.presetRecall; } }
        public DataItem<bool> PresetSave { get { return this.presetSave; } }
        public ReadOnlyDataItem<byte> PrimaryRedundantPort { get { return this.primaryRedundantPort; } }
        public DataItem<RemoteCtrlGroupId> RemoteCtrlGroup { get { return this.remoteCtrlGroup; } }
        public DataItem<bool> RestoreFactoryDefaultFlag { get { return this.restoreFactoryDefaultFlag; } }
        public DataItem<byte> RciMonitorOutputSlot { get { return this.rciMonitorOutputSlot; } }
        public DataItem<bool> SlotMeterFlag { get { return this.slotMeterFlag; } }
        public DataItem<bool> StandbySoftFlag { get { return this.standbySoftFlag; } }
        public ReadOnlyDataItem<bool> StandbyHardFlag { get { return this.standbyHardFlag; } }
        public ReadOnlyDataItem<byte> ThermalMeasurementMain { get { return this.thermalMeasurementMain; } }
        public ReadOnlyDataItem<bool> ThermalWarningFlag { get { return this.thermalWarningFlag; } }
        public ReadOnlyDataItem<bool> ThermalErrorFlag { get { return this.thermalErrorFlag; } }
        public ReadOnlyDataItem<bool> LedDarkModeFlag { get { return this.ledDarkModeFlag; } }
        public ReadOnlyDataItem<bool> StandbyModeStatusFlag { get { return this.standbyModeStatusFlag; } }
        public ReadOnlyDataItem<DateTime> TimeStamp { get { return this.timeStamp; } }
        public ReadOnlyDataItem<DeviceTypeId> TypeId { get { return this.typeId; } }
        public ReadOnlyDataItem<string> TypeDescription { get { return this.typeDescription; } }
        public DataItem<byte> Uart0SrcSlot { get { return this.uart0SrcSlot; } }
        public DataItem<byte> Uart1SrcSlot { get { return this.uart1SrcSlot; } }
        public ReadOnlyDataItem<Guid> UniqueId { get { return this.uniqueId; } }
        public DataItem<UpdFileInfo> UpdateFirmwareFile { get { return this.updateFirmwareFile; } }
        public DataItem<bool> UpdateFirmwareFlag { get { return this.updateFirmwareFlag; } }
        public DataItem<string> UpdateFirmwarePath { get { return this.updateFirmwarePath; } }
        public DataItem<object> UserData { get { return this.userData; } }
        public DataItem<string> UserLabel { get { return this.userLabel; } }
        public ReadOnlyDataItem<bool> Y2My16ModeFlag { get { return this.y2My16ModeFlag; } }
        public ReadOnlyDataItem<bool> Y2SwitchBypassFlag { get { return this.y2SwitchBypassFlag; } }
        public DataItem<bool> Y2DB9CtrlFlag { get { return this.y2DB9CtrlFlag; } }
        public DataItem<bool> Y2Ctrl01To16Flag { get { return this.y2Ctrl01To16Flag; } }
        public DataItem<bool> Y2Ctrl17To32Flag { get { return this.y2Ctrl17To32Flag; } }
        public DataItem<bool> Y2Ctrl33To48Flag { get { return this.y2Ctrl33To48Flag; } }
        public DataItem<bool> Y2Ctrl49To64Flag { get { return this.y2Ctrl49To64Flag; } }
        public DataItem<bool> Y2PadDefeatFlag { get { return this.y2PadDefeatFlag; } }
        public BitArrayDataItem Y2SwitchPositions { get { return this.y2SwitchPositions; } }
        public ObservableDataStoreCollection InputSignalLevelList { get { return this.inputSignalLevelList; } }
        public ObservableDataStoreCollection SlotSignalLevelList { get { return this.slotSignalLevelList; } }
        public ObservableDataStoreCollection AllFrameModuleSlotList { get { return this.allFrameModuleSlotList; } }
        /// <summary>
        /// Built anew on each read by filtering the root's code-update file list for this device.
        /// It needs Root to be a non-null RootDataStore and Device to be a DeviceData, or the cast
        /// or member access throws.
        /// </summary>
        public List<UpdFileInfo> AvailableUpdateFirmwareFiles { get { return ((RootDataStore)this.Root).CodeUpdate.UpdFileList.FindUpdFilesForDevice((DeviceData)this.Device); } }
        public ObservableDataStoreCollection FanMeasurementList { get { return this.fanMeasurementList; } }
        public ObservableDataStoreCollection ThermalDataList { get { return this.thermalDataList; } }

        public bool DisableUpdValidation { get { return disableUpdValidation; } set { disableUpdValidation = value; } }

        /// <summary>
        /// Returns one slot per A-Net port, indexed by port number, holding the device reached
        /// through that port, or null where none is found. If Root is null or the network id is
        /// past the end of the connection list, every slot is null.
        /// </summary>
        public DeviceData[] PeerDevices
        {
            get
            {
                // The array length comes from the port count, whose default is 2, so port numbers
                // at or above it are skipped rather than indexed.
                byte portCt = this.anetPortCt.CurrentValue;
                DeviceData[] peerArr = new DeviceData[portCt];

                ushort netId = this.NetworkId.CurrentValue;

                if (this.Root != null)
                {
                    DeviceConnectionInfoList list = ((RootDataStore)this.Root).Network.DeviceConnectionList;

                    // The network id indexes the connection list directly, so entry netId
                    // describes this device's own connection. With the default id of 65535 and a
                    // shorter list, this block is skipped.
                    if (netId < list.Count)
                    {
                        // Only a device that is not the control master has an upstream neighbour.
                        // For it, the port toward the control master gets the device found by this
                        // device's own parent network id. For example, with ctrlMasterPort 1 and a
                        // parent id of 3, slot 1 gets the device with enum id 3.
                        if (!this.CtrlMasterFlag.CurrentValue)
                        {
                            byte ctrlMasterPort = this.ctrlMasterPort.CurrentValue;
                            if (ctrlMasterPort < portCt)
                            {
                                peerArr[ctrlMasterPort] = ((RootDataStore)this.Root).DeviceList.FindDeviceByEnumId(list[netId].ParentNetworkId);
                            }
                        }

                        // Every entry whose parent is this device is a downstream neighbour,
                        // placed at the port it hangs from. The entry index is the neighbour's
                        // enum id. If two entries name the same port, the later one overwrites the
                        // earlier one, and it can also overwrite the upstream slot set above.
                        for (int i = 0; i < list.Count; i++)
                        {
                            if (list[i].ParentNetworkId == netId &&
                                list[i].ParentPort < portCt)
                            {
                                peerArr[list[i].ParentPort] = ((RootDataStore)this.Root).DeviceList.FindDeviceByEnumId((ushort)i);
                            }
                        }
                    }
                }

                return peerArr;
            }
        }
        #endregion

        #region Construction
        /// <summary>
        /// Names this store "Standard". No data items exist until Init is called.
        /// </summary>
        public DeviceStandardData()
            : base("Standard")
        {
        }

        public override void Init(IDataStore parent)
        {
            // Each item gets the first constructor argument as its name and the last as its
            // default. OnDataItemChanged matches on those names, so renaming an item here stops
            // its handler from running.
            this.anetPortCt = new ReadOnlyDataItem<byte>("AnetPortCt", this, 2);
            this.appId = new DataItem<ushort>("AppId", this, 65535);
            this.beaconModeFlag = new DataItem<bool>("BeaconModeFlag", this, false);
            this.clkMasterPort = new ReadOnlyDataItem<byte>("ClkMasterPort", this, 255);
            this.communicationErrFlag = new ReadOnlyDataItem<bool>("CommunicationErrFlag", this, false);
            this.connectedPortFlags = new BitArrayDataItem("ConnectedPortFlag", this, 15);
            this.ctrlClkMasterCapabilty = new ReadOnlyDataItem<CtrlClkMasterCapableID>("CtrlClkMasterCapability", this, CtrlClkMasterCapableID.CTRL_CLK_MASTER_CAPABLE_INVALID);
            this.ctrlMasterFlag = new ReadOnlyDataItem<bool>("CtrlMasterFlag", this, false);
            this.ctrlMasterPort = new ReadOnlyDataItem<byte>("CtrlMasterPort", this, 255);
            this.dataRxPort = new ReadOnlyDataItem<byte>("DataRxPort", this, 255);
            this.deviceFunctionalFlag = new ReadOnlyDataItem<bool>("DeviceFunctionalFlag", this, false);
            this.deviceLabel = new DataItem<string>("DeviceLabel", this, "");
            this.editLockFlag = new DataItem<bool>("EditLockFlag", this, false);
            this.fanSpeedThreshold = new DataItem<byte>("FanSpeedThreshold", this, 0);

            // Revision strings are read by FirmwareRevId index through GetFirmwareRev and the
            // update-path check. Any entry not yet reported holds the text "???".
            this.firmwareRevList = new ReadOnlyArrayDataItem<string>("FirmwareRevList", this, -1, 9, "???");
            this.firmwareUpdateNeeded = new ReadOnlyDataItem<bool>("FirmwareUpdateNeeded", this, false);
            this.gpioSrcSlot = new DataItem<byte>("GpioSrcSlot", this, 255);
            this.hopsToCtrlMaster = new ReadOnlyDataItem<ushort>("HopsToCtrlMaster", this, 65535);
            this.inputMeterFlag = new DataItem<bool>("InputMeterFlag", this, false);
            this.locationLabel = new DataItem<string>("LocationLabel", this, "");
            this.managedAppConnectedFlag = new ReadOnlyDataItem<bool>("ManagedAppConnectedFlag", this, false);
            this.managedModeFlag = new ReadOnlyDataItem<bool>("ManagedModeFlag", this, false);
            this.mcsSyncModeFlag = new DataItem<bool>("McsSyncModeFlag", this, false);
            this.micCtrlCapableFlag = new ReadOnlyDataItem<bool>("MicCtrlCapableFlag", this, false);
            this.micInputChannelCt = new ReadOnlyDataItem<byte>("MicInputChannelCt", this, 0);
            this.networkId = new ReadOnlyDataItem<ushort>("NetworkId", this, 65535);
            this.outputGainAdjustableChannelCt = new ReadOnlyDataItem<byte>("OutputGainAdjustableChannelCt", this, 0);
            this.parentNetworkId = new ReadOnlyDataItem<ushort>("ParentNetworkId", this, 65535);
            this.parentPort = new ReadOnlyDataItem<byte>("ParentPort", this, 255);
            this.presetId = new DataItem<byte>("PresetId", this, 0);
            this.presetRecall = new DataItem<bool>("PresetRecall", this, false);
            this.presetSave = new DataItem<bool>("PresetSave", this, false);
            this.primaryRedundantPort = new ReadOnlyDataItem<byte>("PrimaryRedundantPort", this, 255);
            this.remoteCtrlGroup = new DataItem<RemoteCtrlGroupId>("RemoteCtrlGroup", this, RemoteCtrlGroupId.REMOTE_GROUP_1);
            this.restoreFactoryDefaultFlag = new DataItem<bool>("RestoreFactoryDefaultFlag", this, false);
            this.rciMonitorOutputSlot = new DataItem<byte>("RciMonitorOutputSlot", this, 255);
            this.slotMeterFlag = new DataItem<bool>("SlotMeterFlag", this, false);
            this.standbySoftFlag = new DataItem<bool>("StandbySoftFlag", this, false);
            this.standbyHardFlag = new ReadOnlyDataItem<bool>("StandbyHardFlag", this, false);
            this.standbyModeStatusFlag = new ReadOnlyDataItem<bool>("StandbyModeStatusFlag", this, false);

            this.thermalMeasurementMain = new ReadOnlyDataItem<byte>("ThermalMeasurementMain", this, 0);
            this.thermalWarningFlag = new ReadOnlyDataItem<bool>("ThermalWarningFlag", this, false);
            this.thermalErrorFlag = new ReadOnlyDataItem<bool>("ThermalErrorFlag", this, false);
            this.ledDarkModeFlag = new ReadOnlyDataItem<bool>("LEDDarkModeFlag", this, false);

            this.timeStamp = new ReadOnlyDataItem<DateTime>("TimeStamp", this, new DateTime(0));
            this.typeId = new ReadOnlyDataItem<DeviceTypeId>("TypeId", this, DeviceTypeId.DEVICE_TYPE_UNDEFINED);
            this.typeDescription = new ReadOnlyDataItem<string>("TypeDescription", this, "");

            this.uart0SrcSlot = new DataItem<byte>("Uart0SrcSlot", this, 255);
            this.uart1SrcSlot = new DataItem<byte>("Uart1SrcSlot", this, 255);
            this.uniqueId = new ReadOnlyDataItem<Guid>("UniqueId", this, new Guid());
            this.updateFirmwareFile = new DataItem<UpdFileInfo>("UpdateFirmwareFile", this, new UpdFileInfo());
            // The file, flag, path and user-data items block on pending changes. OnDataItemChanged
            // then moves each pending value into the current one itself: it copies user data as
            // is, applies the update flag after clearing the others, and checks the path against
            // the file first.
            this.updateFirmwareFile.BlockOnPendingChanges = true;
            this.updateFirmwareFlag = new DataItem<bool>("UpdateFirmwareFlag", this, false);
            this.updateFirmwareFlag.BlockOnPendingChanges = true;
            this.updateFirmwarePath = new DataItem<string>("UpdateFirmwarePath", this, "");
            this.updateFirmwarePath.BlockOnPendingChanges = true;
            this.updateFirmwarePath.ForceCurrentChanges = true; // Allow data/filename checking on the initial path. 
            this.userData = new DataItem<object>("UserData", this, null);
            this.userData.BlockOnPendingChanges = true;
            this.userLabel = new DataItem<string>("UserLabel", this, "");

            this.y2My16ModeFlag = new ReadOnlyDataItem<bool>("Y2My16ModeFlag", this, false);
            this.y2SwitchBypassFlag = new ReadOnlyDataItem<bool>("Y2SwitchBypassFlag", this, false);
            this.y2DB9CtrlFlag = new DataItem<bool>("Y2DB9CtrlFlag", this, false);
            this.y2Ctrl01To16Flag = new DataItem<bool>("Y2Ctrl01To16Flag", this, false);
            this.y2Ctrl17To32Flag = new DataItem<bool>("Y2Ctrl17To32Flag", this, false);
            this.y2Ctrl33To48Flag = new DataItem<bool>("Y2Ctrl33To48Flag", this, false);
            this.y2Ctrl49To64Flag = new DataItem<bool>("Y2Ctrl49To64Flag", this, false);
            this.y2PadDefeatFlag = new DataItem<bool>("Y2PadDefeatFlag", this, false);
            this.y2SwitchPositions = new BitArrayDataItem("Y2SwitchPositions", this, 64);

            this.inputSignalLevelList = new ObservableDataStoreCollection("InputSignalLevels");
            this.slotSignalLevelList = new ObservableDataStoreCollection("SlotSignalLevels");
            this.allFrameModuleSlotList = new ObservableDataStoreCollection("Modules");
            this.fanMeasurementList = new ObservableDataStoreCollection("Fans");
            this.thermalDataList = new ObservableDataStoreCollection("Sensors");

            // The child collections are set up only after the base store, with this store as their
            // parent. Their names are the ones seen in change events, so the module list reports
            // as "Modules".
            base.Init(parent);

            this.inputSignalLevelList.Init(this);
            this.slotSignalLevelList.Init(this);
            this.allFrameModuleSlotList.Init(this);
            this.fanMeasurementList.Init(this);
            this.thermalDataList.Init(this);         
        }

        /// <summary>
        /// Finishes setup after Init. The base store and the child collections complete first, then
        /// the validation switch is read, then chosen items are re-announced.
        /// </summary>
        public override void InitComplete()
        {
            base.InitComplete();
            this.inputSignalLevelList.InitComplete();
            this.slotSignalLevelList.InitComplete();
            this.allFrameModuleSlotList.InitComplete();
            this.fanMeasurementList.InitComplete();
            this.thermalDataList.InitComplete();

            // Disable update-file validation if requested by command line or environment. 
            this.disableUpdValidation = Environment.CommandLine.Contains(CommandLineArgsConst.CLDisableUpdValidation);
            // Either source is enough: the flag is set if the command line contains the switch,
            // and the OR-assignment keeps it set if the environment variable also equals the
            // affirmative value.
            this.disableUpdValidation |= (Environment.GetEnvironmentVariable(CommandLineArgsConst.EnvDisableUpdValidation) == CommandLineArgsConst.Affirmative);

            // Force order of execution for some items.
            this.anetPortCt.ForceCurrentChanged();
            this.appId.ForceCurrentChanged();
            this.communicationErrFlag.ForceCurrentChanged();
            this.ctrlMasterFlag.ForceCurrentChanged();

            this.typeDescription.ForceCurrentChanged();
            this.userData.ForceCurrentChanged();
            this.updateFirmwareFlag.ForceCurrentChanged();  // Workaround for "Update Firmware" "greyed"-out
            this.y2SwitchBypassFlag.ForceCurrentChanged();  // Disables Y2 Mixer switch changes on a CC-SYS switch bypass if CC in manaaged mode
            this.AllFrameModuleSlotList.ForceCurrentChanged(); // Initializes MicInputChannelCt and OutputGainAdjChannelCt for CC-8-SYS.
        }

        /// <summary>
        /// Only asks for a restore by setting the pending value. The current value of the flag is
        /// not changed here.
        /// </summary>
        public void RestoreFactoryDefaults()
        {
            this.RestoreFactoryDefaultFlag.PendingValue = true; // This flag is set to false on the completion of the restore defaults operation.
        }

        /// <summary>
        /// Converts the stored revision text for the given slot to a number. The three checks below
        /// compare that number for the application firmware slot.
        /// </summary>
        public float GetFirmwareRev(FirmwareRevId id) { return Pro64ANetUtil.ByteArrayUtil.UnicodeToFloat(this.FirmwareRevList[(int)id]); }

        /// <summary>
        /// For example, an application revision read as 5.0 makes this true,
        /// IsDevMinRequiredVersion false (it needs at least 5.1) and IsFirmwareValid true (it needs
        /// more than zero).
        /// </summary>
        public bool IsDevNetManagerCompatible() { return this.GetFirmwareRev(FirmwareRevId.APP_FIRMWARE_REV) >= 3.0f; }
        public bool IsDevMinRequiredVersion() { return this.GetFirmwareRev(FirmwareRevId.APP_FIRMWARE_REV) >= 5.1f; }
        public bool IsFirmwareValid() { return this.GetFirmwareRev(FirmwareRevId.APP_FIRMWARE_REV) > 0.0f; }

        /// <summary>
        /// Stops at the first slot whose module type is a mic input module. An empty module list
        /// returns false. Each entry is cast to AllFrameModuleSlotData, so an entry of any other
        /// type throws.
        /// </summary>
        public bool isAnyMicModulePresent()
        {
            bool ret = false;
            for (int i = 0; i < this.AllFrameModuleSlotList.Count; i++)
            {
                if (((AllFrameModuleSlotData)this.AllFrameModuleSlotList[i]).ModuleType.CurrentValue == ModuleTypeId.MODULE_MIC_INPUT)
                {
                    ret = true;
                    break;
                }
            }
            return ret;
        }

        /// <summary>
        /// True if any of the two UART source slots or the GPIO source slot has a change still
        /// pending. The OR-assignments do not short-circuit, so all three are read.
        /// </summary>
        public bool IsModuleRoutingDataItemChangePending()
        {
            bool isChgPending = false;

            isChgPending |= this.uart0SrcSlot.IsChangePending;
            isChgPending |= this.uart1SrcSlot.IsChangePending;
            isChgPending |= this.gpioSrcSlot.IsChangePending;

            return isChgPending;
        }
        #endregion

        #region Utilities
        /// <summary>
        /// Runs when the control master flag changes. It does nothing without a root or a network.
        /// Setting the flag makes this device the network's control master. Clearing it removes the
        /// master only if this device was the master, so another device's master role is left in
        /// place.
        /// </summary>
        void ctrlMasterFlagChanged()
        {
            if (this.Root != null)
            {
                if (((RootDataStore)this.Root).Network != null)
                {
                    DeviceData ctlrMstrDev = (DeviceData)this.Device;
                    NetworkData net = ((RootDataStore)this.Root).Network;

                    if (this.CtrlMasterFlag.CurrentValue) // Center frame (CC) reporting controller master flag set?
                    {
                        net.ControlMasterDev.CurrentValue = ctlrMstrDev; // 'Promote' CC to control master.
                    }
                    else if (ctlrMstrDev.Equals(net.ControlMasterDev.CurrentValue))
                    {
                        // CC is reporting it is not the controller master AND it was the control master. Demote it.
                        net.ControlMasterDev.CurrentValue = null;
                    }
                }
            }
        }

        /// <summary>
        /// Runs only once the type id is valid. For example, a description "X" with AppId 12 gives
        /// "X #12". AppId 0, 1000 or the default 65535 gives "X (New Device)". The label is
        /// overwritten each time AppId, TypeId or TypeDescription changes.
        /// </summary>
        void createDeviceLabel()
        {
            if (this.TypeId.CurrentValue != DeviceTypeId.DEVICE_TYPE_UNDEFINED)
            {
                string newLabel = this.typeDescription.CurrentValue;

                // Valid application id?
                if ((this.appId.CurrentValue > 0) && (this.appId.CurrentValue < 1000))
                {
                    newLabel += " #";
                    newLabel += this.appId.CurrentValue.ToString();
                }
                else
                {
                    newLabel += " (New Device)";
                }

                this.deviceLabel.CurrentValue = newLabel;
            }
        }

        /// <summary>
        /// Applies a pending update flag. On a network that is not manager compatible, setting the
        /// flag first clears it on every device in the list, this one included, and then sets it
        /// here, so only this device is left flagged. Clearing the flag, or any change on a
        /// compatible network, only sets this device's value.
        /// </summary>
        private void updateFirmwareFlag_PendingChanged(bool pendingVal)
        {
            // If network manager compatible, perform the upd for the (whole) network after scope validation.
            if (!((RootDataStore)this.Root).Network.NetworkManagerCompatible.CurrentValue)
            {
                if (pendingVal)
                {
                    // Clear the UpdFlag on all other devices in the network. 
                    foreach (DeviceData dev in ((RootDataStore)this.Root).DeviceList)
                    {
                        dev.Standard.UpdateFirmwareFlag.CurrentValue = false;
                    }
                }
            }

            this.updateFirmwareFlag.CurrentValue = pendingVal;
        }

        /// <summary>
        /// Checks a pending firmware path before taking it. The path is written into the current
        /// file object first, so IsFileValid and SwDeviceType describe the new file. An accepted
        /// path becomes current, and FirmwareUpdateNeeded is worked out from the device's seven
        /// stored revisions.
        /// </summary>
        private void updateFirmwarePath_PendingChanged(IDataItem di, IDataItemChangeEventArgs e)
        {
            string strNewValue = e.PendingValue.ToString();
            // Update path in file
            this.updateFirmwareFile.CurrentValue.Path = strNewValue;

            if (this.updateFirmwareFile.CurrentValue.IsFileValid)
            {
                // Update path in firmware path property if disable scope validation is set or scope value matches device type. 
                if (disableUpdValidation)
                {
                    this.updateFirmwarePath.CurrentValue = strNewValue;

                    this.firmwareUpdateNeeded.CurrentValue =
                    ((DeviceData)this.Device).Standard.UpdateFirmwareFile.CurrentValue.IsSoftwareOutOfDate(((DeviceData)this.Device).Standard.FirmwareRevList[(int)FirmwareRevId.APP_FIRMWARE_REV],
                        ((DeviceData)this.Device).Standard.FirmwareRevList[(int)FirmwareRevId.APP_FIRMWARE_CRC],
                        ((DeviceData)this.Device).Standard.FirmwareRevList[(int)FirmwareRevId.ANET_CHIP_0_REV],
                        ((DeviceData)this.Device).Standard.FirmwareRevList[(int)FirmwareRevId.ANET_CHIP_1_REV],
                        ((DeviceData)this.Device).Standard.FirmwareRevList[(int)FirmwareRevId.ANET_CHIP_2_REV],
                        ((DeviceData)this.Device).Standard.FirmwareRevList[(int)FirmwareRevId.ANET_CHIP_3_REV],
                        ((DeviceData)this.Device).Standard.FirmwareRevList[(int)FirmwareRevId.ANET_CHIP_4_REV]);
                }
                else
                {
                    // The file's device type must equal this device's type, with one extra match:
                    // a FrmCC64SysTwoSource device also accepts a CC64SysTwoSource file. The
                    // reverse pairing is not accepted.
                    if ((updateFirmwareFile.CurrentValue.SwDeviceType == this.typeId.CurrentValue) ||
                        ((this.typeId.CurrentValue == DeviceTypeId.DEVICE_TYPE_CONSOLE_CARD_1) &&
                        (updateFirmwareFile.CurrentValue.SwDeviceType == DeviceTypeId.DEVICE_TYPE_CONSOLE_CARD_0)))
                    {
                        this.updateFirmwarePath.CurrentValue = strNewValue;

                        this.firmwareUpdateNeeded.CurrentValue =
                            ((DeviceData)this.Device).Standard.UpdateFirmwareFile.CurrentValue.IsSoftwareOutOfDate(((DeviceData)this.Device).Standard.FirmwareRevList[(int)FirmwareRevId.APP_FIRMWARE_REV],
                            ((DeviceData)this.Device).Standard.FirmwareRevList[(int)FirmwareRevId.APP_FIRMWARE_CRC],
                            ((DeviceData)this.Device).Standard.FirmwareRevList[(int)FirmwareRevId.ANET_CHIP_0_REV],
                            ((DeviceData)this.Device).Standard.FirmwareRevList[(int)FirmwareRevId.ANET_CHIP_1_REV],
                            ((DeviceData)this.Device).Standard.FirmwareRevList[(int)FirmwareRevId.ANET_CHIP_2_REV],
                            ((DeviceData)this.Device).Standard.FirmwareRevList[(int)FirmwareRevId.ANET_CHIP_3_REV],
                            ((DeviceData)this.Device).Standard.FirmwareRevList[(int)FirmwareRevId.ANET_CHIP_4_REV]);
                    }
                    else
                    {
                        // On a type mismatch the path is cleared, the type error is raised on the
                        // item that sent the event, and no update is marked as needed.
                        this.updateFirmwarePath.CurrentValue = "";

                        // Set device type error on the notifier.
                        di.OnError(ApiErrorId.API_ERROR_DEVICE_NOT_CAPABLE);

                        this.firmwareUpdateNeeded.CurrentValue = false;
                    }
                }
            }
            else
            {
                // An invalid file clears the update-needed flag and the path, and raises a
                // path-format error on the path item. This happens whether or not validation is
                // disabled.
                this.firmwareUpdateNeeded.CurrentValue = false;

                // Clear the path text box if invalid file selected. 
                this.updateFirmwarePath.CurrentValue = "";

                // Set file error on the notifier.
                this.updateFirmwarePath.OnError(ApiErrorId.API_ERROR_INVALID_PATH);
            }
        }

        /// <summary>
        /// Acts only on the two CC64SysTwoSource device types and leaves other types untouched. The
        /// prohibition is the inverse of the bypass flag: bypass true sets ProhibitUserChanges
        /// false, and bypass false sets it true.
        /// </summary>
        private void y2SwitchBypassFlagChanged()
        {
            if ((this.typeId.CurrentValue == DeviceTypeId.DEVICE_TYPE_CONSOLE_CARD_0) ||
                (this.typeId.CurrentValue == DeviceTypeId.DEVICE_TYPE_CONSOLE_CARD_1))
            {
                // For CC-SYS, when the switches are "invisible" (i.e. in bypass mode), user input isn't allowed. 
                ((DeviceData)this.Device).ProhibitUserChanges.CurrentValue = (!this.Y2SwitchBypassFlag.CurrentValue);
            }
        }

        /// <summary>
        /// Logs only when the flag becomes set, with the device formatted into the message.
        /// Clearing the flag logs nothing. Root must be a RootDataStore here, since it is not
        /// checked for null.
        /// </summary>
        private void communicationErrFlagChanged()
        {
            if (this.CommunicationErrFlag.CurrentValue)
            {
                ((RootDataStore)this.Root).Local.LogErrMsg.CurrentValue = string.Format("Communication error observed for device {0}.", this.Device);
            }
        }

        /// <summary>
        /// Recounts from zero on every module change, so removing a module lowers the counts. Only
        /// the FrmCC64EightSlot type is handled, and other types keep their counts. Each mic input
        /// module adds 4 mic channels and each standard output module adds 4 gain-adjustable
        /// channels. For example, 3 mic and 2 output modules give 12 and 8.
        /// </summary>
        private void handleAllFrameModuleSlotList_DataItemChange()
        {
            // Update CC-8-SYS Mic and Output gain capable channel counts If any slot type change.
            if (this.typeId.CurrentValue == DeviceTypeId.DEVICE_TYPE_ALLFRAME_0)
            {
                byte micInputChannelCt = 0;
                byte outputGainAdjustableChannelCt = 0;

                for (int i = 0; i < this.allFrameModuleSlotList.Count; i++)
                {
                    ModuleTypeId modType = ((AllFrameModuleSlotData)this.allFrameModuleSlotList[i]).ModuleType.CurrentValue;
                    if (modType == ModuleTypeId.MODULE_MIC_INPUT)
                    {
                        micInputChannelCt += 4;
                    }
                    else if (modType == ModuleTypeId.MODULE_ANALOG_OUTPUT)
                    {
                        outputGainAdjustableChannelCt += 4;
                    }
                }

                this.micInputChannelCt.CurrentValue = micInputChannelCt;
                this.outputGainAdjustableChannelCt.CurrentValue = outputGainAdjustableChannelCt;
            }
        }
        #endregion

        #region Overrides
        // Called when the value of a data item is changed. 
        public override void OnDataItemChanged(IDataItem di, IDataItemChangeEventArgs e)
        {
            // Current-value changes are matched by the item's name string, not by reference, so
            // every case label must match a name given in Init.
            if (e.ChangeType == DataItemChangeTypeId.CURRENT_CHANGED)
            {
                switch (e.Name)
                {
                    case "Modules":
                        this.handleAllFrameModuleSlotList_DataItemChange();
                        break;

                    case "AppId":
                    case "TypeId":
                    case "TypeDescription":
                        this.createDeviceLabel();
                        break;

                    case "CommunicationErrFlag":
                        this.communicationErrFlagChanged();
                        break;

                    case "CtrlMasterFlag":
                        this.ctrlMasterFlagChanged();
                        break;

                    case "Y2SwitchBypassFlag":
                        this.y2SwitchBypassFlagChanged();
                        break;

                    // A network id of 0 sets the control master flag and any other id clears it.
                    // The resulting flag change goes through the CtrlMasterFlag case, which
                    // updates the network's control master.
                    case "NetworkId":
                        // Technically, setting just this flag directly might work. But left in for safety.
                        this.CtrlMasterFlag.CurrentValue = (this.NetworkId.CurrentValue == 0);
                        break;

                    default:
                        break;
                }
            }

            // This must be processed last.
            if (e.ChangeType == DataItemChangeTypeId.PENDING_CHANGED)
            {
                // Only these three names are handled in the pending branch. Pending values for
                // other items, such as the restore flag, are left to the base store.
                if (e.Name == "UserData")
                {
                    this.userData.CurrentValue = e.PendingValue;
                }
                else if (e.Name == "UpdateFirmwareFlag")
                {
                    this.updateFirmwareFlag_PendingChanged((bool)e.PendingValue);
                }
                else if(e.Name == "UpdateFirmwarePath")
                {
                    this.updateFirmwarePath_PendingChanged(di, e);
                } 
            }

            // The base handler runs for every event, after both branches, whatever the change type
            // or name.
            base.OnDataItemChanged(di, e);
        }
        #endregion
    }
}
