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
            creatorDictionary.Add(AppCtrlBusMsgParamId.CbParam_DeviceAutoModeFlag, (pkt) => { return new AppDeviceAutoModeFlagMsg(pkt.MsgCmdId); });
            creatorDictionary.Add(AppCtrlBusMsgParamId.CbParam_DeviceTypeList, (pkt) => { return new AppDeviceTypeListMsg(pkt.MsgCmdId); });
            creatorDictionary.Add(AppCtrlBusMsgParamId.CbParam_DeviceUniqueId, (pkt) => { return new AppDeviceUniqueIdMsg(pkt.MsgCmdId); });
            creatorDictionary.Add(AppCtrlBusMsgParamId.CbParam_DeviceLabels, (pkt) => { return new AppDeviceLabelsMsg(pkt.MsgCmdId); });
            creatorDictionary.Add(AppCtrlBusMsgParamId.CbParam_DeviceCapabilities, (pkt) => { return new AppDeviceCapabilitiesMsg(pkt.MsgCmdId); });
            creatorDictionary.Add(AppCtrlBusMsgParamId.CbParam_ParentDeviceEnumIdList, (pkt) => { return new AppParentDeviceEnumIdListMsg(pkt.MsgCmdId); });
            creatorDictionary.Add(AppCtrlBusMsgParamId.CbParam_ParentDevicePortList, (pkt) => { return new AppParentDevicePortListMsg(pkt.MsgCmdId); });
            creatorDictionary.Add(AppCtrlBusMsgParamId.CbParam_CommunicationErrDeviceList, (pkt) => { return new AppCommunicationErrDeviceListMsg(pkt.MsgCmdId); });
            creatorDictionary.Add(AppCtrlBusMsgParamId.CbParam_NonFunctionalDeviceList, (pkt) => { return new AppNonFunctionalDeviceListMsg(pkt.MsgCmdId); });
            creatorDictionary.Add(AppCtrlBusMsgParamId.CbParam_AnetMergerPortConfig, (pkt) => { return new AppAnetMergerPortConfigMsg(pkt.MsgCmdId); });
            creatorDictionary.Add(AppCtrlBusMsgParamId.CbParam_DeviceDataChangedFlags, (pkt) => { return new AppDeviceDataChangedFlagsMsg(pkt.MsgCmdId); });
            creatorDictionary.Add(AppCtrlBusMsgParamId.CbParam_NetworkDataChangedFlags, (pkt) => { return new AppNetworkDataChangedFlagsMsg(pkt.MsgCmdId); });
            creatorDictionary.Add(AppCtrlBusMsgParamId.CbParam_ClkMasterId, (pkt) => { return new AppClkMasterIdMsg(pkt.MsgCmdId); });
            creatorDictionary.Add(AppCtrlBusMsgParamId.CbParam_DeviceClkSource, (pkt) => { return new AppDeviceClkSourceMsg(pkt.MsgCmdId); });
            // This id and the DeviceSampleRate id on the next line both build the same
            // AppDeviceSampleRateMsg type. The two keys are distinct, so Add accepts both.
            creatorDictionary.Add(AppCtrlBusMsgParamId.CbParam_SampleRate, (pkt) => { return new AppDeviceSampleRateMsg(pkt.MsgCmdId); });
            creatorDictionary.Add(AppCtrlBusMsgParamId.CbParam_DeviceSampleRate, (pkt) => { return new AppDeviceSampleRateMsg(pkt.MsgCmdId); });
            creatorDictionary.Add(AppCtrlBusMsgParamId.CbParam_BaseAudioSlot, (pkt) => { return new AppDeviceBaseAudioSlotMsg(pkt.MsgCmdId); });
            creatorDictionary.Add(AppCtrlBusMsgParamId.CbParam_DeviceBeaconFlag, (pkt) => { return new AppDeviceBeaconFlagMsg(pkt.MsgCmdId); });
            creatorDictionary.Add(AppCtrlBusMsgParamId.CbParam_DeviceAppId, (pkt) => { return new AppDeviceAppIdMsg(pkt.MsgCmdId); });
            creatorDictionary.Add(AppCtrlBusMsgParamId.CbParam_ActiveAudioInputChans, (pkt) => { return new AppDeviceActiveAudioInputChansMsg(pkt.MsgCmdId); });
            creatorDictionary.Add(AppCtrlBusMsgParamId.CbParam_ActiveAudioInputChan, (pkt) => { return new AppDeviceActiveAudioInputChanMsg(pkt.MsgCmdId); });
            creatorDictionary.Add(AppCtrlBusMsgParamId.CbParam_AudioInputMutes, (pkt) => { return new AppDeviceAudioInputMutesMsg(pkt.MsgCmdId); });
            creatorDictionary.Add(AppCtrlBusMsgParamId.CbParam_AudioInputMute, (pkt) => { return new AppDeviceAudioInputMuteMsg(pkt.MsgCmdId); });
            creatorDictionary.Add(AppCtrlBusMsgParamId.CbParam_AudioInputSlotMap, (pkt) => { return new AppDeviceAudioInputSlotMapMsg(pkt.MsgCmdId); });
            creatorDictionary.Add(AppCtrlBusMsgParamId.CbParam_AudioInputSlot, (pkt) => { return new AppDeviceAudioInputSlotMsg(pkt.MsgCmdId); });
            creatorDictionary.Add(AppCtrlBusMsgParamId.CbParam_AudioInputStereoLinkFlag, (pkt) => { return new AppDeviceAudioInputStereoLinkFlagMsg(pkt.MsgCmdId); });
            creatorDictionary.Add(AppCtrlBusMsgParamId.CbParam_AudioInputStereoLinkFlags, (pkt) => { return new AppDeviceAudioInputStereoLinkFlagsMsg(pkt.MsgCmdId); });
            creatorDictionary.Add(AppCtrlBusMsgParamId.CbParam_ActiveAudioOutputChans, (pkt) => { return new AppDeviceActiveAudioOutputChansMsg(pkt.MsgCmdId); });
            creatorDictionary.Add(AppCtrlBusMsgParamId.CbParam_ActiveAudioOutputChan, (pkt) => { return new AppDeviceActiveAudioOutputChanMsg(pkt.MsgCmdId); });
            creatorDictionary.Add(AppCtrlBusMsgParamId.CbParam_AudioOutputStereoLinkFlags, (pkt) => { return new AppDeviceAudioOutputStereoLinkFlagsMsg(pkt.MsgCmdId); });
            creatorDictionary.Add(AppCtrlBusMsgParamId.CbParam_AudioOutputChanMap, (pkt) => { return new AppDeviceAudioOutputChanMapMsg(pkt.MsgCmdId); });
            creatorDictionary.Add(AppCtrlBusMsgParamId.CbParam_AudioOutputChan, (pkt) => { return new AppDeviceAudioOutputChanMsg(pkt.MsgCmdId); });
            creatorDictionary.Add(AppCtrlBusMsgParamId.CbParam_DeviceManualModeRxTx, (pkt) => { return new AppDeviceManualModeRxTxMsg(pkt.MsgCmdId); });
            creatorDictionary.Add(AppCtrlBusMsgParamId.CbParam_DeviceClkMasterFlag, (pkt) => { return new AppDeviceClkMasterFlagMsg(pkt.MsgCmdId); });
            creatorDictionary.Add(AppCtrlBusMsgParamId.CbParam_DeviceManagedModeFlag, (pkt) => { return new AppDeviceManagedModeFlagMsg(pkt.MsgCmdId); });
            creatorDictionary.Add(AppCtrlBusMsgParamId.CbParam_UserNetworkMuteFlag, (pkt) => { return new AppUserNetworkMuteFlagMsg(pkt.MsgCmdId); });
            creatorDictionary.Add(AppCtrlBusMsgParamId.CbParam_SerialSlotDataType, (pkt) => { return new AppSerialSlotDataTypeMsg(pkt.MsgCmdId); });
            creatorDictionary.Add(AppCtrlBusMsgParamId.CbParam_SerialSlotOwnerList, (pkt) => { return new AppSerialSlotOwnerListMsg(pkt.MsgCmdId); });
            creatorDictionary.Add(AppCtrlBusMsgParamId.CbParam_AudioSlotOwnerList, (pkt) => { return new AppAudioSlotOwnerListMsg(pkt.MsgCmdId); });
            creatorDictionary.Add(AppCtrlBusMsgParamId.CbParam_DeviceVDCPortStatus, (pkt) => { return new AppDeviceVDCPortStatusMsg(pkt.MsgCmdId); });
            creatorDictionary.Add(AppCtrlBusMsgParamId.CbParam_DeviceVDCPortConfig, (pkt) => { return new AppDeviceVDCPortConfigMsg(pkt.MsgCmdId); });
            creatorDictionary.Add(AppCtrlBusMsgParamId.CbParam_DeviceUartConfig, (pkt) => { return new AppDeviceUartConfigMsg(pkt.MsgCmdId); });
            creatorDictionary.Add(AppCtrlBusMsgParamId.CbParam_MicPreRemoteCtrlGroup, (pkt) => { return new AppMicPreRemoteCtrlGroupMsg(pkt.MsgCmdId); });
            // This constructor takes two more arguments, which are passed as zero here. Only the
            // command id comes from the packet at creation time.
            creatorDictionary.Add(AppCtrlBusMsgParamId.CbParam_MicPreAudioSettings, (pkt) => { return new AppMicPreAudioSettingsMsg(pkt.MsgCmdId, 0, 0); });
            creatorDictionary.Add(AppCtrlBusMsgParamId.CbParam_MicPreAudioPresetSave, (pkt) => { return new AppMicPreAudioPresetSaveMsg(pkt.MsgCmdId); });
            creatorDictionary.Add(AppCtrlBusMsgParamId.CbParam_MicPreAudioPresetRecall, (pkt) => { return new AppMicPreAudioPresetRecallMsg(pkt.MsgCmdId); });
            // Like the mic-pre audio settings entry, this is constructed with two extra zero
            // arguments before its payload is read.
            creatorDictionary.Add(AppCtrlBusMsgParamId.CbParam_DeviceOutputGainSettings, (pkt) => { return new AppDeviceOutputGainSettingsMsg(pkt.MsgCmdId, 0, 0); });
            // The parameter id and the class name differ: a DeviceAppConnectedFlag id builds an
            // AppDeviceManagedAppConnectedFlagMsg.
            creatorDictionary.Add(AppCtrlBusMsgParamId.CbParam_DeviceAppConnectedFlag, (pkt) => { return new AppDeviceManagedAppConnectedFlagMsg(pkt.MsgCmdId); });
            creatorDictionary.Add(AppCtrlBusMsgParamId.CbParam_DeviceEditLockFlag, (pkt) => { return new AppDeviceEditLockFlagMsg(pkt.MsgCmdId); });
            creatorDictionary.Add(AppCtrlBusMsgParamId.CbParam_DeviceRciMonitorOutputSlot, (pkt) => { return new AppDeviceRciMonitorOutputSlotMsg(pkt.MsgCmdId); });
            creatorDictionary.Add(AppCtrlBusMsgParamId.CbParam_DeviceAnetPortStatus, (pkt) => { return new AppDeviceAnetPortStatusMsg(pkt.MsgCmdId); });
            creatorDictionary.Add(AppCtrlBusMsgParamId.CbParam_DeviceRestoreFactoryDefaults, (pkt) => { return new AppDeviceRestoreFactoryDefaultsMsg(pkt.MsgCmdId); });
            creatorDictionary.Add(AppCtrlBusMsgParamId.CbParam_DeviceY2Settings, (pkt) => { return new AppDeviceY2SettingsMsg(pkt.MsgCmdId); });
            creatorDictionary.Add(AppCtrlBusMsgParamId.CbParam_DeviceY2SwitchPositions, (pkt) => { return new AppDeviceY2SwitchPositionsMsg(pkt.MsgCmdId); });
            creatorDictionary.Add(AppCtrlBusMsgParamId.CbParam_CalcSAValues, (pkt) => { return new AppCalcSAValuesMsg(pkt.MsgCmdId); });
            creatorDictionary.Add(AppCtrlBusMsgParamId.CbParam_SAValueSelect, (pkt) => { return new AppSAValueSelectMsg(pkt.MsgCmdId); });
            creatorDictionary.Add(AppCtrlBusMsgParamId.CbParam_DeviceBulkConfiguration, (pkt) => { return new AppDeviceBulkConfigurationMsg(pkt.MsgCmdId); });
            // A firmware revision parameter builds an AppRevisionMsg, whose name does not follow
            // the id's name.
            creatorDictionary.Add(AppCtrlBusMsgParamId.CbParam_DeviceFirmwareRevision, (pkt) => { return new AppRevisionMsg(pkt.MsgCmdId); });
            creatorDictionary.Add(AppCtrlBusMsgParamId.CbParam_DeviceType, (pkt) => { return new AppDeviceTypeMsg(pkt.MsgCmdId); });
            creatorDictionary.Add(AppCtrlBusMsgParamId.CbParam_DeviceRemoteAudioMeterConfig, (pkt) => { return new AppDeviceRemoteAudioMeterConfigMsg(pkt.MsgCmdId); });
            creatorDictionary.Add(AppCtrlBusMsgParamId.CbParam_DeviceSignalLevelConfig, (pkt) => { return new AppDeviceSignalLevelConfigMsg(pkt.MsgCmdId); });
            creatorDictionary.Add(AppCtrlBusMsgParamId.CbParam_DeviceSignalLevelData, (pkt) => { return new AppDeviceSignalLevelDataMsg(pkt.MsgCmdId); });
            creatorDictionary.Add(AppCtrlBusMsgParamId.CbParam_AllFrameModuleTypeSettings, (pkt) => { return new AppAllFrameModuleTypeSettingsMsg(pkt.MsgCmdId); });
            creatorDictionary.Add(AppCtrlBusMsgParamId.CbParam_AllFrameStatus, (pkt) => { return new AppAllFrameStatusMsg(pkt.MsgCmdId); });
            // The fan and thermal measurement ids build the shortened AppAllFrameFanMeasMsg and
            // AppAllFrameThermalMeasMsg classes.
            creatorDictionary.Add(AppCtrlBusMsgParamId.CbParam_AllFrameFanMeasurements, (pkt) => { return new AppAllFrameFanMeasMsg(pkt.MsgCmdId); });
            creatorDictionary.Add(AppCtrlBusMsgParamId.CbParam_AllFrameThermalMeasurements, (pkt) => { return new AppAllFrameThermalMeasMsg(pkt.MsgCmdId); });
            creatorDictionary.Add(AppCtrlBusMsgParamId.CbParam_DeviceSRConvSettings, (pkt) => { return new AppDeviceSRConvSettingsMsg(pkt.MsgCmdId); });
            creatorDictionary.Add(AppCtrlBusMsgParamId.CbParam_DeviceAesClockSlipErrorStatus, (pkt) => { return new AppDeviceAesClockSlipErrorStatusMsg(pkt.MsgCmdId); });
            creatorDictionary.Add(AppCtrlBusMsgParamId.CbParam_AllFrameModuleRouting, (pkt) => { return new AppAllFrameModuleRoutingMsg(pkt.MsgCmdId); });
            // This ClkMasterFlag id is a separate key from DeviceClkMasterFlag, registered
            // earlier, and it builds a different class. Any parameter id not listed in this method
            // returns null from CreateAppCtrlBusMsg.
            creatorDictionary.Add(AppCtrlBusMsgParamId.CbParam_ClkMasterFlag, (pkt) => { return new AppClkMasterFlagMsg(pkt.MsgCmdId); });
        }

        #endregion
    }
}
