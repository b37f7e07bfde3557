/*
 * Keeps one device on the audio network in step with its data store, using control-bus messages
 * that are each addressed to the device's network id and assigned to root.Local.TxCtrlBusMsg.
 * Initialize registers five change handlers by data item name. When the device's data-changed bit
 * array changes, one status request goes out for each set bit, but only while the network, device
 * and code-update gates allow it; the bits are cleared afterwards. When CommitChanges fires while
 * AllowUserChangeProcessing is false, pending edits are packed into update messages. Turning
 * AllowUserChangeProcessing on, or a firmware revision change, re-runs the request path.
 */
#region

using Pro64ANetCom.CtrlBusMsg;
using Pro64ANetUtil;

#endregion

namespace Pro64AnetNim.NetworkMode
{
    /// <summary>
    /// All handlers are static. Each one finds its device and root store through the changed item's
    /// Parent, so the only per-instance state is what Initialize writes into the inherited fields.
    /// </summary>
    public class DeviceDataMgr : DeviceDataStoreChangeProcessor
    {
        #region Public methods

        /// <summary>
        /// Must run before any change events are routed, because the handler table it fills is
        /// empty until then.
        /// </summary>
        public override void Initialize(Pro64AnetNimApi apiObj)
        {
            // The base setup runs first, so the filter and handler entries below are added to
            // whatever the base class has prepared, not overwritten by it.
            base.Initialize(apiObj);

            // set filters
            _excludeAnyFilter = new[] {"/AudioOut/"};

            // Each entry ties a data item name to the handler run when that item's current value
            // changes. "CommitChanges" drives the update path and "DataChangedFlags" drives the
            // request path.
            _currentChangedHandler.Add("CommitChanges", dev_CommitChanges);
            _currentChangedHandler.Add("DataChangedFlags", dataChangedFlagsChanged);
            _currentChangedHandler.Add("AllowUserChangeProcessing", allowUserChangeProcessing_CurrentChanged);
            // "ChannelCt" re-queues the audio input label request when the channel count changes.
            _currentChangedHandler.Add("ChannelCt", AudioInChannelCt_CurrentChanged);
            // A new firmware revision list can unlock requests gated on revision 4.0 or 5.0
            // further down, so this handler re-raises the data-changed flags.
            _currentChangedHandler.Add("FirmwareRevList", firmwareVersionChanged);
        }

        #endregion

        #region Private methods

