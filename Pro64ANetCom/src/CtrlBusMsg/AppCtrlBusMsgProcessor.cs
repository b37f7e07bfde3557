/*
 * Declares the public callback contract for application control bus messages, with one void method
 * per message class, seventy in all. An implementer receives each message through its own typed
 * method and can report back only by side effects. The interface is public and has no method
 * bodies, so adding a method forces every implementing class to add it too. Single-item messages
 * and their list forms are distinct classes with distinct methods, and both must be implemented.
 */
namespace Pro64ANetCom.CtrlBusMsg
{
    public interface AppCtrlBusMsgProcessor
    {
        void ProcessAppDeviceAutoModeFlagMsg(AppDeviceAutoModeFlagMsg msg);
        void ProcessAppManagedAppConnectMsg(AppManagedAppConnectMsg msg);
        void ProcessAppDeviceTypeListMsg(AppDeviceTypeListMsg msg);
        /// <summary>
        /// This method and ProcessParentDeviceEnumIdListMsg drop the App prefix that their message
        /// types carry, so a search for Process plus the type name misses them.
        /// </summary>
        void ProcessParentDevicePortListMsg (AppParentDevicePortListMsg msg);
        void ProcessParentDeviceEnumIdListMsg(AppParentDeviceEnumIdListMsg msg);
        void ProcessAppNonFunctionalDeviceListMsg(AppNonFunctionalDeviceListMsg msg);

        void ProcessAppDeviceUniqueIdMsg(AppDeviceUniqueIdMsg msg);
        void ProcessAppDeviceLabelsMsg(AppDeviceLabelsMsg msg);
        
        void ProcessAppDeviceCapabilitiesMsg(AppDeviceCapabilitiesMsg msg);
        /// <summary>
        /// ProcessDeviceDataChangedFlagsMsg and ProcessNetworkDataChangedFlagsMsg likewise omit App
        /// from the method name while their parameter types keep it.
        /// </summary>
        void ProcessDeviceDataChangedFlagsMsg(AppDeviceDataChangedFlagsMsg msg);
        void ProcessNetworkDataChangedFlagsMsg(AppNetworkDataChangedFlagsMsg msg);

        void ProcessAppClkMasterIdMsg(AppClkMasterIdMsg msg);
        void ProcessAppDeviceClkSourceMsg(AppDeviceClkSourceMsg msg);
        void ProcessAppDeviceSampleRateMsg(AppDeviceSampleRateMsg msg);
        void ProcessAppDeviceBaseAudioSlotMsg(AppDeviceBaseAudioSlotMsg msg);
        void ProcessAppDeviceBeaconFlagMsg(AppDeviceBeaconFlagMsg msg);
        void ProcessAppDeviceAppIdMsg(AppDeviceAppIdMsg msg);

        void ProcessAppDeviceActiveAudioInputChansMsg(AppDeviceActiveAudioInputChansMsg msg);
        void ProcessAppDeviceAudioInputMutesMsg(AppDeviceAudioInputMutesMsg msg);
        void ProcessAppDeviceAudioInputSlotMapMsg(AppDeviceAudioInputSlotMapMsg msg);
        void ProcessAppDeviceActiveAudioOutputChansMsg(AppDeviceActiveAudioOutputChansMsg msg);
        void ProcessAppDeviceAudioOutputChanMapMsg(AppDeviceAudioOutputChanMapMsg msg);

        void ProcessAppDeviceManualModeRxTxMsg(AppDeviceManualModeRxTxMsg msg);

        void ProcessAppUserNetworkMuteFlagMsg(AppUserNetworkMuteFlagMsg msg);

        void ProcessAppDeviceManagedModeFlagMsg(AppDeviceManagedModeFlagMsg msg);
        /// <summary>
        /// This method and ProcessAppClkMasterFlagMsg, near the end, are separate methods taking
        /// separate message classes despite their similar names.
        /// </summary>
        void ProcessAppDeviceClkMasterFlagMsg(AppDeviceClkMasterFlagMsg msg);


        /// <summary>
        /// These are the singular-named counterparts of the plural channel methods above, and each
        /// takes its own message class.
        /// </summary>
        void ProcessAppDeviceActiveAudioInputChanMsg(AppDeviceActiveAudioInputChanMsg msg);
        void ProcessAppDeviceActiveAudioOutputChanMsg(AppDeviceActiveAudioOutputChanMsg msg);

