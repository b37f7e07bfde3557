/*
 * Holds the network-wide part of the data model: mode flags, sample rate, master devices, change
 * flags and the slot and channel lists. Init builds the child lists, creates the data items, calls
 * base.Init and then initializes each child list, and InitComplete finishes the children in the
 * same order. ValidateData uses SlotUtil to reject audio or VDC slots claimed by more than one
 * owner. OnDataItemChanged sets the clock-master change bit and applies IgnoreNetworkChanges
 * requests at once.
 */
using System.Collections.Generic;
using System.Linq;
using Pro64ANetUtil;
using Pro64ANetCom.CtrlBusMsg;

namespace Pro64AnetNim
{
    /// <summary>
    /// Holds A-Net Network data
    /// </summary>
    public class NetworkData : DataStore
    {
        /// <summary>
        /// Read-only properties
        /// </summary>
        private DataItem<bool> autoModeFlag;
        public DataItem<bool> AutoModeFlag { get { return autoModeFlag; } }

        private DataItem<bool> calcSAValuesFlag;
        public DataItem<bool> CalcSAValuesFlag { get { return calcSAValuesFlag; } }

        private ReadOnlyDataItem<DeviceData> clockMasterDev;
        public ReadOnlyDataItem<DeviceData> ClockMasterDev { get { return clockMasterDev; } }

        private ReadOnlyDataItem<DeviceData> controlMasterDev;
        public ReadOnlyDataItem<DeviceData> ControlMasterDev { get { return controlMasterDev; } }

        private BitArrayDataItem dataChangedFlags;
        public BitArrayDataItem DataChangedFlags { get { return dataChangedFlags; } }
  
        private DeviceConnectionInfoList deviceConnectionList;
        public DeviceConnectionInfoList DeviceConnectionList { get { return deviceConnectionList; } }

        private ReadOnlyDataItem<ushort> hostDeviceNetworkId;
        public ReadOnlyDataItem<ushort> HostDeviceNetworkId { get { return hostDeviceNetworkId; } }

        private DataItem<bool> ignoreNetworkChanges;
        public DataItem<bool> IgnoreNetworkChanges { get { return ignoreNetworkChanges; } }

        private ReadOnlyDataItem<ushort> maxSupportedDevices;
        public ReadOnlyDataItem<ushort> MaxSupportedDevices { get { return maxSupportedDevices; } }

        private DataItem<bool> muteAllFlag;
        public DataItem<bool> MuteAllFlag { get { return muteAllFlag; } }

        private ReadOnlyDataItem<bool> networkManagerCompatible;
        public ReadOnlyDataItem<bool> NetworkManagerCompatible { get { return networkManagerCompatible; } }

        private DataItem<SampleRateId> sampleRate;
        public DataItem<SampleRateId> SampleRate { get { return sampleRate; } }

        private DataItem<bool> saStoredValueFlag;
        public DataItem<bool> SAStoredValueFlag { get { return saStoredValueFlag; } }

        private SerialSlotInfoList serialSlotList;
        public SerialSlotInfoList SerialSlotList { get { return serialSlotList; } }

        private AudioSlotInfoList audioSlotList;
        public AudioSlotInfoList AudioSlotList { get { return audioSlotList; } }

        private ActiveAudioInputChanList activeAudioInChanList;
        public ActiveAudioInputChanList ActiveAudioInChanList { get { return activeAudioInChanList; } }

        private ActiveAudioOutputChanList activeAudioOutChanList;
        public ActiveAudioOutputChanList ActiveAudioOutChanList { get { return activeAudioOutChanList; } }

        private AudioInputChanList audioInChanList;
        public AudioInputChanList AudioInChanList { get { return audioInChanList; } }

        private AudioOutputChanList audioOutChanList;
        public AudioOutputChanList AudioOutChanList { get { return audioOutChanList; } }

        /// <summary>
        /// Constructor
        /// </summary>
        public NetworkData() : base("Network") { }

        /// <summary>
        /// Initialize sub-elements
        /// </summary>
        /// <param name="parent"></param>
        public override void Init(IDataStore parent)
        {
            // create child datastores
            this.deviceConnectionList = new DeviceConnectionInfoList();
            // The child lists are built before any data item is created. Their Init calls come
            // only after base.Init, once this store is attached to its parent.
            this.serialSlotList = new SerialSlotInfoList();
            this.audioSlotList = new AudioSlotInfoList();
            this.activeAudioInChanList = new ActiveAudioInputChanList();
            this.activeAudioOutChanList = new ActiveAudioOutputChanList();
            this.audioInChanList = new AudioInputChanList();
            this.audioOutChanList = new AudioOutputChanList();

            // create data items and initiliaze
            autoModeFlag = new DataItem<bool>("AutoModeFlag", this, true);
            calcSAValuesFlag = new DataItem<bool>("CalcSAValuesFlag", this, false);
            clockMasterDev = new ReadOnlyDataItem<DeviceData>("ClockMasterDev", this, null);
            controlMasterDev = new ReadOnlyDataItem<DeviceData>("ControlMasterDev", this, null);
            // One bit for each NetworkDataChangedFlagId value below MAX_NETWORK_DATA_FLAG.
            dataChangedFlags = new BitArrayDataItem("DataChangedFlags", this, (int)NetworkDataChangedFlagId.MAX_NETWORK_DATA_FLAG);
            // ForceCurrentChanges is set on this item so that flag writes are raised as current
            // changes.
            dataChangedFlags.ForceCurrentChanges = true;
            hostDeviceNetworkId = new ReadOnlyDataItem<ushort>("HostDeviceNetworkId", this, 0);
            ignoreNetworkChanges = new DataItem<bool>("IgnoreNetworkChanges", this, false);
            // BlockOnPendingChanges is set on this item; requests to change it are applied by
            // OnDataItemChanged below.
            ignoreNetworkChanges.BlockOnPendingChanges = true;
            maxSupportedDevices = new ReadOnlyDataItem<ushort>("MaxSupportedDevices", this, 0);
            muteAllFlag = new DataItem<bool>("MuteAllFlag", this, false);
            networkManagerCompatible = new ReadOnlyDataItem<bool>("NetworkManagerCompatible", this, false);
            // The sample rate starts undefined, so SlotUtil.getAudioSlotCount returns 0 and no
            // audio slot has owners until a rate is set.
            sampleRate = new DataItem<SampleRateId>("SampleRate", this, SampleRateId.SAMPLE_RATE_NONE);
            saStoredValueFlag = new DataItem<bool>("SAStoredValueFlag", this, false);
            base.Init(parent);

            // init child datastores
            this.serialSlotList.Init(this);
            this.audioSlotList.Init(this);
            this.activeAudioInChanList.Init(this);
            this.activeAudioOutChanList.Init (this);
            this.audioInChanList.Init(this);
            this.audioOutChanList.Init(this);
        }