        // builds the status request messages for every data changed flag that is set
        private static void dataChangedFlagsChanged(IDataItem di, IDataItemChangeEventArgs e)
        {
            // The device and root store come from the changed item's Parent, because the handler
            // is static and holds no device of its own.
            var dev = (DeviceData) di.Parent.Device;
            var root = (RootDataStore) di.Parent.Root;
            // The flags arrive as the event's new value. Requests go out only if six things hold:
            // the network is manager-compatible, the device allows user change processing and is
            // functional, network changes are not ignored, no code update is running, and at least
            // one bit is set. If any of these fails, the bits stay set and are seen again on the
            // next run. Clearing them at the end can re-enter this handler, but IsAnySet is then
            // false and nothing more is sent.
            var flags = (CustomBitArray) e.CurrentValue;

            // request any data we might need from the device
            // BUT only send them under certain conditions
            if (root.Network.NetworkManagerCompatible.CurrentValue &&
                dev.AllowUserChangeProcessing.CurrentValue &&
                dev.Standard.DeviceFunctionalFlag.CurrentValue &&
                !root.Network.IgnoreNetworkChanges.CurrentValue &&
                !root.CodeUpdate.UpdateInProgress.CurrentValue &&
                flags.IsAnySet())
            {
                // request device status and capability flags
                if (flags[(int) DeviceDataChangedFlagId.DEVICE_DATA_FLAG_DEVICE_CAPABILITIES])
                {
                    // Every request block follows one pattern: when its flag bit is set, it builds
                    // a new SEND-type message, addresses it to dev.Standard.NetworkId and assigns
                    // it to TxCtrlBusMsg. The blocks run in source order, so requests leave in
                    // that order.
                    var ctrlmsg = new AppDeviceCapabilitiesMsg(CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REQ);

                    ctrlmsg.SrcDestId = dev.Standard.NetworkId.CurrentValue;
                    root.Local.TxCtrlBusMsg.CurrentValue = ctrlmsg;
                }

                // request device type
                if (flags[(int) DeviceDataChangedFlagId.DEVICE_DATA_FLAG_DEVICE_TYPE])
                {
                    // Device type request; the later frame module request sends nothing for a
                    // device whose TypeId is not DEVICE_TYPE_ALLFRAME_0.
                    var ctrlmsg = new AppDeviceTypeMsg(CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REQ);

                    ctrlmsg.SrcDestId = dev.Standard.NetworkId.CurrentValue;
                    root.Local.TxCtrlBusMsg.CurrentValue = ctrlmsg;
                }

                // request all frame status
                if (flags[(int) DeviceDataChangedFlagId.DEVICE_DATA_FLAG_ALLFRAME_DEVICE_MODE])
                {
                    // All-frame status request, sent unconditionally whenever its bit is set.
                    var ctrlmsg = new AppAllFrameStatusMsg(CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REQ);

                    ctrlmsg.SrcDestId = dev.Standard.NetworkId.CurrentValue;
                    root.Local.TxCtrlBusMsg.CurrentValue = ctrlmsg;
                }

                // request all frame module settings
                if (flags[(int) DeviceDataChangedFlagId.DEVICE_DATA_FLAG_ALLFRAME_MODULE_TYPES])
                {
                    // The message is always built, but it is sent only when the device type is
                    // DEVICE_TYPE_ALLFRAME_0. For any other type the bit is still cleared at the
                    // end, so no request is ever made.
                    var ctrlmsg = new AppAllFrameModuleTypeSettingsMsg(CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REQ);

                    if (dev.Standard.TypeId.CurrentValue == DeviceTypeId.DEVICE_TYPE_ALLFRAME_0)
                    {
                        ctrlmsg.SrcDestId = dev.Standard.NetworkId.CurrentValue;
                        // NumModuleSlots is fixed at 6 for this device type.
                        ctrlmsg.NumModuleSlots = 6;
                        root.Local.TxCtrlBusMsg.CurrentValue = ctrlmsg;
                    }
                }

                // request device managed mode flag
                if (flags[(int) DeviceDataChangedFlagId.DEVICE_DATA_MANAGED_APP_CONNECTED])
                {
                    // Requests the managed-app-connected flag; addressed like the others.
                    var ctrlmsg = new AppDeviceManagedAppConnectedFlagMsg(CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REQ);

                    ctrlmsg.SrcDestId = dev.Standard.NetworkId.CurrentValue;
                    root.Local.TxCtrlBusMsg.CurrentValue = ctrlmsg;
                }

                // request edit lock status
                if (flags[(int) DeviceDataChangedFlagId.DEVICE_DATA_FLAG_EDIT_LOCK])
                {
                    // Edit lock status request; the edit lock value is later written back through
                    // the bulk configuration message on commit.
                    var ctrlmsg = new AppDeviceEditLockFlagMsg(CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REQ);

                    ctrlmsg.SrcDestId = dev.Standard.NetworkId.CurrentValue;
                    root.Local.TxCtrlBusMsg.CurrentValue = ctrlmsg;
                }

                // request clock master id
                if (flags[(int) DeviceDataChangedFlagId.DEVICE_DATA_FLAG_CLK_MASTER_FLAG])
                {
                    // Unlike every other request here, this one goes to SrcDestId 0, not to the
                    // device's network id. The next line also reaches the root store through a
                    // fresh cast instead of the root local, which refers to the same object.
                    var ctrlmsg = new AppClkMasterIdMsg(CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REQ);

                    ctrlmsg.SrcDestId = 0;
                    ((RootDataStore) di.Parent.Root).Local.TxCtrlBusMsg.CurrentValue = ctrlmsg;
                }

                // request  A-Net Port Status
                if (flags[(int) DeviceDataChangedFlagId.DEVICE_DATA_FLAG_ANET_PORT_STATUS])
                {
                    // A-Net port status request.
                    var ctrlmsg = new AppDeviceAnetPortStatusMsg(CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REQ);

                    ctrlmsg.SrcDestId = dev.Standard.NetworkId.CurrentValue;
                    root.Local.TxCtrlBusMsg.CurrentValue = ctrlmsg;
                }

                // request clock source
                if (flags[(int) DeviceDataChangedFlagId.DEVICE_DATA_FLAG_CLK_SRC])
                {
                    // Clock source request; the commit path sends the same message type with
                    // UPDATE when the desired clock source changes.
                    var ctrlmsg = new AppDeviceClkSourceMsg(CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REQ);

                    ctrlmsg.SrcDestId = dev.Standard.NetworkId.CurrentValue;
                    root.Local.TxCtrlBusMsg.CurrentValue = ctrlmsg;
                }

                // request beacon flag status
                if (flags[(int) DeviceDataChangedFlagId.DEVICE_DATA_FLAG_BEACON])
                {
                    // Requests the mic-control, capability and beacon mode flags.
                    var ctrlmsg = new AppDeviceBeaconFlagMsg(CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REQ);

                    ctrlmsg.SrcDestId = dev.Standard.NetworkId.CurrentValue;
                    root.Local.TxCtrlBusMsg.CurrentValue = ctrlmsg;
                }

                // request app id
                if (flags[(int) DeviceDataChangedFlagId.DEVICE_DATA_FLAG_APP_DEVICE_ID])
                {
                    // App id request; on commit the app id travels in the device config part of
                    // the bulk message.
                    var ctrlmsg = new AppDeviceAppIdMsg(CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REQ);

                    ctrlmsg.SrcDestId = dev.Standard.NetworkId.CurrentValue;
                    root.Local.TxCtrlBusMsg.CurrentValue = ctrlmsg;
                }

                // request manual mode Rx/Tx Port Cfg
                if (flags[(int) DeviceDataChangedFlagId.DEVICE_DATA_FLAG_MANUAL_MODE_RX_TX])
                {
                    // Manual mode Rx/Tx port configuration request.
                    var ctrlmsg = new AppDeviceManualModeRxTxMsg(CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REQ);

                    ctrlmsg.SrcDestId = dev.Standard.NetworkId.CurrentValue;
                    root.Local.TxCtrlBusMsg.CurrentValue = ctrlmsg;
                }

                // request device tx/rx base slot
                if (flags[(int) DeviceDataChangedFlagId.DEVICE_DATA_FLAG_BASE_AUDIO_SLOT])
                {
                    // Base audio slot request, covering both transmit and receive base slots.
                    var ctrlmsg = new AppDeviceBaseAudioSlotMsg(CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REQ);

                    ctrlmsg.SrcDestId = dev.Standard.NetworkId.CurrentValue;
                    root.Local.TxCtrlBusMsg.CurrentValue = ctrlmsg;
                }

                // request device audio input slot map
                if (flags[(int) DeviceDataChangedFlagId.DEVICE_DATA_FLAG_AUDIO_INPUT_SLOT_MAP])
                {
                    // Audio input slot map request.
                    var ctrlmsg = new AppDeviceAudioInputSlotMapMsg(CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REQ);

                    ctrlmsg.SrcDestId = dev.Standard.NetworkId.CurrentValue;
                    root.Local.TxCtrlBusMsg.CurrentValue = ctrlmsg;
                }

                // request ActiveAudioInputFlags
                if (flags[(int) DeviceDataChangedFlagId.DEVICE_DATA_FLAG_ACTIVE_AUDIO_INPUT_CHANNELS])
                {
                    // Active audio input flags request.
                    var ctrlmsg = new AppDeviceActiveAudioInputChansMsg(CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REQ);

                    ctrlmsg.SrcDestId = dev.Standard.NetworkId.CurrentValue;
                    root.Local.TxCtrlBusMsg.CurrentValue = ctrlmsg;
                }

                // request AudioInputMuteFlags
                if (flags[(int) DeviceDataChangedFlagId.DEVICE_DATA_FLAG_AUDIO_INPUT_CHANNEL_MUTES])
                {
                    // Audio input mute flags request.
                    var ctrlmsg = new AppDeviceAudioInputMutesMsg(CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REQ);

                    ctrlmsg.SrcDestId = dev.Standard.NetworkId.CurrentValue;
                    root.Local.TxCtrlBusMsg.CurrentValue = ctrlmsg;
                }

                // request AudioInputStereoLinkFlags
                if (flags[(int) DeviceDataChangedFlagId.DEVICE_DATA_FLAG_AUDIO_INPUT_STEREO_LINKS])
                {
                    // Audio input stereo link flags request.
                    var ctrlmsg = new AppDeviceAudioInputStereoLinkFlagsMsg(CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REQ);

                    ctrlmsg.SrcDestId = dev.Standard.NetworkId.CurrentValue;
                    root.Local.TxCtrlBusMsg.CurrentValue = ctrlmsg;
                }

                // request device base audio output slot
                if (flags[(int) DeviceDataChangedFlagId.DEVICE_DATA_FLAG_AUDIO_OUTPUT_CHANNEL_MAP])
                {
                    // The bit is named for the output base slot, but the message requested is the
                    // audio output channel map.
                    var ctrlmsg = new AppDeviceAudioOutputChanMapMsg(CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REQ);

                    ctrlmsg.SrcDestId = dev.Standard.NetworkId.CurrentValue;
                    root.Local.TxCtrlBusMsg.CurrentValue = ctrlmsg;
                }

                // request ActiveAudioOutputFlags
                if (flags[(int) DeviceDataChangedFlagId.DEVICE_DATA_FLAG_ACTIVE_AUDIO_OUTPUT_CHANNELS])
                {
                    // Active audio output flags request.
                    var ctrlmsg = new AppDeviceActiveAudioOutputChansMsg(CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REQ);

                    ctrlmsg.SrcDestId = dev.Standard.NetworkId.CurrentValue;
                    root.Local.TxCtrlBusMsg.CurrentValue = ctrlmsg;
                }

                // request AudioOutputStereLinkFlags
                if (flags[(int) DeviceDataChangedFlagId.DEVICE_DATA_FLAG_AUDIO_OUTPUT_STEREO_LINKS])
                {
                    // Audio output stereo link flags request.
                    var ctrlmsg = new AppDeviceAudioOutputStereoLinkFlagsMsg(CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REQ);

                    ctrlmsg.SrcDestId = dev.Standard.NetworkId.CurrentValue;
                    root.Local.TxCtrlBusMsg.CurrentValue = ctrlmsg;
                }

                // request VDC status
                if (flags[(int) DeviceDataChangedFlagId.DEVICE_DATA_FLAG_ACTIVE_VDC_PORTS])
                {
                    // VDC port status request.
                    var ctrlmsg = new AppDeviceVDCPortStatusMsg(CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REQ);

                    ctrlmsg.SrcDestId = dev.Standard.NetworkId.CurrentValue;
                    // Only the first status entry is touched, with its portId set to
                    // VDCPortId.REQUEST_ALL_SERIAL_PORTS before sending.
                    ctrlmsg.VdcPortStatus[0].portId = VDCPortId.REQUEST_ALL_SERIAL_PORTS;

                    root.Local.TxCtrlBusMsg.CurrentValue = ctrlmsg;
                }

                // request UART configs
                if (flags[(int) DeviceDataChangedFlagId.DEVICE_DATA_FLAG_UART_CFG_SETTINGS])
                {
                    // Walks the enum from VDC_UART_0 through VDC_UART_1 inclusive
                    // (hence the + 1), sending one UART config request per port id.
                    for (var x = VDCPortId.VDC_UART_0; x < VDCPortId.VDC_UART_1 + 1; x++)
                    {
                        // A new message is built on every pass, so each request carries its own
                        // PortId.
                        var ctrlmsg = new AppDeviceUartConfigMsg(CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REQ);

                        ctrlmsg.SrcDestId = dev.Standard.NetworkId.CurrentValue;
                        ctrlmsg.PortId = x;
                        root.Local.TxCtrlBusMsg.CurrentValue = ctrlmsg;
                    }
                }

                // request Y2 settings
                if (flags[(int) DeviceDataChangedFlagId.DEVICE_DATA_FLAG_Y2_SETTINGS])
                {
                    // Y2 settings request; the commit path writes the same settings back only for
                    // DEVICE_TYPE_CONSOLE_CARD_0 and DEVICE_TYPE_CONSOLE_CARD_1 devices.
                    var ctrlmsg = new AppDeviceY2SettingsMsg(CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REQ);

                    ctrlmsg.SrcDestId = dev.Standard.NetworkId.CurrentValue;
                    root.Local.TxCtrlBusMsg.CurrentValue = ctrlmsg;
                }

                // request Y2 switch status
                if (flags[(int) DeviceDataChangedFlagId.DEVICE_DATA_FLAG_Y2_SWITCH_POSITIONS])
                {
                    // Y2 switch positions request.
                    var ctrlmsg = new AppDeviceY2SwitchPositionsMsg(CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REQ);

                    ctrlmsg.SrcDestId = dev.Standard.NetworkId.CurrentValue;
                    root.Local.TxCtrlBusMsg.CurrentValue = ctrlmsg;
                }

                // request remote mic control group
                if (flags[(int) DeviceDataChangedFlagId.DEVICE_DATA_FLAG_MIC_PRE_REMOTE_CTRL_GROUP] &&
                    dev.Standard.MicCtrlCapableFlag.CurrentValue)
                {
                    // Sent only when the device reports MicCtrlCapableFlag; otherwise the bit is
                    // cleared without a request.
                    var ctrlmsg = new AppMicPreRemoteCtrlGroupMsg(CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REQ);

                    ctrlmsg.SrcDestId = dev.Standard.NetworkId.CurrentValue;
                    // The group is always RemoteCtrlGroupId.REMOTE_GROUP_OFF, whatever
                    // dev.Standard.RemoteCtrlGroup holds.
                    ctrlmsg.RemoteCtrlGroup = RemoteCtrlGroupId.REMOTE_GROUP_OFF;
                    root.Local.TxCtrlBusMsg.CurrentValue = ctrlmsg;
                }

                // request mic settings
                if (flags[(int) DeviceDataChangedFlagId.DEVICE_DATA_FLAG_MIC_PRE_AUDIO_SETTINGS] &&
                    dev.Standard.MicCtrlCapableFlag.CurrentValue)
                {
                    // The channel count is cast to byte for the message size; the constant 3 is
                    // passed exactly as in the commit path.
                    var ctrlmsg = new AppMicPreAudioSettingsMsg(CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REQ, 3, (byte) dev.AudioInput.ChannelCt.CurrentValue);

                    ctrlmsg.SrcDestId = dev.Standard.NetworkId.CurrentValue;
                    ctrlmsg.RemoteGroup = RemoteCtrlGroupId.REMOTE_GROUP_OFF;
                    ctrlmsg.AudioType = (byte) AppMicPreAudioSettingsMsg.AUDIO_TYPE_CHANNELS;
                    // Asks for the status of every channel rather than chosen ones.
                    ctrlmsg.StatusRequestAllChans();
                    root.Local.TxCtrlBusMsg.CurrentValue = ctrlmsg;
                }

                // request remote output gain settings
                if (flags[(int) DeviceDataChangedFlagId.DEVICE_DATA_FLAG_OUTPUT_GAIN_CFG] &&
                    dev.Standard.TypeId.CurrentValue == DeviceTypeId.DEVICE_TYPE_ALLFRAME_0)
                {
                    // Only DEVICE_TYPE_ALLFRAME_0 devices get this request. It is sized by the
                    // output channel count cast to byte, with 0 as the last argument, matching the
                    // commit path.
                    var ctrlmsg = new AppDeviceOutputGainSettingsMsg(CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REQ, (byte) dev.AudioOutput.ChannelCt.CurrentValue, 0);

                    ctrlmsg.SrcDestId = dev.Standard.NetworkId.CurrentValue;
                    root.Local.TxCtrlBusMsg.CurrentValue = ctrlmsg;
                }

                // request A-Net merger port config
                if (flags[(int) DeviceDataChangedFlagId.DEVICE_DATA_FLAG_MANUAL_MODE_MERGER_PORT_CFG])
                {
                    // A-Net merger port configuration request.
                    var ctrlmsg = new AppAnetMergerPortConfigMsg(CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REQ);

                    ctrlmsg.SrcDestId = dev.Standard.NetworkId.CurrentValue;
                    root.Local.TxCtrlBusMsg.CurrentValue = ctrlmsg;
                }

                // request RCI Monitor Output slot
                if (flags[(int) DeviceDataChangedFlagId.DEVICE_DATA_FLAG_RCI_MONITOR_OUTPUT_SLOT])
                {
                    // RCI monitor output slot request; the commit path updates it only for
                    // DEVICE_TYPE_REMOTE_CONTROL_INTERFACE_0 devices.
                    var ctrlmsg = new AppDeviceRciMonitorOutputSlotMsg(CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REQ);

                    ctrlmsg.SrcDestId = dev.Standard.NetworkId.CurrentValue;
                    root.Local.TxCtrlBusMsg.CurrentValue = ctrlmsg;
                }

                // request device user labels
                if (flags[(int) DeviceDataChangedFlagId.DEVICE_DATA_FLAG_DEVICE_DESCRIPTION_LABELS])
                {
                    // One message object serves both label requests: it is sent with LABEL_ID_USER,
                    // then its LabelId is changed to LABEL_ID_DEVICE_LOCATION and it is assigned
                    // again.
                    var ctrlmsg = new AppDeviceLabelsMsg(CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REQ);

                    ctrlmsg.SrcDestId = dev.Standard.NetworkId.CurrentValue;
                    ctrlmsg.LabelId = DeviceLabelId.LABEL_ID_USER;
                    root.Local.TxCtrlBusMsg.CurrentValue = ctrlmsg;
                    ctrlmsg.SrcDestId = dev.Standard.NetworkId.CurrentValue;
                    ctrlmsg.LabelId = DeviceLabelId.LABEL_ID_DEVICE_LOCATION;
                    root.Local.TxCtrlBusMsg.CurrentValue = ctrlmsg;
                }

                // request vdc user labels
                if (flags[(int) DeviceDataChangedFlagId.DEVICE_DATA_FLAG_DEVICE_SERIAL_PORT_LABELS])
                {
                    // The three VDC channel label requests reuse one message object, changing only
                    // LabelId between assignments. The count is fixed at three, however many VDC
                    // ports the device lists.
                    var ctrlmsg = new AppDeviceLabelsMsg(CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REQ);

                    ctrlmsg.SrcDestId = dev.Standard.NetworkId.CurrentValue;
                    ctrlmsg.LabelId = DeviceLabelId.LABEL_ID_GPI_INPUT_PORT;
                    root.Local.TxCtrlBusMsg.CurrentValue = ctrlmsg;
                    ctrlmsg.SrcDestId = dev.Standard.NetworkId.CurrentValue;
                    ctrlmsg.LabelId = DeviceLabelId.LABEL_ID_UART0_INPUT_PORT;
                    root.Local.TxCtrlBusMsg.CurrentValue = ctrlmsg;
                    ctrlmsg.SrcDestId = dev.Standard.NetworkId.CurrentValue;
                    ctrlmsg.LabelId = DeviceLabelId.LABEL_ID_UART1_INPUT_PORT;
                    root.Local.TxCtrlBusMsg.CurrentValue = ctrlmsg;
                }

                // request audio in user labels
                if (flags[(int) DeviceDataChangedFlagId.DEVICE_DATA_FLAG_DEVICE_INPUT_CHANNEL_LABELS])
                {
                    // One request per audio input channel. Label ids are consecutive from
                    // LABEL_ID_AUDIO_INPUT_CHANNEL_01, so with 16 channels ids base+0 through
                    // base+15 are requested. With a count of 0 nothing is sent.
                    var ctrlmsg = new AppDeviceLabelsMsg(CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REQ);

                    for (byte i = 0; i < dev.AudioInput.ChannelCt.CurrentValue; ++i)
                    {
                        ctrlmsg.SrcDestId = dev.Standard.NetworkId.CurrentValue;
                        // The byte loop index is added to the enum base and cast back to
                        // DeviceLabelId; channel 5 asks for LABEL_ID_AUDIO_INPUT_CHANNEL_01 + 5.
                        ctrlmsg.LabelId = (DeviceLabelId) (DeviceLabelId.LABEL_ID_AUDIO_INPUT_CHANNEL_01 + i);
                        root.Local.TxCtrlBusMsg.CurrentValue = ctrlmsg;
                    }
                }

                // request A-Net port user labels
                if (flags[(int) DeviceDataChangedFlagId.DEVICE_DATA_FLAG_DEVICE_ANET_PORT_LABELS] &&
                    dev.Standard.AnetPortCt.CurrentValue > 2)
                {
                    // Port labels are requested only when the device has more than two A-Net
                    // ports. With 4 ports, ids LABEL_ID_ANET_PORT_00 + 0 through + 3 go out.
                    var ctrlmsg = new AppDeviceLabelsMsg(CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REQ);

                    ctrlmsg.SrcDestId = dev.Standard.NetworkId.CurrentValue;
                    // SrcDestId is set once before the loop, since only LabelId changes between
                    // sends.
                    for (byte i = 0; i < dev.Standard.AnetPortCt.CurrentValue; i++)
                    {
                        ctrlmsg.LabelId = (DeviceLabelId) (DeviceLabelId.LABEL_ID_ANET_PORT_00 + i);
                        root.Local.TxCtrlBusMsg.CurrentValue = ctrlmsg;
                    }
                }

                // request asi port user labels
                if (flags[(int) DeviceDataChangedFlagId.DEVICE_DATA_FLAG_DEVICE_ASI_G1_PORT_LABELS] &&
                    dev.Standard.TypeId.CurrentValue == DeviceTypeId.DEVICE_TYPE_ASI_0)
                {
                    // Only DEVICE_TYPE_ASI_0 devices get ASI label requests, always four:
                    // LABEL_ID_ASI_G1_PORT_00 + 0 to + 3.
                    var ctrlmsg = new AppDeviceLabelsMsg(CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REQ);

                    ctrlmsg.SrcDestId = dev.Standard.NetworkId.CurrentValue;
                    for (byte i = 0; i < 4; i++)
                    {
                        ctrlmsg.LabelId = (DeviceLabelId) (DeviceLabelId.LABEL_ID_ASI_G1_PORT_00 + i);
                        root.Local.TxCtrlBusMsg.CurrentValue = ctrlmsg;
                    }
                }

                // request managed mode status
                if (flags[(int) DeviceDataChangedFlagId.DEVICE_DATA_FLAG_MANAGED_MODE_FLAG])
                {
                    // Managed mode flag request.
                    var ctrlmsg = new AppDeviceManagedModeFlagMsg(CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REQ);

                    ctrlmsg.SrcDestId = dev.Standard.NetworkId.CurrentValue;
                    root.Local.TxCtrlBusMsg.CurrentValue = ctrlmsg;
                }

                // request meter values
                if (flags[(int) DeviceDataChangedFlagId.DEVICE_DATA_FLAG_METER_FLAGS] &&
                    ByteArrayUtil.UnicodeToFloat(dev.Standard.FirmwareRevList[(int) FirmwareRevId.APP_FIRMWARE_REV])
                    >= 4.0)
                {
                    // Meter config is requested only when the application firmware revision
                    // string, converted with UnicodeToFloat, is 4.0 or higher.
                    var ctrlmsg = new AppDeviceRemoteAudioMeterConfigMsg(CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REQ);

                    ctrlmsg.SrcDestId = dev.Standard.NetworkId.CurrentValue;
                    root.Local.TxCtrlBusMsg.CurrentValue = ctrlmsg;
                }

                // request input signal level configuration
                if (flags[(int) DeviceDataChangedFlagId.DEVICE_DATA_FLAG_SIGNAL_LEVEL_CFG] &&
                    ByteArrayUtil.UnicodeToFloat(dev.Standard.FirmwareRevList[(int) FirmwareRevId.APP_FIRMWARE_REV])
                    >= 4.0)
                {
                    // The same firmware check applies. DEVICE_TYPE_MIC_IN_0 gets one request with
                    // MeterFlag false; DEVICE_TYPE_ALLFRAME_0 passes both tests below and gets two,
                    // first with MeterFlag false and then true, from the same message object. Other
                    // types get none.
                    var ctrlmsg = new AppDeviceSignalLevelConfigMsg(CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REQ);

                    if (dev.Standard.TypeId.CurrentValue == DeviceTypeId.DEVICE_TYPE_MIC_IN_0 ||
                        dev.Standard.TypeId.CurrentValue == DeviceTypeId.DEVICE_TYPE_ALLFRAME_0)
                    {
                        ctrlmsg.SrcDestId = dev.Standard.NetworkId.CurrentValue;
                        ctrlmsg.MeterFlag = false;
                        root.Local.TxCtrlBusMsg.CurrentValue = ctrlmsg;
                    }
                    if (dev.Standard.TypeId.CurrentValue == DeviceTypeId.DEVICE_TYPE_ALLFRAME_0)
                    {
                        ctrlmsg.SrcDestId = dev.Standard.NetworkId.CurrentValue;
                        ctrlmsg.MeterFlag = true;
                        root.Local.TxCtrlBusMsg.CurrentValue = ctrlmsg;
                    }
                }

                // request all frame routing information
                if (flags[(int) DeviceDataChangedFlagId.DEVICE_DATA_FLAG_ALLFRAME_MODULE_ROUTING])
                {
                    // All-frame module routing request.
                    var ctrlmsg = new AppAllFrameModuleRoutingMsg(CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REQ);

                    ctrlmsg.SrcDestId = dev.Standard.NetworkId.CurrentValue;
                    root.Local.TxCtrlBusMsg.CurrentValue = ctrlmsg;
                }

                // request sample rate converter settings
                if (flags[(int) DeviceDataChangedFlagId.DEVICE_DATA_FLAG_AUDIO_INPUT_SAMPLE_RATE_CONVERTERS] &&
                    dev.Standard.GetFirmwareRev(FirmwareRevId.APP_FIRMWARE_REV) >= 5.0f)
                {
                    // Here the revision comes from GetFirmwareRev and the threshold is 5.0, so
                    // devices below it get no sample rate converter request even when the bit is
                    // set.
                    var ctrlmsg = new AppDeviceSRConvSettingsMsg(CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REQ);

                    ctrlmsg.SrcDestId = dev.Standard.NetworkId.CurrentValue;
                    root.Local.TxCtrlBusMsg.CurrentValue = ctrlmsg;
                }

                // request AES clock slip error status
                if (flags[(int) DeviceDataChangedFlagId.DEVICE_DATA_FLAG_AES_CLOCK_SLIP_ERROR_STATUS] &&
                    dev.Standard.GetFirmwareRev(FirmwareRevId.APP_FIRMWARE_REV) >= 5.0f)
                {
                    // AES clock slip status shares the 5.0 revision gate with the converter
                    // settings.
                    var ctrlmsg = new AppDeviceAesClockSlipErrorStatusMsg(CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REQ);

                    ctrlmsg.SrcDestId = dev.Standard.NetworkId.CurrentValue;
                    root.Local.TxCtrlBusMsg.CurrentValue = ctrlmsg;
                }

                // request unique id
                if (flags[(int) DeviceDataChangedFlagId.DEVICE_DATA_FLAG_UNIQUE_ID])
                {
                    // Unique id request, the last request before all flags are cleared.
                    var ctrlmsg = new AppDeviceUniqueIdMsg(CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REQ);

                    ctrlmsg.SrcDestId = dev.Standard.NetworkId.CurrentValue;
                    root.Local.TxCtrlBusMsg.CurrentValue = ctrlmsg;
                }

                // clear all requests
                dev.DataChangedFlags.SetAll(false);
            }
        }