        void ProcessAppDeviceAudioOutputStereoLinkFlagsMsg(AppDeviceAudioOutputStereoLinkFlagsMsg msg);
        void ProcessAppDeviceAudioInputMuteMsg(AppDeviceAudioInputMuteMsg msg);
        void ProcessAppDeviceAudioInputSlotMsg(AppDeviceAudioInputSlotMsg msg);
        void ProcessAppDeviceAudioOutputChanMsg(AppDeviceAudioOutputChanMsg msg);
        /// <summary>
        /// On the input side the stereo link method has both a Flag form and a Flags form, each
        /// taking a distinct class, while the output side has only a Flags form.
        /// </summary>
        void ProcessAppDeviceAudioInputStereoLinkFlagMsg(AppDeviceAudioInputStereoLinkFlagMsg msg);
        void ProcessAppDeviceAudioInputStereoLinkFlagsMsg (AppDeviceAudioInputStereoLinkFlagsMsg msg);

        void ProcessAppSerialSlotDataTypeMsg(AppSerialSlotDataTypeMsg msg);
        void ProcessAppSerialSlotOwnerListMsg(AppSerialSlotOwnerListMsg msg);
        void ProcessAppAudioSlotOwnerListMsg(AppAudioSlotOwnerListMsg msg);

        void ProcessAppDeviceVDCPortStatusMsg(AppDeviceVDCPortStatusMsg msg);
        void ProcessAppDeviceVDCPortConfigMsg(AppDeviceVDCPortConfigMsg msg);

        void ProcessAppDeviceUartConfigMsg(AppDeviceUartConfigMsg msg);

        void ProcessAppMicPreRemoteCtrlGroupMsg(AppMicPreRemoteCtrlGroupMsg msg);
        void ProcessAppMicPreAudioSettingsMsg(AppMicPreAudioSettingsMsg msg);
        void ProcessAppMicPreAudioPresetSaveMsg(AppMicPreAudioPresetSaveMsg msg);
        void ProcessAppMicPreAudioPresetRecallMsg(AppMicPreAudioPresetRecallMsg msg);
        void ProcessAppAnetMergerPortConfigMsg(AppAnetMergerPortConfigMsg msg);

        void ProcessAppDeviceEditLockFlagMsg(AppDeviceEditLockFlagMsg msg);

        void ProcessAppDeviceRciMonitorOutputSlotMsg(AppDeviceRciMonitorOutputSlotMsg msg);

        void ProcessAppRevisionMsg(AppRevisionMsg msg);
        void ProcessAppDeviceAnetPortStatusMsg(AppDeviceAnetPortStatusMsg msg);
        void ProcessAppDeviceTypeMsg(AppDeviceTypeMsg msg);

        void ProcessAppDeviceRestoreFactoryDefaultsMsg(AppDeviceRestoreFactoryDefaultsMsg msg);
        void ProcessAppDeviceBulkConfigurationMsg(AppDeviceBulkConfigurationMsg msg);

        void ProcessAppDeviceY2SettingsMsg(AppDeviceY2SettingsMsg msg);
        void ProcessAppCalcSAValuesMsg(AppCalcSAValuesMsg msg);
        void ProcessAppSAValueSelectMsg(AppSAValueSelectMsg msg);
        void ProcessAppDeviceManagedAppConnectedFlagMsg(AppDeviceManagedAppConnectedFlagMsg msg);
        void ProcessAppDeviceY2SwitchPositionsMsg(AppDeviceY2SwitchPositionsMsg msg);

        void ProcessAppCommunicationErrDeviceListMsg(AppCommunicationErrDeviceListMsg msg);

        void ProcessAppDeviceRemoteAudioMeterConfigMsg(AppDeviceRemoteAudioMeterConfigMsg msg);

        void ProcessAppDeviceSignalLevelConfigMsg(AppDeviceSignalLevelConfigMsg msg);

        void ProcessAppDeviceSignalLevelDataMsg(AppDeviceSignalLevelDataMsg msg);

        void ProcessAppAllFrameModuleTypeSettingsMsg(AppAllFrameModuleTypeSettingsMsg msg);

        /// <summary>
        /// The order of members inside an interface carries no meaning, so grouping here implies
        /// nothing about call order.
        /// </summary>
        void ProcessAppDeviceOutputGainSettingsMsg(AppDeviceOutputGainSettingsMsg msg); 
        void ProcessAppAllFrameStatusMsg(AppAllFrameStatusMsg msg);

        void ProcessAppAllFrameThermalMeasMsg(AppAllFrameThermalMeasMsg msg);

        void ProcessAppAllFrameFanMeasMsg(AppAllFrameFanMeasMsg msg);

        void ProcessAppAllFrameModuleRoutingMsg(AppAllFrameModuleRoutingMsg msg);

        /// <summary>
        /// This is the only method whose parameter is not named msg. Implementers may rename it,
        /// but callers using named arguments through the interface must use this name.
        /// </summary>
        void ProcessAppClkMasterFlagMsg(AppClkMasterFlagMsg appClkMasterFlagMsg);

        void ProcessAppDeviceSRConvSettingsMsg(AppDeviceSRConvSettingsMsg msg);

        void ProcessAppDeviceAesClockSlipErrorStatusMsg(AppDeviceAesClockSlipErrorStatusMsg msg);
    }
}