        /// <summary>
        /// Finished setting up initial data values
        /// re-initialize child objects formerly dependen
        /// </summary>
        public override void InitComplete()
        {
            // After base and the child lists finish, a forced current change on
            // IgnoreNetworkChanges makes listeners see its initial value as if it had just
            // changed.
            base.InitComplete();
            this.serialSlotList.InitComplete();
            this.audioSlotList.InitComplete();
            this.activeAudioInChanList.InitComplete();
            this.activeAudioOutChanList.InitComplete();
            this.audioInChanList.InitComplete();
            this.audioOutChanList.InitComplete();

            // simulate change request
            ignoreNetworkChanges.ForceCurrentChanged();
        }

        /// <summary>
        /// Check data integrity to knock out bad configurations
        /// </summary>
        /// <returns></returns>
        public override bool ValidateData()
        {
            // Starts from the base result; any slot conflict below sets it to false.
            bool result = base.ValidateData();

            // check for duplicate resource assignments
            if (autoModeFlag.CurrentValue == true)
            {
                // The audio check runs only in auto mode and scans all 64 slots.
                // FindAudioSlotOwners still returns nothing beyond the current rate's slot count,
                // for example slots 16 to 63 at quad rate.
                for (int slot = 0; slot < 64; ++slot)
                {
                    List<AudioInputChanData> owners = SlotUtil.FindAudioSlotOwners((RootDataStore)Root, (byte)slot);
                    if (owners.Count > 1)
                    {
                        result = false;

                        // throw exception for each conflicting device port
                        foreach (AudioInputChanData chan in owners)
                        {
                            // The exception is raised for the first conflicting channel, so a
                            // conflict ends validation there and the method does not return
                            // normally.
                            throw new DeviceDuplicateAudioResourceAllocationException(chan.ActiveFlag,
                                ((byte)slot),
                                StringTable.GetString(StringId.STRING_AUDIO_SLOT_RESOURCE_CONFLICT));
                        }
                    }
                }
            }

            // The VDC check runs in every mode, over serial slots 0 to 13, and raises on the first
            // port of any slot with two or more transmitters.
            for (int iSlot = 0; iSlot < SerialSlotDataConst.MAX_USER_SELECTABLE_SERIAL_SLOTS; ++iSlot)
            {
                List<VDCPortData> owners = SlotUtil.FindVDCSlotOwners((RootDataStore)Root, (byte)iSlot);
                if (owners.Count > 1)
                {
                    result = false;
                    // throw exception for each conflicting device port
                    foreach (VDCPortData sPort in owners)
                    {
                        throw new DeviceDuplicateVdcResourceAllocationException(sPort.TxActiveFlag, (VDCPortId)(byte)iSlot,
                            StringTable.GetString(StringId.STRING_VDC_SLOT_RESOURCE_CONFLICT));
                    }
                }
            }

            return result;
        }

        /// <summary>
        /// Override from DataStore
        /// </summary>
        /// <param name="di"></param>
        /// <param name="e"></param>
        public override void OnDataItemChanged(IDataItem di, IDataItemChangeEventArgs e)
        {
            // Current changes and change requests are handled separately. Setting the
            // NETWORK_DATA_FLAG_SAMPLE_RATE bit goes through the BitArrayDataItem indexer, which
            // fires its own change notification.
            if (e.ChangeType == DataItemChangeTypeId.CURRENT_CHANGED)
            {
                // if clock master device changed, set data changed flags
                if (di.Name == "ClockMasterDev")
                {
                    ((RootDataStore)di.Parent.Root).Network.DataChangedFlags[(int)NetworkDataChangedFlagId.NETWORK_DATA_FLAG_SAMPLE_RATE] = true;
                }
            }
            else if (e.ChangeType == DataItemChangeTypeId.PENDING_CHANGED)
            {
                // if ignore network changes was requested, it has just been approved
                if (di.Name == "IgnoreNetworkChanges")
                {
                    // A request for IgnoreNetworkChanges reaching this point is taken as approved
                    // and applied as the current value before the base class runs.
                    di.SetCurrentValue(e.PendingValue);
                }
            }

            // let super class do what it wants with above rulings
            base.OnDataItemChanged(di, e);
        }

    }

}