        /// <summary>
        /// Queues the audio input label request when the input channel count changes.
        /// </summary>
        private static void AudioInChannelCt_CurrentChanged(IDataItem di, IDataItemChangeEventArgs e)
        {
            // Skipped only when the count stays at or below zero and was 0 before. 0→16 and 16→0
            // both queue the request, so labels are re-read on growth and on shrink, while 0→0
            // does nothing.
            if ((int) e.CurrentValue > 0 || (int) e.PreviousValue != 0)
            {
                ((DeviceData) di.Parent.Device).ValidateAndSetDataChangedFlag(DeviceDataChangedFlagId.DEVICE_DATA_FLAG_DEVICE_INPUT_CHANNEL_LABELS);
            }
        }

        // if user code changes allowuserchangeprocessing, process change if needed

        private static void allowUserChangeProcessing_CurrentChanged(IDataItem di, IDataItemChangeEventArgs e)
        {
            // This flag chooses between the two paths: while true, device-reported changes are
            // requested; while false, CommitChanges sends local edits.
            var dev = (DeviceData) di.Parent.Device;
            var newValue = (bool) e.CurrentValue;
            var prevValue = (bool) e.PreviousValue;


            // An event that repeats the previous value does nothing.
            if (newValue != prevValue)
            {
                // On false→true, forcing DataChangedFlags to report a change makes
                // dataChangedFlagsChanged re-run with any bits that built up while its gate was
                // closed.
                if (newValue)
                {
                    // if user is changing allowuserchangeprocessing from false to true,
                    // trigger change processing flags to send any changed settings that come from device
                    dev.DataChangedFlags.ForceCurrentChanged();
                }
                else
                {
                    // if user is changing allowuserchangeprocessing from true to false,
                    // clear out all local changes, so any changes they made subsequent to turning if off are ignored
                    dev.ClearPendingChange();
                }
            }
        }

