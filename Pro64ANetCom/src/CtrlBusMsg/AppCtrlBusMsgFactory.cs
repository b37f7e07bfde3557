/*
 * Turns a received control-bus packet into a typed message object by looking up the packet's
 * parameter id in a static table of creator delegates. The table is built once, on the first call,
 * and is then shared by every later call. Each creator builds an empty message from the packet's
 * command id only. The factory then sets the sender id and has the message read its own payload
 * slice from the packet buffer. Parameter ids with no entry yield null, and any failure while
 * building or reading a message is rethrown wrapped, with the packet's header fields added to the
 * text.
 */
using System;
using System.Collections.Generic;
using Pro64ANetCom.ManagedPkt;

namespace Pro64ANetCom.CtrlBusMsg
{
    /// <summary>
    /// Obtains a concrete AppCtrlBusMsg object given an AppCtrlBusMsg subtype
    /// The returned object is initially constructed using custom methods per AppCtrlBusMsg subtype
    /// </summary>
    internal static class AppCtrlBusMsgFactory
    {
        #region Private variables
        /// <summary>
        /// Maps each supported parameter id to the delegate that builds its message type. It stays
        /// null until the first call to CreateAppCtrlBusMsg fills it, and it is shared by all later
        /// calls.
        /// </summary>
        private static Dictionary<AppCtrlBusMsgParamId, CreateAppCtrlBusMsgDelegate> creatorDictionary = null;
        #endregion

        #region Delegates

        /// <summary>
        /// A creator receives the whole packet, but every registered creator reads only its command
        /// id. The payload is applied later, by DeSerialize, in CreateAppCtrlBusMsg.
        /// </summary>
        public delegate AppCtrlBusMsg CreateAppCtrlBusMsgDelegate(CtrlBusManagedPkt pkt);

        #endregion

        #region Public methods

        /// <summary>
        /// Obtain a concrete AppCtrlBusMsg from a CtrlBusManagedPkt's subtype info
        /// </summary>
        /// <param name="cbmPkt">The packet whose param id selects the actual message type of the returned AppCtrlBusMsg</param>
        /// <returns>AppCtrlBusMsg instance</returns>
        public static AppCtrlBusMsg CreateAppCtrlBusMsg(CtrlBusManagedPkt cbmPkt)
        {
            // Stays null when the parameter id has no creator, so an unregistered id returns null
            // to the caller instead of throwing.
            AppCtrlBusMsg appCtrlBusMsg = null;

            // Lazy initialization of dictionary
            if (creatorDictionary == null)
            {
                // Fills the table on first use. Every later call finds it non-null and reuses the
                // same entries.
                initDictionary();
            }

            // Set by TryGetValue below, and only used when the lookup succeeds.
            CreateAppCtrlBusMsgDelegate creatorDelegate;

            // TryGetValue rather than the indexer, so an unknown parameter id skips creation
            // quietly and no KeyNotFoundException is raised.
            if (creatorDictionary.TryGetValue(cbmPkt.AppMsgParamId, out creatorDelegate))
            {
                // Since the packet network specification allows the ability to retrieve up to 15
                // parameters at once, this means we can not just assume that the message is simply 
                // fully described by the packet payload length, because each message has its own length 
                // in the packet, and that length must be accounted for. Therefore create a concrete 
                // AppCtrlBusMsg using the delegate and initialize it with the common data as well as
                // any class derived data that this particular message types provides. 
                try
                {
                    // Builds an empty message of the right subtype, which carries only the command
                    // id at this point.
                    appCtrlBusMsg = creatorDelegate(cbmPkt);
                    // The sender id is copied from the packet header, because the creators never
                    // set it.
                    appCtrlBusMsg.SrcDestId = cbmPkt.SrcDestId;
                    // The message reads its fields from PktData, starting at PayloadOffset and
                    // covering PayloadLength bytes. Passing the offset and length, rather than the
                    // whole buffer, lets each message read just its own slice of the packet.
                    appCtrlBusMsg.DeSerialize(cbmPkt.PktData, cbmPkt.PayloadLength, cbmPkt.PayloadOffset);
                }
                catch (Exception e)
                {
                    /* If anything wrong happens here we want to wrap the exception, but preserve
                       the original excpetion as the InnerException 
                    */
                    appCtrlBusMsg = null;

                    // The text is built from the packet header, so the caller can tell which
                    // device and parameter failed.
                    var msg = "Erred AppCtrlBusMsg from Network Id ";
                    // X4 gives at least four upper-case hex digits, zero-padded. For example, a
                    // sender id of 18 prints as "0012".
                    msg += cbmPkt.SrcDestId.ToString("X4");
                    msg += " (Cmd Id = ";
                    msg += cbmPkt.MsgCmdId.ToString();
                    msg += ", Length = ";
                    // The length is shown in hex as well. For example, a length of 48 appears as
                    // "Length = 0030", while the command id and parameter id above use their plain
                    // ToString form.
                    msg += cbmPkt.MsgLength.ToString("X4");
                    msg += ", Param Id = ";
                    msg += cbmPkt.AppMsgParamId.ToString();
                    msg += "). ";
                    // The inner exception's text comes last. A full message looks like "Erred
                    // AppCtrlBusMsg from Network Id 0012 (Cmd Id = X, Length = 0030, Param Id =
                    // Y). " followed by that text.
                    msg += e.Message;

                    // Every failure, whatever its original type, reaches the caller as a plain
                    // Exception. Callers therefore have to look at InnerException to tell one kind
                    // of failure from another.
                    throw new Exception(msg, e);
                }
            }

            // Returns either a fully read message or null for an unregistered parameter id.
            // Failures never reach this line, because they throw above.
            return appCtrlBusMsg;
        }