        /// <summary>
        /// Sends pending local edits to the device. The order is fixed: mic deactivate, mic preamp,
        /// bulk configuration (with a separate clock message ahead of it), RCI, Y2, merger, labels,
        /// gain and converter, then mic activate. Each part is sent only when it has something
        /// pending.
        /// </summary>
        private static void dev_CommitChanges(IDataItem di, IDataItemChangeEventArgs e)
        {
            // Device and root store come from the changed item's Parent, as in the other handlers.
            var dev = (DeviceData) di.Parent.Device;
            var root = (RootDataStore) di.Parent.Root;

            // commit changes, if we are configured to
            if (!dev.AllowUserChangeProcessing.CurrentValue)
            {
                // Nothing is sent unless the device reports a pending change and user change
                // processing is off. AllowUserChangeProcessing true suppresses commits entirely.
                if (dev.IsChangePending)
                {
                    // Declared once here so the same variable holds the deactivate message now and
                    // the activate message at the end.
                    AppParamIdOnlyMsg ctrlmsg;

                    // handle mute all state
                    if (!root.Network.MuteAllFlag.CurrentValue)
                    {
                        // Unless mute-all is already on, mic inputs are deactivated before any
                        // settings are sent; the matching activate at the end restores them after
                        // the last update.
                        ctrlmsg = new AppParamIdOnlyMsg(CtrlBusMsgCmdId.CMD_ID_APP_WRITE, AppCtrlBusMsgParamId.PARAM_ID_APP_AUDIO_HALT);
                        ctrlmsg.SrcDestId = dev.Standard.NetworkId.CurrentValue;
                        root.Local.TxCtrlBusMsg.CurrentValue = ctrlmsg;
                    }

                    // True when any mic preamp item on any input channel has a pending change; the
                    // name is kept as it stands.
                    var micPreFirmwarePresent = dev.AudioInput.IsAnyMicPreChanDataItemChangePending();

                    if (micPreFirmwarePresent)
                    {
                        // Built with the same constant 3 and byte channel count as the status
                        // request.
                        var micpremsg = new AppMicPreAudioSettingsMsg(CtrlBusMsgCmdId.CMD_ID_APP_WRITE, 3,
                            (byte) dev.AudioInput.ChannelCt.CurrentValue);
                        // A device takes at most 32 mic settings, so channels beyond that are
                        // never written; with 40 channels only 0–31 are filled.
                        const int MIC_PRE_MAX_SETTING_CT = 32; // max number of mic settings that can be passed to device

                        micpremsg.SrcDestId = dev.Standard.NetworkId.CurrentValue;
                        micpremsg.RemoteGroup = RemoteCtrlGroupId.REMOTE_GROUP_OFF;
                        micpremsg.AudioType = (byte) AppMicPreAudioSettingsMsg.AUDIO_TYPE_CHANNELS;
                        for (ushort i = 0; i < dev.AudioInput.ChannelCt.CurrentValue; i++)
                        {
                            // Stops the loop at the settings limit rather than writing past the
                            // message's settings array.
                            if (i >= MIC_PRE_MAX_SETTING_CT)
                            {
                                break;
                            }
                            // Each entry is keyed by the channel index as its slot id.
                            micpremsg.MicPreAudioSettings[i].slotId = i;
                            // Every setting bit is first turned on. The five bits below then take
                            // the channel's values, so any other bit in the field is sent as true.
                            micpremsg.MicPreAudioSettings[i].audioSettingFlags.SetAll(true);
                            // Each value is looked up by path AudioIn/Channels/<index>/<item>,
                            // using the channel index as a string, and its bulk value is unboxed
                            // as bool.
                            micpremsg.MicPreAudioSettings[i].audioSettingFlags.Set(
                                (int) MicPreAudioSettingFlagID.PHASE_ENABLE, (bool) dev.GetChildDataItem("AudioIn", "Channels",
                                    i + "", "MicPhaseFlag").GetBulkValue());
                            micpremsg.MicPreAudioSettings[i].audioSettingFlags.Set(
                                (int) MicPreAudioSettingFlagID.LOW_CUT_ENABLE, (bool) dev.GetChildDataItem("AudioIn", "Channels",
                                    i + "", "MicLowCutFlag").GetBulkValue());
                            micpremsg.MicPreAudioSettings[i].audioSettingFlags.Set((int) MicPreAudioSettingFlagID.PAD_ENABLE, (bool) dev
                                .GetChildDataItem("AudioIn", "Channels", i + "", "MicPadFlag").GetBulkValue());
                            micpremsg.MicPreAudioSettings[i].audioSettingFlags.Set((int) MicPreAudioSettingFlagID.PHANTOM_ENABLE, (bool) dev
                                .GetChildDataItem("AudioIn", "Channels", i + "", "Mic48VFlag").GetBulkValue());
                            micpremsg.MicPreAudioSettings[i].audioSettingFlags.Set((int) MicPreAudioSettingFlagID.MUTE_ENABLE, (bool) dev
                                .GetChildDataItem("AudioIn", "Channels", i + "", "MuteFlag").GetBulkValue());
                            // The stored gain is sent one higher: a stored 10 goes out as 11.
                            micpremsg.MicPreAudioSettings[i].gain = (byte) ((byte) dev.GetChildDataItem("AudioIn", "Channels", i + "", "MicGain")
                                                                                      .GetBulkValue() + 1);
                        }
                        // The mic preamp update goes out before the bulk configuration message.
                        root.Local.TxCtrlBusMsg.CurrentValue = micpremsg;
                    }

                    // The bulk message gathers several sections. Each section sets its own
                    // applicability bit, and the message is sent only if at least one bit ends up
                    // set.
                    var bulkmsg = new AppDeviceBulkConfigurationMsg(CtrlBusMsgCmdId.CMD_ID_APP_WRITE);

                    bulkmsg.SrcDestId = dev.Standard.NetworkId.CurrentValue;

                    // Every section starts marked not applicable, so a section with no pending
                    // change adds nothing to what the device applies.
                    bulkmsg.ApplicabilityFlags.SetAll(false);

                    // send device config part of bulk config msg, if needed
                    if (dev.Standard.EditLockFlag.IsChangePending || dev.Standard.AppId.IsChangePending || dev.Clock.DesiredClkSource.IsChangePending ||
                        dev.Standard.RemoteCtrlGroup.IsChangePending || dev.AudioOutput.ManualAnetRxCfg.IsChangePending ||
                        dev.AudioInput.ManualAnetTxCfg.IsChangePending)
                    {
                        // If any one of the six device config items is pending, all six are filled
                        // from their bulk values, not only the changed one.
                        bulkmsg.ApplicabilityFlags.Set((int) ApplicabilityFlagID.MISC_MSG_DATA_APPLICABLE, true);
                        bulkmsg.EditLockFlag = dev.Standard.EditLockFlag.BulkValue;
                        bulkmsg.AppId = dev.Standard.AppId.BulkValue;
                        bulkmsg.ClkSource = dev.Clock.DesiredClkSource.BulkValue;
                        bulkmsg.RemoteCtrlGroup = dev.Standard.RemoteCtrlGroup.BulkValue;
                        bulkmsg.ManualModeRxPortCfg = dev.AudioOutput.ManualAnetRxCfg.BulkValue;
                        bulkmsg.ManualModeTxPortCfg = dev.AudioInput.ManualAnetTxCfg.BulkValue;

                        // handle Device Clock, if it is changing
                        if (dev.Clock.DesiredClkSource.IsChangePending)
                        {
                            // A changed clock source also goes out as its own clock source UPDATE
                            // message. It is assigned here, before the bulk message that also
                            // carries it.
                            var devclkfg = new AppDeviceClkSourceMsg(CtrlBusMsgCmdId.CMD_ID_APP_WRITE);

                            devclkfg.ActualClkSource = dev.Clock.DesiredClkSource.BulkValue;
                            devclkfg.SrcDestId = dev.Standard.NetworkId.CurrentValue;
                            root.Local.TxCtrlBusMsg.CurrentValue = devclkfg;
                        }
                    }

                    // send audio in config part of bulk config msg, if needed
                    var audioInCfgNeedsUpdate = false;

                    // A pending base slot alone is enough to resend the whole input section;
                    // otherwise the channels are scanned.
                    if (dev.AudioInput.BaseSlot.IsChangePending)
                    {
                        audioInCfgNeedsUpdate = true;
                    }
                    else
                    {
                        // Stops at the first channel with a pending active, mute, stereo link or
                        // slot change.
                        foreach (AudioInputChanData chan in dev.AudioInput.Channels)
                        {
                            if (chan.ActiveFlag.IsChangePending || chan.MuteFlag.IsChangePending || chan.StereoLinkFlag.IsChangePending ||
                                chan.AnetSlot.IsChangePending)
                            {
                                audioInCfgNeedsUpdate = true;
                                break;
                            }
                        }
                    }
                    // The input section always covers 64 channel positions. Positions past the
                    // device's channel count are sent as inactive, unmuted and unlinked.
                    if (audioInCfgNeedsUpdate)
                    {
                        bulkmsg.ApplicabilityFlags.Set((int) ApplicabilityFlagID.AUDIO_INPUT_MSG_DATA_APPLICABLE, true);
                        bulkmsg.AudioInputBaseSlot = dev.AudioInput.BaseSlot.BulkValue;
                        for (byte i = 0; i < 64; i++)
                        {
                            if (i < dev.AudioInput.ChannelCt.CurrentValue)
                            {
                                // Channels are read by position, so Channels must hold at least
                                // ChannelCt entries.
                                var chan = (AudioInputChanData) dev.AudioInput.Channels[i];

                                // When both the slot and the active flag pass ValidateData, all of
                                // this channel's fields use bulk values; otherwise all use current
                                // values. The mute and stereo link flags follow that choice
                                // without being checked themselves.
                                if (chan.AnetSlot.ValidateData() && chan.ActiveFlag.ValidateData())
                                {
                                    // The input map is indexed by A-Net slot and holds the channel
                                    // id. Channel 3 on slot 10 writes map[10] = 3, and a slot of
                                    // 64 or more is left out of the map.
                                    if (chan.AnetSlot.BulkValue < 64)
                                    {
                                        bulkmsg.AudioInputSlotMap[chan.AnetSlot.BulkValue] = (byte) chan.Id;
                                    }
                                    bulkmsg.AudioInputActiveFlags.Set(i, chan.ActiveFlag.BulkValue);
                                    bulkmsg.AudioInputMuteFlags.Set(i, chan.MuteFlag.BulkValue);
                                    // Only even channels carry a stereo link bit, at index i >> 1.
                                    // Channel 6 sets bit 3, and channel 7's own flag is never
                                    // sent.
                                    if ((i & 1) == 0) // every other channel
                                    {
                                        bulkmsg.StereoLinkFlags.Set(i >> 1, chan.StereoLinkFlag.BulkValue);
                                    }
                                }
                                else
                                {
                                    // Same layout as the branch above, but built from current
                                    // values.
                                    if (chan.AnetSlot.CurrentValue < 64)
                                    {
                                        bulkmsg.AudioInputSlotMap[chan.AnetSlot.CurrentValue] = (byte) chan.Id;
                                    }
                                    bulkmsg.AudioInputActiveFlags.Set(i, chan.ActiveFlag.CurrentValue);
                                    bulkmsg.AudioInputMuteFlags.Set(i, chan.MuteFlag.CurrentValue);
                                    if ((i & 1) == 0) // every other channel
                                    {
                                        bulkmsg.StereoLinkFlags.Set(i >> 1, chan.StereoLinkFlag.CurrentValue);
                                    }
                                }
                            }
                            else
                            {
                                // Unused positions are cleared so nothing from a channel the
                                // device does not have is sent as active.
                                bulkmsg.AudioInputActiveFlags.Set(i, false);
                                bulkmsg.AudioInputMuteFlags.Set(i, false);
                                if ((i & 1) == 0) // every other channel
                                {
                                    bulkmsg.StereoLinkFlags.Set(i >> 1, false);
                                }
                            }
                        }
                    }

                    // send audio out config part of bulk config msg, if needed
                    {
                        // The output section is resent when the base slot, any ASI port base slot,
                        // or any output channel's active flag or slot is pending.
                        var audioOutCfgNeedsUpdate = false;

                        if (dev.AudioOutput.BaseSlot.IsChangePending)
                        {
                            audioOutCfgNeedsUpdate = true;
                        }
                        else
                        {
                            // Checks the ASI port base slots, which are sent through the base slot
                            // extension below.
                            if (dev.Asi.PortList.Count > 0)
                            {
                                for (var i = 0; i < dev.Asi.PortList.Count; i++)
                                {
                                    if (((AsiPortData) dev.Asi.PortList[i]).BaseSlot.IsChangePending)
                                    {
                                        audioOutCfgNeedsUpdate = true;
                                        break;
                                    }
                                }
                            }
                            if (!audioOutCfgNeedsUpdate)
                            {
                                // Scans output channels by position up to ChannelCt, stopping at
                                // the first pending active flag or slot.
                                for (byte i = 0; i < dev.AudioOutput.ChannelCt.CurrentValue; i++)
                                {
                                    if (((AudioOutputChanData) dev.AudioOutput.Channels[i]).ActiveFlag.IsChangePending ||
                                        ((AudioOutputChanData) dev.AudioOutput.Channels[i]).AnetSlot.IsChangePending)
                                    {
                                        audioOutCfgNeedsUpdate = true;
                                        break;
                                    }
                                }
                            }
                        }

                        if (audioOutCfgNeedsUpdate)
                        {
                            bulkmsg.ApplicabilityFlags.Set((int) ApplicabilityFlagID.AUDIO_OUTPUT_MSG_DATA_APPLICABLE, true);
                            // The base slot and its extension go together, and the extension is
                            // taken from the ASI data.
                            bulkmsg.AudioOutputBaseSlot = dev.AudioOutput.BaseSlot.BulkValue;
                            bulkmsg.AudioOutputBaseSlotExtension = dev.Asi.EncodedOutputBaseSlotExtension;
                            // Unlike the input map, the output map is indexed by channel and holds
                            // the slot: channel 2 on slot 20 writes map[2] = 20.
                            for (byte i = 0; i < 64; i++)
                            {
                                if (i < dev.AudioOutput.ChannelCt.CurrentValue)
                                {
                                    var chan = (AudioOutputChanData) dev.AudioOutput.Channels[i];

                                    // Bulk or current values are chosen here exactly as in the
                                    // input section.
                                    if (chan.AnetSlot.ValidateData() && chan.ActiveFlag.ValidateData())
                                    {
                                        bulkmsg.AudioOutputActiveFlags.Set(i, chan.ActiveFlag.BulkValue);
                                        bulkmsg.AudioOutputChanMap[i] = (byte) chan.AnetSlot.BulkValue;
                                    }
                                    else
                                    {
                                        bulkmsg.AudioOutputActiveFlags.Set(i, chan.ActiveFlag.CurrentValue);
                                        bulkmsg.AudioOutputChanMap[i] = (byte) chan.AnetSlot.CurrentValue;
                                    }
                                }
                                else
                                {
                                    bulkmsg.AudioOutputActiveFlags.Set(i, false);
                                    // Output positions past the channel count are sent inactive
                                    // with map value 255.
                                    bulkmsg.AudioOutputChanMap[i] = 255;
                                }
                            }
                        }

                        // send VDC config part of bulk config msg, if needed
                        var vdcCfgNeedsUpdate = false;

                        // Any VDC port with a pending transmit/receive active flag or slot marks
                        // the section for sending.
                        for (var i = 0; i < dev.Vdc.PortList.Count; i++)
                        {
                            if (((VDCPortData) dev.Vdc.PortList[i]).TxActiveFlag.IsChangePending ||
                                ((VDCPortData) dev.Vdc.PortList[i]).RxActiveFlag.IsChangePending ||
                                ((VDCPortData) dev.Vdc.PortList[i]).TxSlot.IsChangePending ||
                                ((VDCPortData) dev.Vdc.PortList[i]).RxSlot.IsChangePending)
                            {
                                vdcCfgNeedsUpdate = true;
                                break;
                            }
                        }
                        if (vdcCfgNeedsUpdate)
                        {
                            bulkmsg.ApplicabilityFlags.Set((int) ApplicabilityFlagID.VDC_MSG_DATA_APPLICABLE, true);
                            // The section always covers three ports. Ports the device lists use
                            // their bulk values; missing ones are sent inactive with both slots at
                            // 255.
                            for (var i = 0; i < 3; i++)
                            {
                                if (dev.Vdc.PortList.Count > i)
                                {
                                    bulkmsg.VdcTxPortActiveFlags.Set(i, ((VDCPortData) dev.Vdc.PortList[i]).TxActiveFlag.BulkValue);
                                    bulkmsg.VdcRxPortActiveFlags.Set(i, ((VDCPortData) dev.Vdc.PortList[i]).RxActiveFlag.BulkValue);
                                    bulkmsg.VdcTxSlotMap[i] = ((VDCPortData) dev.Vdc.PortList[i]).TxSlot.BulkValue;
                                    bulkmsg.VdcRxSlotMap[i] = ((VDCPortData) dev.Vdc.PortList[i]).RxSlot.BulkValue;
                                }
                                else
                                {
                                    bulkmsg.VdcTxPortActiveFlags.Set(i, false);
                                    bulkmsg.VdcRxPortActiveFlags.Set(i, false);
                                    bulkmsg.VdcTxSlotMap[i] = 255;
                                    bulkmsg.VdcRxSlotMap[i] = 255;
                                }
                            }
                        }
                    }

                    // only send message if something to update
                    if (bulkmsg.ApplicabilityFlags.Get((int) ApplicabilityFlagID.AUDIO_INPUT_MSG_DATA_APPLICABLE) ||
                        bulkmsg.ApplicabilityFlags.Get((int) ApplicabilityFlagID.AUDIO_OUTPUT_MSG_DATA_APPLICABLE) ||
                        bulkmsg.ApplicabilityFlags.Get((int) ApplicabilityFlagID.VDC_MSG_DATA_APPLICABLE) ||
                        bulkmsg.ApplicabilityFlags.Get((int) ApplicabilityFlagID.MISC_MSG_DATA_APPLICABLE))
                    {
                        // DEVICE_TYPE_ASI_0 devices get bulk message CURRENT_MESSAGE_VERSION and
                        // all other types INITIAL_MESSAGE_VERSION; this is set only when the
                        // message is actually sent.
                        if (dev.Standard.TypeId.CurrentValue == DeviceTypeId.DEVICE_TYPE_ASI_0)
                        {
                            bulkmsg.MessageVersion = AppDeviceBulkConfigurationMsg.CURRENT_MESSAGE_VERSION;
                        }
                        else
                        {
                            bulkmsg.MessageVersion = AppDeviceBulkConfigurationMsg.INITIAL_MESSAGE_VERSION;
                        }
                        root.Local.TxCtrlBusMsg.CurrentValue = bulkmsg;
                    }

                    // update RCI monitor output slot if needed
                    if (dev.Standard.TypeId.CurrentValue == DeviceTypeId.DEVICE_TYPE_REMOTE_CONTROL_INTERFACE_0)
                    {
                        // Only DEVICE_TYPE_REMOTE_CONTROL_INTERFACE_0 devices send this. The slot
                        // and the sync mode flag always go out together, even when only one of them
                        // changed.
                        if (dev.Standard.RciMonitorOutputSlot.IsChangePending || dev.Standard.McsSyncModeFlag.IsChangePending)
                        {
                            var monitormsg = new AppDeviceRciMonitorOutputSlotMsg(CtrlBusMsgCmdId.CMD_ID_APP_WRITE);

                            monitormsg.SrcDestId = dev.Standard.NetworkId.CurrentValue;
                            monitormsg.RciMonitorOutputSlot = dev.Standard.RciMonitorOutputSlot.BulkValue;
                            monitormsg.McsSyncModeFlag = dev.Standard.McsSyncModeFlag.BulkValue;
                            root.Local.TxCtrlBusMsg.CurrentValue = monitormsg;
                        }
                    }

                    // update Y2 settings if changed and device supports it
                    if (dev.Standard.TypeId.CurrentValue == DeviceTypeId.DEVICE_TYPE_CONSOLE_CARD_0 ||
                        dev.Standard.TypeId.CurrentValue == DeviceTypeId.DEVICE_TYPE_CONSOLE_CARD_1)
                    {
                        if (dev.Standard.Y2DB9CtrlFlag.IsChangePending || dev.Standard.Y2Ctrl01To16Flag.IsChangePending ||
                            dev.Standard.Y2Ctrl17To32Flag.IsChangePending || dev.Standard.Y2Ctrl33To48Flag.IsChangePending ||
                            dev.Standard.Y2Ctrl49To64Flag.IsChangePending)
                        {
                            // Only DEVICE_TYPE_CONSOLE_CARD_0 and DEVICE_TYPE_CONSOLE_CARD_1
                            // devices send this. Every write flag is set, so all five switch values
                            // are sent even if only one changed.
                            var y2msg = new AppDeviceY2SettingsMsg(CtrlBusMsgCmdId.CMD_ID_APP_WRITE);

                            y2msg.SrcDestId = dev.Standard.NetworkId.CurrentValue;
                            y2msg.Y2SettingWriteFlags.SetAll(true);
                            y2msg.Y2SettingValueFlags.Set((int) Y2SettingFlagID.CTRL_SOURCE, dev.Standard.Y2DB9CtrlFlag.BulkValue);
                            y2msg.Y2SettingValueFlags.Set((int) Y2SettingFlagID.CTRL_01_16, dev.Standard.Y2Ctrl01To16Flag.BulkValue);
                            y2msg.Y2SettingValueFlags.Set((int) Y2SettingFlagID.CTRL_17_32, dev.Standard.Y2Ctrl17To32Flag.BulkValue);
                            y2msg.Y2SettingValueFlags.Set((int) Y2SettingFlagID.CTRL_33_48, dev.Standard.Y2Ctrl33To48Flag.BulkValue);
                            y2msg.Y2SettingValueFlags.Set((int) Y2SettingFlagID.CTRL_49_64, dev.Standard.Y2Ctrl49To64Flag.BulkValue);
                            root.Local.TxCtrlBusMsg.CurrentValue = y2msg;
                        }
                    }

                    // update anet merger port config if needed and device supports it
                    if (dev.Merger.PortList.Count > 0 && dev.Merger.MergerPortCfg.IsChangePending)
                    {
                        // Sent only if the device has merger ports and their configuration has a
                        // pending change.
                        var mergermsg = new AppAnetMergerPortConfigMsg(CtrlBusMsgCmdId.CMD_ID_APP_WRITE);

                        mergermsg.SrcDestId = dev.Standard.NetworkId.CurrentValue;
                        mergermsg.MergerPortCfg = dev.Merger.MergerPortCfg.BulkValue;
                        root.Local.TxCtrlBusMsg.CurrentValue = mergermsg;
                    }

                    // update user labels if needed
                    if (dev.Standard.UserLabel.IsChangePending)
                    {
                        // Device user label update, with its text converted from the bulk string
                        // using UnicodeToByteArray.
                        var labelmsg = new AppDeviceLabelsMsg(CtrlBusMsgCmdId.CMD_ID_APP_WRITE);

                        labelmsg.SrcDestId = dev.Standard.NetworkId.CurrentValue;
                        labelmsg.LabelId = DeviceLabelId.LABEL_ID_USER;
                        labelmsg.LabelText = ByteArrayUtil.UnicodeToByteArray(dev.Standard.UserLabel.BulkValue);
                        root.Local.TxCtrlBusMsg.CurrentValue = labelmsg;
                    }

                    // update location labels if needed
                    if (dev.Standard.LocationLabel.IsChangePending)
                    {
                        // Location label update, built the same way as the user label.
                        var labelmsg = new AppDeviceLabelsMsg(CtrlBusMsgCmdId.CMD_ID_APP_WRITE);

                        labelmsg.SrcDestId = dev.Standard.NetworkId.CurrentValue;
                        labelmsg.LabelId = DeviceLabelId.LABEL_ID_DEVICE_LOCATION;
                        labelmsg.LabelText = ByteArrayUtil.UnicodeToByteArray(dev.Standard.LocationLabel.BulkValue);
                        root.Local.TxCtrlBusMsg.CurrentValue = labelmsg;
                    }

                    // update audio in labels if needed
                    for (byte i = 0; i < dev.AudioInput.ChannelCt.CurrentValue; ++i)
                    {
                        // One UPDATE per input channel with a pending label. The label id follows
                        // the request path's numbering, so channel 5 is
                        // LABEL_ID_AUDIO_INPUT_CHANNEL_01 + 5.
                        if (((AudioInputChanData) dev.AudioInput.Channels[i]).Label.IsChangePending)
                        {
                            var labelmsg = new AppDeviceLabelsMsg(CtrlBusMsgCmdId.CMD_ID_APP_WRITE);

                            labelmsg.SrcDestId = dev.Standard.NetworkId.CurrentValue;
                            labelmsg.LabelId = (DeviceLabelId) (DeviceLabelId.LABEL_ID_AUDIO_INPUT_CHANNEL_01 + i);
                            labelmsg.LabelText = ByteArrayUtil.UnicodeToByteArray(((AudioInputChanData) dev.AudioInput.Channels[i])
                                                                                               .Label.BulkValue);
                            root.Local.TxCtrlBusMsg.CurrentValue = labelmsg;
                        }
                    }

                    // update VDC labels if needed
                    for (byte i = 0; i < dev.Vdc.PortList.Count; ++i)
                    {
                        // Ports 0 and 1 are the UARTs (labels after the GPI label) and port 2 is
                        // the GPIO.
                        if (((VDCPortData) dev.Vdc.PortList[i]).Label.IsChangePending)
                        {
                            var labelmsg = new AppDeviceLabelsMsg(CtrlBusMsgCmdId.CMD_ID_APP_WRITE);

                            labelmsg.SrcDestId = dev.Standard.NetworkId.CurrentValue;
                            labelmsg.LabelId = (DeviceLabelId) (DeviceLabelId.LABEL_ID_GPI_INPUT_PORT + (byte) ((i + 1) % 3));
                            labelmsg.LabelText = ByteArrayUtil.UnicodeToByteArray(((VDCPortData) dev.Vdc.PortList[i]).Label.BulkValue);
                            root.Local.TxCtrlBusMsg.CurrentValue = labelmsg;
                        }
                    }

                    // update A-Net port labels if needed
                    if (dev.Standard.AnetPortCt.CurrentValue > 2)
                    {
                        // For devices with more than two A-Net ports, labels are read from
                        // Merger.PortList by position. That list must hold at least AnetPortCt
                        // entries.
                        for (byte i = 0; i < dev.Standard.AnetPortCt.CurrentValue; i++)
                        {
                            if (((MergerPortData) dev.Merger.PortList[i]).Label.IsChangePending)
                            {
                                var labelmsg = new AppDeviceLabelsMsg(CtrlBusMsgCmdId.CMD_ID_APP_WRITE);

                                labelmsg.SrcDestId = dev.Standard.NetworkId.CurrentValue;
                                labelmsg.LabelId = (DeviceLabelId) (DeviceLabelId.LABEL_ID_ANET_PORT_00 + i);
                                labelmsg.LabelText = ByteArrayUtil.UnicodeToByteArray(((MergerPortData) dev.Merger.PortList[i]).Label.BulkValue);
                                root.Local.TxCtrlBusMsg.CurrentValue = labelmsg;
                            }
                        }
                    }

                    // update ASI port labels if needed
                    if (dev.Standard.TypeId.CurrentValue == DeviceTypeId.DEVICE_TYPE_ASI_0)
                    {
                        // For DEVICE_TYPE_ASI_0, exactly four ASI ports are checked, so
                        // Asi.PortList must hold at least four entries.
                        for (byte i = 0; i < 4; i++)
                        {
                            if (((AsiPortData) dev.Asi.PortList[i]).Label.IsChangePending)
                            {
                                var labelmsg = new AppDeviceLabelsMsg(CtrlBusMsgCmdId.CMD_ID_APP_WRITE);

                                labelmsg.SrcDestId = dev.Standard.NetworkId.CurrentValue;
                                labelmsg.LabelId = (DeviceLabelId) (DeviceLabelId.LABEL_ID_ASI_G1_PORT_00 + i);
                                labelmsg.LabelText = ByteArrayUtil.UnicodeToByteArray(((AsiPortData) dev.Asi.PortList[i]).Label.BulkValue);
                                root.Local.TxCtrlBusMsg.CurrentValue = labelmsg;
                            }
                        }
                    }

                    // handle Digimax output gain if needed
                    if (dev.Standard.TypeId.CurrentValue == DeviceTypeId.DEVICE_TYPE_ALLFRAME_0)
                    {
                        // Only DEVICE_TYPE_ALLFRAME_0 devices send output gain and converter
                        // updates.
                        if (dev.AudioOutput.IsAnyOutputGainChanDataItemChangePending())
                        {
                            // When any output gain item is pending, the message carries level and
                            // attenuation for every channel, bounded by gainmsg.NumChans.
                            var gainmsg = new AppDeviceOutputGainSettingsMsg(CtrlBusMsgCmdId.CMD_ID_APP_WRITE, (byte) dev.AudioOutput.ChannelCt.CurrentValue, 0);

                            gainmsg.SrcDestId = dev.Standard.NetworkId.CurrentValue;
                            for (byte i = 0; i < gainmsg.NumChans; i++)
                            {
                                gainmsg.OutputGainSettings[i].levelVal = ((AudioOutputChanData) dev.AudioOutput.Channels[i]).GainLevelVal.BulkValue;
                                gainmsg.OutputGainSettings[i].attenVal = ((AudioOutputChanData) dev.AudioOutput.Channels[i]).AttenVal.BulkValue;
                            }
                            root.Local.TxCtrlBusMsg.CurrentValue = gainmsg;
                        }

                        // update sample rate converter settings
                        if (dev.AudioInput.IsAnySRCChangePending())
                        {
                            // Converter settings go by channel pair: the loop steps by 2 and
                            // writes index i / 2 from the even channel's flag. Channel 4 sets
                            // entry 2, and odd channels' flags are not read.
                            var srcmsg = new AppDeviceSRConvSettingsMsg(CtrlBusMsgCmdId.CMD_ID_APP_WRITE);

                            srcmsg.SrcDestId = dev.Standard.NetworkId.CurrentValue;
                            for (byte i = 0; i < dev.AudioInput.ChannelCt.CurrentValue; i += 2)
                            {
                                srcmsg.MaskFlags[i / 2] = true;
                                srcmsg.ValueFlags[i / 2] = ((AudioInputChanData) dev.AudioInput.Channels[i]).SampleRateConverterFlag.BulkValue;
                            }
                            root.Local.TxCtrlBusMsg.CurrentValue = srcmsg;
                        }
                    }

                    // handle mute all state
                    if (!root.Network.MuteAllFlag.CurrentValue)
                    {
                        // Reads mute-all again and, if it is off, reactivates the mic inputs
                        // deactivated at the start, after every update has been assigned.
                        ctrlmsg = new AppParamIdOnlyMsg(CtrlBusMsgCmdId.CMD_ID_APP_WRITE, AppCtrlBusMsgParamId.PARAM_ID_APP_AUDIO_RESUME);
                        ctrlmsg.SrcDestId = dev.Standard.NetworkId.CurrentValue;
                        root.Local.TxCtrlBusMsg.CurrentValue = ctrlmsg;
                    }
                }
            }
        }

        // if the local firmware version list changed, trigger auto configuration logic

        private static void firmwareVersionChanged(IDataItem di, IDataItemChangeEventArgs e)
        {
            // Runs whenever the firmware revision list changes.
            var dev = (DeviceData) di.Parent.Device;

            // Forcing DataChangedFlags to report a change re-runs the request path, so bits held
            // back by the 4.0 and 5.0 revision gates are tested again against the new list.
            dev.DataChangedFlags.ForceCurrentChanged();
        }

        #endregion
    }
}