        /// <summary>
        /// Registers one creator per supported parameter id. Dictionary.Add throws
        /// ArgumentException on a repeated key, so each parameter id may be listed only once here.
        /// Adding support for a new message type means adding one line to this method.
        /// </summary>
        private static void initDictionary()
        {
            // The new table is assigned to the shared field first, and each entry below is then
            // added to it directly.
            creatorDictionary = new Dictionary<AppCtrlBusMsgParamId, CreateAppCtrlBusMsgDelegate>();

            // Every entry follows the same pattern: a lambda that constructs the message subtype
            // with the packet's command id and nothing else.
            creatorDictionary.Add(AppCtrlBusMsgParamId.PARAM_ID_APP_DEVICE_AUTO_MODE_FLAG, (pkt) => { return new AppDeviceAutoModeFlagMsg(pkt.MsgCmdId); });
            creatorDictionary.Add(AppCtrlBusMsgParamId.PARAM_ID_APP_DEVICE_TYPE_LIST, (pkt) => { return new AppDeviceTypeListMsg(pkt.MsgCmdId); });
            creatorDictionary.Add(AppCtrlBusMsgParamId.PARAM_ID_APP_DEVICE_UNIQUE_ID, (pkt) => { return new AppDeviceUniqueIdMsg(pkt.MsgCmdId); });
            creatorDictionary.Add(AppCtrlBusMsgParamId.PARAM_ID_APP_DEVICE_LABELS, (pkt) => { return new AppDeviceLabelsMsg(pkt.MsgCmdId); });
            creatorDictionary.Add(AppCtrlBusMsgParamId.PARAM_ID_APP_DEVICE_CAPABILITIES, (pkt) => { return new AppDeviceCapabilitiesMsg(pkt.MsgCmdId); });
            creatorDictionary.Add(AppCtrlBusMsgParamId.PARAM_ID_APP_PARENT_DEVICE_ENUM_ID_LIST, (pkt) => { return new AppParentDeviceEnumIdListMsg(pkt.MsgCmdId); });
            creatorDictionary.Add(AppCtrlBusMsgParamId.PARAM_ID_APP_PARENT_DEVICE_PORT_LIST, (pkt) => { return new AppParentDevicePortListMsg(pkt.MsgCmdId); });
            creatorDictionary.Add(AppCtrlBusMsgParamId.PARAM_ID_APP_COMMUNICATION_ERR_DEVICE_LIST, (pkt) => { return new AppCommunicationErrDeviceListMsg(pkt.MsgCmdId); });
            creatorDictionary.Add(AppCtrlBusMsgParamId.PARAM_ID_APP_NONFUNCTIONAL_DEVICE_LIST, (pkt) => { return new AppNonFunctionalDeviceListMsg(pkt.MsgCmdId); });
            creatorDictionary.Add(AppCtrlBusMsgParamId.PARAM_ID_APP_ANET_MERGER_PORT_CFG, (pkt) => { return new AppAnetMergerPortConfigMsg(pkt.MsgCmdId); });
            creatorDictionary.Add(AppCtrlBusMsgParamId.PARAM_ID_APP_DEVICE_DATA_CHANGED_FLAGS, (pkt) => { return new AppDeviceDataChangedFlagsMsg(pkt.MsgCmdId); });
            creatorDictionary.Add(AppCtrlBusMsgParamId.PARAM_ID_APP_NETWORK_DATA_CHANGED_FLAGS, (pkt) => { return new AppNetworkDataChangedFlagsMsg(pkt.MsgCmdId); });
            creatorDictionary.Add(AppCtrlBusMsgParamId.PARAM_ID_APP_CLK_MASTER_ID, (pkt) => { return new AppClkMasterIdMsg(pkt.MsgCmdId); });
            creatorDictionary.Add(AppCtrlBusMsgParamId.PARAM_ID_APP_DEVICE_CLK_SOURCE, (pkt) => { return new AppDeviceClkSourceMsg(pkt.MsgCmdId); });
            // This id and the DeviceSampleRate id on the next line both build the same
            // AppDeviceSampleRateMsg type. The two keys are distinct, so Add accepts both.
            creatorDictionary.Add(AppCtrlBusMsgParamId.PARAM_ID_APP_SAMPLE_RATE, (pkt) => { return new AppDeviceSampleRateMsg(pkt.MsgCmdId); });
            creatorDictionary.Add(AppCtrlBusMsgParamId.PARAM_ID_APP_DEVICE_SAMPLE_RATE, (pkt) => { return new AppDeviceSampleRateMsg(pkt.MsgCmdId); });
            creatorDictionary.Add(AppCtrlBusMsgParamId.PARAM_ID_APP_DEVICE_BASE_AUDIO_SLOT, (pkt) => { return new AppDeviceBaseAudioSlotMsg(pkt.MsgCmdId); });
            creatorDictionary.Add(AppCtrlBusMsgParamId.PARAM_ID_APP_BEACON, (pkt) => { return new AppDeviceBeaconFlagMsg(pkt.MsgCmdId); });
            creatorDictionary.Add(AppCtrlBusMsgParamId.PARAM_ID_APP_APP_DEVICE_ID, (pkt) => { return new AppDeviceAppIdMsg(pkt.MsgCmdId); });
            creatorDictionary.Add(AppCtrlBusMsgParamId.PARAM_ID_APP_DEVICE_ACTIVE_AUDIO_INPUT_CHANNELS, (pkt) => { return new AppDeviceActiveAudioInputChansMsg(pkt.MsgCmdId); });
            creatorDictionary.Add(AppCtrlBusMsgParamId.PARAM_ID_APP_DEVICE_ACTIVE_AUDIO_INPUT_CHANNEL_SINGLE, (pkt) => { return new AppDeviceActiveAudioInputChanMsg(pkt.MsgCmdId); });
            creatorDictionary.Add(AppCtrlBusMsgParamId.PARAM_ID_APP_DEVICE_AUDIO_INPUT_MUTE_SETTINGS, (pkt) => { return new AppDeviceAudioInputMutesMsg(pkt.MsgCmdId); });
            creatorDictionary.Add(AppCtrlBusMsgParamId.PARAM_ID_APP_DEVICE_AUDIO_INPUT_MUTE_SINGLE, (pkt) => { return new AppDeviceAudioInputMuteMsg(pkt.MsgCmdId); });
            creatorDictionary.Add(AppCtrlBusMsgParamId.PARAM_ID_APP_DEVICE_AUDIO_INPUT_SLOT_MAP, (pkt) => { return new AppDeviceAudioInputSlotMapMsg(pkt.MsgCmdId); });
            creatorDictionary.Add(AppCtrlBusMsgParamId.PARAM_ID_APP_DEVICE_AUDIO_INPUT_SLOT_MAP_SINGLE, (pkt) => { return new AppDeviceAudioInputSlotMsg(pkt.MsgCmdId); });
            creatorDictionary.Add(AppCtrlBusMsgParamId.PARAM_ID_APP_DEVICE_AUDIO_INPUT_STEREO_LINK_SINGLE, (pkt) => { return new AppDeviceAudioInputStereoLinkFlagMsg(pkt.MsgCmdId); });
            creatorDictionary.Add(AppCtrlBusMsgParamId.PARAM_ID_APP_DEVICE_AUDIO_INPUT_STEREO_LINK_SETTINGS, (pkt) => { return new AppDeviceAudioInputStereoLinkFlagsMsg(pkt.MsgCmdId); });
            creatorDictionary.Add(AppCtrlBusMsgParamId.PARAM_ID_APP_DEVICE_ACTIVE_AUDIO_OUTPUT_CHANNELS, (pkt) => { return new AppDeviceActiveAudioOutputChansMsg(pkt.MsgCmdId); });
            creatorDictionary.Add(AppCtrlBusMsgParamId.PARAM_ID_APP_DEVICE_ACTIVE_AUDIO_OUTPUT_CHANNEL_SINGLE, (pkt) => { return new AppDeviceActiveAudioOutputChanMsg(pkt.MsgCmdId); });
            creatorDictionary.Add(AppCtrlBusMsgParamId.PARAM_ID_APP_DEVICE_AUDIO_OUTPUT_STEREO_LINK_STATUS, (pkt) => { return new AppDeviceAudioOutputStereoLinkFlagsMsg(pkt.MsgCmdId); });
            creatorDictionary.Add(AppCtrlBusMsgParamId.PARAM_ID_APP_DEVICE_AUDIO_OUTPUT_CHANNEL_MAP, (pkt) => { return new AppDeviceAudioOutputChanMapMsg(pkt.MsgCmdId); });
            creatorDictionary.Add(AppCtrlBusMsgParamId.PARAM_ID_APP_DEVICE_AUDIO_OUTPUT_CHANNEL_MAP_SINGLE, (pkt) => { return new AppDeviceAudioOutputChanMsg(pkt.MsgCmdId); });
            creatorDictionary.Add(AppCtrlBusMsgParamId.PARAM_ID_APP_DEVICE_MANUAL_MODE_RX_TX, (pkt) => { return new AppDeviceManualModeRxTxMsg(pkt.MsgCmdId); });
            creatorDictionary.Add(AppCtrlBusMsgParamId.PARAM_ID_APP_DEVICE_CLK_MASTER_FLAG, (pkt) => { return new AppDeviceClkMasterFlagMsg(pkt.MsgCmdId); });
            creatorDictionary.Add(AppCtrlBusMsgParamId.PARAM_ID_APP_DEVICE_MANAGED_MODE_FLAG, (pkt) => { return new AppDeviceManagedModeFlagMsg(pkt.MsgCmdId); });
            creatorDictionary.Add(AppCtrlBusMsgParamId.PARAM_ID_APP_USER_NETWORK_MUTE, (pkt) => { return new AppUserNetworkMuteFlagMsg(pkt.MsgCmdId); });
            creatorDictionary.Add(AppCtrlBusMsgParamId.PARAM_ID_APP_SERIAL_SLOT_DATA_TYPE, (pkt) => { return new AppSerialSlotDataTypeMsg(pkt.MsgCmdId); });
            creatorDictionary.Add(AppCtrlBusMsgParamId.PARAM_ID_APP_SERIAL_SLOT_OWNER_LIST, (pkt) => { return new AppSerialSlotOwnerListMsg(pkt.MsgCmdId); });
            creatorDictionary.Add(AppCtrlBusMsgParamId.PARAM_ID_APP_AUDIO_SLOT_OWNER_LIST, (pkt) => { return new AppAudioSlotOwnerListMsg(pkt.MsgCmdId); });
            creatorDictionary.Add(AppCtrlBusMsgParamId.PARAM_ID_APP_DEVICE_VDC_PORT_STATUS, (pkt) => { return new AppDeviceVDCPortStatusMsg(pkt.MsgCmdId); });
            creatorDictionary.Add(AppCtrlBusMsgParamId.PARAM_ID_APP_DEVICE_VDC_PORT_SETTINGS, (pkt) => { return new AppDeviceVDCPortConfigMsg(pkt.MsgCmdId); });
            creatorDictionary.Add(AppCtrlBusMsgParamId.PARAM_ID_APP_DEVICE_UART_CONFIGURATION_SETTINGS, (pkt) => { return new AppDeviceUartConfigMsg(pkt.MsgCmdId); });
            creatorDictionary.Add(AppCtrlBusMsgParamId.PARAM_ID_APP_MIC_PRE_REMOTE_GROUP_CFG, (pkt) => { return new AppMicPreRemoteCtrlGroupMsg(pkt.MsgCmdId); });
            // This constructor takes two more arguments, which are passed as zero here. Only the
            // command id comes from the packet at creation time.
            creatorDictionary.Add(AppCtrlBusMsgParamId.PARAM_ID_APP_MIC_PRE_AUDIO_CHAN_SETTINGS_CFG, (pkt) => { return new AppMicPreAudioSettingsMsg(pkt.MsgCmdId, 0, 0); });
            creatorDictionary.Add(AppCtrlBusMsgParamId.PARAM_ID_APP_MIC_PRE_AUDIO_CHAN_SETTINGS_SAVE, (pkt) => { return new AppMicPreAudioPresetSaveMsg(pkt.MsgCmdId); });
            creatorDictionary.Add(AppCtrlBusMsgParamId.PARAM_ID_APP_MIC_PRE_AUDIO_CHAN_SETTINGS_RECALL, (pkt) => { return new AppMicPreAudioPresetRecallMsg(pkt.MsgCmdId); });
            // Like the mic-pre audio settings entry, this is constructed with two extra zero
            // arguments before its payload is read.
            creatorDictionary.Add(AppCtrlBusMsgParamId.PARAM_ID_APP_DEVICE_OUTPUT_GAIN_SETTINGS_CFG, (pkt) => { return new AppDeviceOutputGainSettingsMsg(pkt.MsgCmdId, 0, 0); });
            // The parameter id and the class name differ: a DeviceAppConnectedFlag id builds an
            // AppDeviceManagedAppConnectedFlagMsg.
            creatorDictionary.Add(AppCtrlBusMsgParamId.PARAM_ID_APP_DEVICE_MANAGED_APP_CONNECTED_FLAG, (pkt) => { return new AppDeviceManagedAppConnectedFlagMsg(pkt.MsgCmdId); });
            creatorDictionary.Add(AppCtrlBusMsgParamId.PARAM_ID_APP_DEVICE_EDIT_LOCK_FLAG, (pkt) => { return new AppDeviceEditLockFlagMsg(pkt.MsgCmdId); });
            creatorDictionary.Add(AppCtrlBusMsgParamId.PARAM_ID_APP_DEVICE_RCI_MONITOR_OUTPUT_SLOT, (pkt) => { return new AppDeviceRciMonitorOutputSlotMsg(pkt.MsgCmdId); });
            creatorDictionary.Add(AppCtrlBusMsgParamId.PARAM_ID_APP_DEVICE_ANET_PORT_STATUS, (pkt) => { return new AppDeviceAnetPortStatusMsg(pkt.MsgCmdId); });
            creatorDictionary.Add(AppCtrlBusMsgParamId.PARAM_ID_APP_DEVICE_RESTORE_FACTORY_DEFAULTS, (pkt) => { return new AppDeviceRestoreFactoryDefaultsMsg(pkt.MsgCmdId); });
            creatorDictionary.Add(AppCtrlBusMsgParamId.PARAM_ID_APP_DEVICE_Y2_SETTINGS, (pkt) => { return new AppDeviceY2SettingsMsg(pkt.MsgCmdId); });
            creatorDictionary.Add(AppCtrlBusMsgParamId.PARAM_ID_APP_DEVICE_Y2_SWITCH_POSITIONS, (pkt) => { return new AppDeviceY2SwitchPositionsMsg(pkt.MsgCmdId); });
            creatorDictionary.Add(AppCtrlBusMsgParamId.PARAM_ID_APP_CALC_SA_VALUES, (pkt) => { return new AppCalcSAValuesMsg(pkt.MsgCmdId); });
            creatorDictionary.Add(AppCtrlBusMsgParamId.PARAM_ID_APP_SA_VALUE_SELECT, (pkt) => { return new AppSAValueSelectMsg(pkt.MsgCmdId); });
            creatorDictionary.Add(AppCtrlBusMsgParamId.PARAM_ID_APP_DEVICE_BULK_CONFIGURATION, (pkt) => { return new AppDeviceBulkConfigurationMsg(pkt.MsgCmdId); });
            // A firmware revision parameter builds an AppRevisionMsg, whose name does not follow
            // the id's name.
            creatorDictionary.Add(AppCtrlBusMsgParamId.PARAM_ID_APP_REVISION, (pkt) => { return new AppRevisionMsg(pkt.MsgCmdId); });
            creatorDictionary.Add(AppCtrlBusMsgParamId.PARAM_ID_APP_DEVICE_TYPE, (pkt) => { return new AppDeviceTypeMsg(pkt.MsgCmdId); });
            creatorDictionary.Add(AppCtrlBusMsgParamId.PARAM_ID_APP_DEVICE_REMOTE_AUDIO_METER_CONFIG, (pkt) => { return new AppDeviceRemoteAudioMeterConfigMsg(pkt.MsgCmdId); });
            creatorDictionary.Add(AppCtrlBusMsgParamId.PARAM_ID_APP_DEVICE_SIGNAL_LEVEL_CONFIG, (pkt) => { return new AppDeviceSignalLevelConfigMsg(pkt.MsgCmdId); });
            creatorDictionary.Add(AppCtrlBusMsgParamId.PARAM_ID_APP_DEVICE_SIGNAL_LEVEL_DATA, (pkt) => { return new AppDeviceSignalLevelDataMsg(pkt.MsgCmdId); });
            creatorDictionary.Add(AppCtrlBusMsgParamId.PARAM_ID_APP_ALLFRAME_MODULE_TYPE_SETTINGS, (pkt) => { return new AppAllFrameModuleTypeSettingsMsg(pkt.MsgCmdId); });
            creatorDictionary.Add(AppCtrlBusMsgParamId.PARAM_ID_APP_ALLFRAME_STATUS, (pkt) => { return new AppAllFrameStatusMsg(pkt.MsgCmdId); });
            // The fan and thermal measurement ids build the shortened AppAllFrameFanMeasMsg and
            // AppAllFrameThermalMeasMsg classes.
            creatorDictionary.Add(AppCtrlBusMsgParamId.PARAM_ID_APP_ALLFRAME_FAN_MEAS, (pkt) => { return new AppAllFrameFanMeasMsg(pkt.MsgCmdId); });
            creatorDictionary.Add(AppCtrlBusMsgParamId.PARAM_ID_APP_ALLFRAME_THERMAL_MEAS, (pkt) => { return new AppAllFrameThermalMeasMsg(pkt.MsgCmdId); });
            creatorDictionary.Add(AppCtrlBusMsgParamId.PARAM_ID_APP_DEVICE_SR_CONV_SETTINGS, (pkt) => { return new AppDeviceSRConvSettingsMsg(pkt.MsgCmdId); });
            creatorDictionary.Add(AppCtrlBusMsgParamId.PARAM_ID_APP_DEVICE_AES_CLOCK_SLIP_ERROR_STATUS, (pkt) => { return new AppDeviceAesClockSlipErrorStatusMsg(pkt.MsgCmdId); });
            creatorDictionary.Add(AppCtrlBusMsgParamId.PARAM_ID_APP_ALLFRAME_MODULE_ROUTING, (pkt) => { return new AppAllFrameModuleRoutingMsg(pkt.MsgCmdId); });
            // This ClkMasterFlag id is a separate key from DeviceClkMasterFlag, registered
            // earlier, and it builds a different class. Any parameter id not listed in this method
            // returns null from CreateAppCtrlBusMsg.
            creatorDictionary.Add(AppCtrlBusMsgParamId.PARAM_ID_APP_CLK_MASTER_FLAG, (pkt) => { return new AppClkMasterFlagMsg(pkt.MsgCmdId); });
        }

        #endregion
    }
}
