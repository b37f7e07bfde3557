using System;
using System.Collections.Generic;
using Pro64ANetCom.CtrlBusMsg;
using Pro64ANetUtil;

namespace Pro64AnetNim
{
    /// <summary>This class implements the application control bus message processor that receives 
    /// control messages sent from devices.  The abstract base class 
    /// Pro64ANetCom.CtrlBusMsg.AppCtrlBusMsgProcessor defines an abstract functions for each specific 
    /// type of message.  This class extends that class and provides concrete implementations of 
    /// those functions.
    /// </summary>
    public class AppCtrlBusMsgRxProcessor : AppCtrlBusMsgProcessor, SysInit
    {
        #region DataStore Variables
        private RootDataStore ds;       // local variable reference to RootDataStore
        #endregion

        #region SysInit interface
        public void Initialize(Pro64AnetNimApi apiObj)
        {
            this.ds = apiObj.DS;
        }
        #endregion

        /// <summary>This function passes the message to the abstract base class to be processed
        /// by the derived class function for the message type of the received message.  This
        /// function is called from the CtrlBusMsgRxTx class when it receives a message from
        /// either the Device Bus or the Control Bus.
        /// </summary>
        /// <param name="msg">Control bus message.</param>
        internal void ReceiveAppCtrlBusMsg(AppCtrlBusMsg msg)
        {
            msg.Process(this);
        }

        #region Process Received Control Bus Messages
        /// <summary>This function processes the AppDeviceAutoModeFlagMsg (Auto/Manual mode flag.)</summary>
        /// <param name="msg">AppDeviceAutoModeFlagMsg object that was received.</param>
        public void ProcessAppDeviceAutoModeFlagMsg(AppDeviceAutoModeFlagMsg msg)            // 0x0100
        {
            if (msg.CmdId == CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REP)
            {
                ds.Network.AutoModeFlag.CurrentValue = msg.AutoModeFlag;
            }
        }

        /// <summary>This function processes the AppSAValueSelectMsg (SA values stored.)</summary>
        /// <param name="msg">AppSAValueSelectMsg object that was received.</param>
        public void ProcessAppSAValueSelectMsg(AppSAValueSelectMsg msg)        // 0x0102
        {
            if (msg.CmdId == CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REP)
            {
                ds.Network.SAStoredValueFlag.CurrentValue = msg.StoredValueFlag;
            }
        }
        /// <summary>This function processes the AppManagedAppConnectMsg (Managed app connected.)</summary>
        /// <param name="msg">AppManagedAppConnectMsg object that was received.</param>
        public void ProcessAppManagedAppConnectMsg(AppManagedAppConnectMsg msg)            // 0x0103
        {
            // no processing required
        }

        /// <summary>This function processes the AppDeviceTypeListMsg (Device type list.)</summary>
        /// <param name="msg">AppDeviceTypeListMsg object that was received.</param>
        public void ProcessAppDeviceTypeListMsg(AppDeviceTypeListMsg msg)                    // 0x0800
        {
            // no processing required
        }

        /// <summary>This function processes the AppParentDeviceEnumIdListMsg (Parent device enumeration ID list.)</summary>
        /// <param name="msg">AppParentDeviceEnumIdListMsg object that was received.</param>
        public void ProcessParentDeviceEnumIdListMsg(AppParentDeviceEnumIdListMsg msg)    // 0x0801
        {
            // no processing required
        }

        /// <summary>This function processes the AppParentDevicePortListMsg (Parent device port ID list.)</summary>
        /// <param name="msg">AppParentDevicePortListMsg object that was received.</param>
        public void ProcessParentDevicePortListMsg(AppParentDevicePortListMsg msg)        // 0x0802
        {
            // no processing required
        }

        /// <summary>This function processes the AppCommunicationErrDeviceListMsg (Device list with communication error.)</summary>
        /// <param name="msg">AppCommunicationErrDeviceListMsg object that was received.</param>
        public void ProcessAppCommunicationErrDeviceListMsg(AppCommunicationErrDeviceListMsg msg)    // 0x0803
        {
            // no processing required
        }

        /// <summary>This function processes the AppNonFunctionalDeviceListMsg (Non-functional device list.)</summary>
        /// <param name="msg">AppNonFunctionalDeviceListMsg object that was received.</param>
        public void ProcessAppNonFunctionalDeviceListMsg(AppNonFunctionalDeviceListMsg msg)    // 0x0804
        {
            // no processing required
        }

        /// <summary>This function processes the AppDeviceLabelsMsg (Device labels.)</summary>
        /// <param name="msg">AppDeviceLabelsMsg object that was received.</param>
        public void ProcessAppDeviceLabelsMsg(AppDeviceLabelsMsg msg)    // 0x0900
        {
            DeviceData device = ds.DeviceList.FindDeviceByEnumId(msg.SrcDestId);
            if ((device != null) && (msg.CmdId == CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REP))
            {
                string labelText = ByteArrayUtil.ByteArrayToUnicode(msg.LabelText);
                if (msg.LabelId == DeviceLabelId.LABEL_ID_USER)
                {
                    device.Standard.UserLabel.CurrentValue = labelText;
                }
                else if (msg.LabelId == DeviceLabelId.LABEL_ID_DEVICE_LOCATION)
                {
                    device.Standard.LocationLabel.CurrentValue = labelText;
                }
                else if ((DeviceLabelId.LABEL_ID_AUDIO_INPUT_CHANNEL_01 <= msg.LabelId) && (msg.LabelId <= DeviceLabelId.LABEL_ID_AUDIO_INPUT_CHANNEL_64))
                {
                    byte channelNum = (byte)(msg.LabelId - DeviceLabelId.LABEL_ID_AUDIO_INPUT_CHANNEL_01);
                    if (channelNum < device.AudioInput.ChannelCt.CurrentValue)
                    {
                        ((AudioInputChanData)device.AudioInput.Channels[channelNum]).Label.SetCurrentValue(labelText);
                    }
                }
                else if (msg.LabelId == DeviceLabelId.LABEL_ID_GPI_INPUT_PORT)
                {
                    if (device.Vdc.PortList.Count > 2)
                    {
                        ((VDCPortData)device.Vdc.PortList[2]).Label.CurrentValue = labelText;
                    }
                }
                else if (msg.LabelId == DeviceLabelId.LABEL_ID_UART0_INPUT_PORT)
                {
                    if (device.Vdc.PortList.Count > 0)
                    {
                        ((VDCPortData)device.Vdc.PortList[0]).Label.CurrentValue = labelText;
                    }
                }
                else if (msg.LabelId == DeviceLabelId.LABEL_ID_UART1_INPUT_PORT)
                {
                    if (device.Vdc.PortList.Count > 1)
                    {
                        ((VDCPortData)device.Vdc.PortList[1]).Label.CurrentValue = labelText;
                    }
                }
                else if ((DeviceLabelId.LABEL_ID_ANET_PORT_00 <= msg.LabelId) && (msg.LabelId <= DeviceLabelId.LABEL_ID_ANET_PORT_09))
                {
                    if (device.Standard.AnetPortCt.CurrentValue > ((byte)msg.LabelId - (byte)DeviceLabelId.LABEL_ID_ANET_PORT_00))
                    {
                        ((MergerPortData)device.Merger.PortList[(byte)msg.LabelId - (byte)DeviceLabelId.LABEL_ID_ANET_PORT_00]).Label.CurrentValue = labelText;
                    }
                }
                else if ((DeviceLabelId.LABEL_ID_ASI_G1_PORT_00 <= msg.LabelId) && (msg.LabelId <= DeviceLabelId.LABEL_ID_ASI_G1_PORT_03))
                {
                    if (device.Asi.PortList.Count > ((byte)msg.LabelId - (byte)DeviceLabelId.LABEL_ID_ASI_G1_PORT_00))
                    {
                        ((AsiPortData)device.Asi.PortList[(byte)msg.LabelId - (byte)DeviceLabelId.LABEL_ID_ASI_G1_PORT_00]).Label.CurrentValue = labelText;
                    }
                }
            }
        }

        /// <summary>This function processes the AppDeviceCapabilitiesMsg (Device capabilities.)</summary>
        /// <param name="msg">AppDeviceCapabilitiesMsg object that was received.</param>
        public void ProcessAppDeviceCapabilitiesMsg(AppDeviceCapabilitiesMsg msg)      // 0x0902
        {
            DeviceData device = ds.DeviceList.FindDeviceByEnumId(msg.SrcDestId);
            if ((device != null) && (msg.CmdId == CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REP))
            {
                CustomBitArray dataChangedFlags = new CustomBitArray((byte)DeviceDataChangedFlagId.MAX_DEVICE_DATA_FLAG);
                if (device.AudioInput.ChannelCt.CurrentValue != msg.InputChannelCt)
                {
                    device.AudioInput.ChannelCt.CurrentValue = msg.InputChannelCt;
                    dataChangedFlags[(int)DeviceDataChangedFlagId.DEVICE_DATA_FLAG_BASE_AUDIO_SLOT] = true;
                    dataChangedFlags[(int)DeviceDataChangedFlagId.DEVICE_DATA_FLAG_ACTIVE_AUDIO_INPUT_CHANNELS] = true;
                    dataChangedFlags[(int)DeviceDataChangedFlagId.DEVICE_DATA_FLAG_AUDIO_INPUT_CHANNEL_MUTES] = true;
                    dataChangedFlags[(int)DeviceDataChangedFlagId.DEVICE_DATA_FLAG_MANUAL_MODE_MERGER_PORT_CFG] = true;
                    dataChangedFlags[(int)DeviceDataChangedFlagId.DEVICE_DATA_FLAG_MANUAL_MODE_RX_TX] = true;
                    dataChangedFlags[(int)DeviceDataChangedFlagId.DEVICE_DATA_FLAG_RCI_MONITOR_OUTPUT_SLOT] = true;
                    if (device.Standard.MicCtrlCapableFlag.CurrentValue)
                    {
                        dataChangedFlags[(int)DeviceDataChangedFlagId.DEVICE_DATA_FLAG_MIC_PRE_AUDIO_SETTINGS] = true;
                    }
                }
                if (device.AudioOutput.ChannelCt.CurrentValue != msg.OutputChannelCt)
                {
                    device.AudioOutput.ChannelCt.CurrentValue = msg.OutputChannelCt;
                    dataChangedFlags[(int)DeviceDataChangedFlagId.DEVICE_DATA_FLAG_BASE_AUDIO_SLOT] = true;
                    dataChangedFlags[(int)DeviceDataChangedFlagId.DEVICE_DATA_FLAG_AUDIO_OUTPUT_CHANNEL_MAP] = true;
                    dataChangedFlags[(int)DeviceDataChangedFlagId.DEVICE_DATA_FLAG_MANUAL_MODE_MERGER_PORT_CFG] = true;
                    dataChangedFlags[(int)DeviceDataChangedFlagId.DEVICE_DATA_FLAG_OUTPUT_GAIN_CFG] = true;
                    dataChangedFlags[(int)DeviceDataChangedFlagId.DEVICE_DATA_FLAG_ACTIVE_AUDIO_OUTPUT_CHANNELS] = true;
                    if (device.Standard.TypeId.CurrentValue == DeviceTypeId.DEVICE_TYPE_ASI_0)
                    {
                        dataChangedFlags[(int)DeviceDataChangedFlagId.DEVICE_DATA_FLAG_DEVICE_ASI_G1_PORT_LABELS] = true;
                    }
                }
                if (device.Standard.CtrlClkMasterCapabilty.CurrentValue != msg.CtrlClkMasterCapableStatus)
                {
                    // for now we just update the device capabilities - we don't track availability of 
                    // a control/clock master for simplicity - however, we could track it 
                    // in the future and produce a notification flag
                    device.Standard.CtrlClkMasterCapabilty.CurrentValue = msg.CtrlClkMasterCapableStatus;
                }

                // compare each independent bit of the device clock source and sample rate capable flags
                // to determine whether a change of certain application data flags is necessary - a set
                // flag indicates the clock or sample rate is supported, a clear bit indicates that the
                // clock or sample rate is not supported
                for (int i = 0; i < device.Clock.ClkSourceCapableFlags.Count; i++)
                {
                    if (device.Clock.ClkSourceCapableFlags.Get(i) != msg.ClkSourceCapableFlags.Get(i))
                    {
                        device.Clock.ClkSourceCapableFlags.Set(i, msg.ClkSourceCapableFlags.Get(i));
                        dataChangedFlags[(int)DeviceDataChangedFlagId.DEVICE_DATA_FLAG_CLK_SRC] = true;
                    }
                }
                for (int i = 0; i < device.Clock.SampleRateCapableFlags.Count; i++)
                {
                    if (device.Clock.SampleRateCapableFlags.Get(i) != msg.SampleRateCapableFlags.Get(i))
                    {
                        device.Clock.SampleRateCapableFlags.Set(i, msg.SampleRateCapableFlags.Get(i));
                        dataChangedFlags[(int)DeviceDataChangedFlagId.DEVICE_DATA_FLAG_CLK_SRC] = true;
                        if (ds.Network.ClockMasterDev.CurrentValue == device)
                        {
                            ds.Network.DataChangedFlags[(int)NetworkDataChangedFlagId.NETWORK_DATA_FLAG_SAMPLE_RATE] = true;
                        }
                    }
                }

                // compare each bit of the VDC port capable flags to determine whether a change of 
                // a certain application data flag is necessary - a set flag indicates the port is 
                // supported, a clear bit indicates that they are not supported
                for (int i = 0; i < device.Vdc.VdcFunctionalPortFlags.Count; i++)
                {
                    if (device.Vdc.VdcFunctionalPortFlags.Get(i) != msg.VdcPortCapableFlags.Get(i))
                    {
                        device.Vdc.VdcFunctionalPortFlags.Set(i, msg.VdcPortCapableFlags.Get(i));
                        dataChangedFlags[(int)DeviceDataChangedFlagId.DEVICE_DATA_FLAG_ACTIVE_VDC_PORTS] = true;
                        dataChangedFlags[(int)DeviceDataChangedFlagId.DEVICE_DATA_FLAG_VDC_PORT_SETTINGS] = true;
                    }
                }

                if (device.Clock.ClkMasterAllowedFlag.CurrentValue != msg.MiscPortCapableFlags.Get((int)MiscCapableFlagID.CTRLS_CLKM_STEAL_CAPABLE))
                {
                    device.Clock.ClkMasterAllowedFlag.CurrentValue = msg.MiscPortCapableFlags.Get((int)MiscCapableFlagID.CTRLS_CLKM_STEAL_CAPABLE);
                    dataChangedFlags[(int)DeviceDataChangedFlagId.DEVICE_DATA_FLAG_CLK_MASTER_FLAG] = true;
                    dataChangedFlags[(int)DeviceDataChangedFlagId.DEVICE_DATA_FLAG_CLK_SRC] = true;
                }

                if (device.Standard.MicCtrlCapableFlag.CurrentValue != msg.MiscPortCapableFlags.Get((int)MiscCapableFlagID.MIC_PRE_CONTROL_CAPABLE))
                {
                    device.Standard.MicCtrlCapableFlag.CurrentValue = msg.MiscPortCapableFlags.Get((int)MiscCapableFlagID.MIC_PRE_CONTROL_CAPABLE);
                    dataChangedFlags[(int)DeviceDataChangedFlagId.DEVICE_DATA_FLAG_MIC_PRE_AUDIO_SETTINGS] = true;
                    if (device.Standard.TypeId.CurrentValue == DeviceTypeId.DEVICE_TYPE_MIC_IN_0)
                    {
                        dataChangedFlags[(int)DeviceDataChangedFlagId.DEVICE_DATA_FLAG_MIC_PRE_REMOTE_CTRL_GROUP] = true;
                    }
                }

                if (device.Standard.MicInputChannelCt.CurrentValue != msg.MicInputChannelCt)
                {
                    device.Standard.MicInputChannelCt.CurrentValue = msg.MicInputChannelCt;
                    dataChangedFlags[(int)DeviceDataChangedFlagId.DEVICE_DATA_FLAG_AUDIO_INPUT_SLOT_MAP] = true;
                }

                device.ValidateAndSetDataChangedFlags(dataChangedFlags);
            }
        }
        /// <summary>This function processes the AppDeviceUniqueIdMsg (Device unique ID.)</summary>
        /// <param name="msg">AppDeviceUniqueIdMsg object that was received.</param>
        public void ProcessAppDeviceUniqueIdMsg(AppDeviceUniqueIdMsg msg)               // 0x0903
        {
            DeviceData device = ds.DeviceList.FindDeviceByEnumId(msg.SrcDestId);
            if ((device != null) && (msg.CmdId == CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REP))
            {
                // If the device has a valid unique ID and time stamp, then update it's device state.
                // Else, this device is blank (and thus does not have a valid unique ID or time stamp)
                if ((msg.UniqueId == Guid.Empty) || (msg.TimeStamp > DateTime.MaxValue) || (msg.TimeStamp <= DateTime.MinValue))
                {
                    // If the message received is empty, we store our own values in the device excepting the 
                    // device's enumeration ID, which it retains (provided by the 'device' reference).  Note, 
                    // the setter function for unique ID and time stamp prevents the pair being written other than 
                    // together, and both have to be valid (i.e. setting unique ID to empty GUID is not allowed.) 
                    // After a reset to factory defaults a device will return empty 'unique ID' and 'time stamp' 
                    // fields until they have been set and re-written by the control master.  Before this, review 
                    // of device capabilities shows all device capabilities enabled until this information is known 
                    // by the control master.
                    AppDeviceUniqueIdMsg resendMsg = new AppDeviceUniqueIdMsg(CtrlBusMsgCmdId.CMD_ID_APP_WRITE);
                    resendMsg.SrcDestId = msg.SrcDestId;
                    resendMsg.TimeStamp = DateTime.UtcNow;
                    resendMsg.UniqueId = Guid.NewGuid();
                    ds.Local.TxCtrlBusMsg.CurrentValue = resendMsg;
                    device.Standard.UniqueId.CurrentValue = resendMsg.UniqueId;
                    device.Standard.TimeStamp.CurrentValue = resendMsg.TimeStamp;
                }
                else
                {
                    device.Standard.TimeStamp.CurrentValue = msg.TimeStamp;
                    device.Standard.UniqueId.CurrentValue = msg.UniqueId;
                }
            }
        }

        /// <summary>This function processes the AppDeviceDataChangedFlagsMsg (Flags indicating data changed 
        /// for specified device) 0x0905.</summary>
        /// <param name="msg">AppDeviceDataChangedFlagsMsg object that was received.</param>
        public void ProcessDeviceDataChangedFlagsMsg(AppDeviceDataChangedFlagsMsg msg)  // 0x0905
        {
            DeviceData device = ds.DeviceList.FindDeviceByEnumId(msg.EnumId);
            if ((device != null) && (msg.CmdId == CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REP))
            {
                device.ValidateAndSetDataChangedFlags(msg.DataChangedFlags);
            }
        }

        /// <summary>This function processes the AppNetworkDataChangedFlagsMsg (Flags indicating network data changed.)</summary>
        /// <param name="msg">AppNetworkDataChangedFlagsMsg object that was received.</param>
        public void ProcessNetworkDataChangedFlagsMsg(AppNetworkDataChangedFlagsMsg msg)   // 0x0906
        {
            if (msg.CmdId == CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REP)
            {
                // logical OR in the existing flags since any flags the master has set to indicate it
                // has changed a value must remain set until the master clears them.  For example, the
                // master could be accumulating the changes it makes to a value and not send them all
                // at once.
                msg.DataChangedFlags.Or(ds.Network.DataChangedFlags.CurrentValue);
                ds.Network.DataChangedFlags.CurrentValue = msg.DataChangedFlags;
            }
        }

        /// <summary>This function processes the AppClkMasterIdMsg (Current clock master device ID.)</summary>
        /// <param name="msg">AppClkMasterIdMsg object that was received.</param>
        public void ProcessAppClkMasterIdMsg(AppClkMasterIdMsg msg)                        // 0x0908
        {
            if (msg.CmdId == CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REP)
            {
                DeviceData device = ds.DeviceList.FindDeviceByEnumId(msg.ClkMasterId);
                if (device != null)
                {
                    if (ds.Network.ClockMasterDev.CurrentValue != null)
                    {
                        if (ds.Network.ClockMasterDev.CurrentValue != device)
                        {
                            // unset the previous clock master device before setting the new one in case the same
                            // device is designated to be the clock master, but not in the NIM database - all active
                            // clock master flags are re-validated when devices join the alert state machine
                            ds.Network.ClockMasterDev.CurrentValue.Clock.ClkMasterFlag.CurrentValue = false;
                        }
                    }
                    if (ds.Network.ClockMasterDev.CurrentValue != device)
                    {
                        device.Clock.ClkMasterFlag.CurrentValue = true;
                    }
                }
            }
        }

        /// <summary>This function processes the AppAnetMergerPortConfigMsg (Device Ethernet port mode.)</summary>
        /// <param name="msg">AppAnetMergerPortConfigMsg object that was received.</param>
        public void ProcessAppAnetMergerPortConfigMsg(AppAnetMergerPortConfigMsg msg)    // 0x0A00
        {
            DeviceData device = ds.DeviceList.FindDeviceByEnumId(msg.SrcDestId);
            if ((device != null) && (msg.CmdId == CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REP))
            {
                if (device.Merger.PortList.Count > 0)
                {
                    device.Merger.MergerPortCfg.CurrentValue = msg.MergerPortCfg;
                }
            }
        }

        /// <summary>This function processes the AppDeviceClkSourceMsg (Device clock source.)</summary>
        /// <param name="msg">AppDeviceClkSourceMsg object that was received.</param>
        public void ProcessAppDeviceClkSourceMsg(AppDeviceClkSourceMsg msg)                // 0x0A02
        {
            DeviceData device = ds.DeviceList.FindDeviceByEnumId(msg.SrcDestId);
            if ((device != null) && (msg.CmdId == CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REP))
            {
                device.Clock.ActualClkSource.CurrentValue = msg.ActualClkSource;
                device.Clock.DesiredClkSource.CurrentValue = msg.DesiredClkSource;
            }
        }

        /// <summary>This function processes the AppDeviceSampleRateMsg (Device sample rate.)</summary>
        /// <param name="msg">AppDeviceSampleRateMsg object that was received.</param>
        public void ProcessAppDeviceSampleRateMsg(AppDeviceSampleRateMsg msg)             // 0x0A04
        {
            if (msg.CmdId == CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REP)
            {
                ds.Network.SampleRate.CurrentValue = msg.SampleRate;
            }
        }

        /// <summary>This function processes the AppDeviceBaseAudioSlotMsg (Device base input/output slot 
        /// for 6416m/t only.)</summary>
        /// <param name="msg">AppDeviceBaseAudioSlotMsg object that was received.</param>
        public void ProcessAppDeviceBaseAudioSlotMsg(AppDeviceBaseAudioSlotMsg msg)                     // 0x0B00
        {
            DeviceData device = ds.DeviceList.FindDeviceByEnumId(msg.SrcDestId);
            if (device != null)
            {
                if (msg.CmdId == CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REP)
                {
                    device.AudioInput.BaseSlot.CurrentValue = msg.InputSlot;
                    device.AudioOutput.BaseSlot.CurrentValue = msg.OutputSlot;
                }

                // if 6416m, update input map when base channels arrive since the 
                // the input map is derived from the current base channel
                if (device.Standard.TypeId.CurrentValue == DeviceTypeId.DEVICE_TYPE_MIC_IN_0)
                {
                    device.ValidateAndSetDataChangedFlag(DeviceDataChangedFlagId.DEVICE_DATA_FLAG_AUDIO_INPUT_SLOT_MAP);
                }
                // if DEVICE_TYPE_ASI_0 (ASI device), update output slot extension (usually 0 or 1)
                else if (device.Standard.TypeId.CurrentValue == DeviceTypeId.DEVICE_TYPE_ASI_0)
                {
                    device.Asi.EncodedOutputBaseSlotExtension = msg.OutputSlotExtenstion;
                }
            }
        }

        /// <summary>This function processes the AppDeviceBeaconFlagMsg (Device beacon flag.)</summary>
        /// <param name="msg">AppDeviceBeaconFlagMsg object that was received.</param>
        public void ProcessAppDeviceBeaconFlagMsg(AppDeviceBeaconFlagMsg msg)              // 0x0B01
        {
            DeviceData device = ds.DeviceList.FindDeviceByEnumId(msg.SrcDestId);
            if ((device != null) && (msg.CmdId == CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REP))
            {
                device.Standard.BeaconModeFlag.CurrentValue = msg.BeaconFlag;
            }
        }

        /// <summary>This function processes the AppDeviceAppIdMsg (Device control mode.)</summary>
        /// <param name="msg">AppDeviceAppIdMsg object that was received.</param>
        public void ProcessAppDeviceAppIdMsg(AppDeviceAppIdMsg msg)                        // 0x0B03
        {
            DeviceData device = ds.DeviceList.FindDeviceByEnumId(msg.SrcDestId);
            if ((device != null) && (msg.CmdId == CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REP))
            {
                device.Standard.AppId.CurrentValue = msg.AppId;
            }
        }

        /// <summary>This function processes the AppDeviceActiveAudioInputChansMsg (Device active audio input channels.)</summary>
        /// <param name="msg">AppDeviceActiveAudioInputChansMsg object that was received.</param>
        public void ProcessAppDeviceActiveAudioInputChansMsg(AppDeviceActiveAudioInputChansMsg msg)  // 0x0B04
        {
            DeviceData device = ds.DeviceList.FindDeviceByEnumId(msg.SrcDestId);
            if ((device != null) && (msg.CmdId == CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REP))
            {
                for (int i = 0; i < device.AudioInput.ChannelCt.CurrentValue; i++)
                {
                    ((AudioInputChanData)device.AudioInput.Channels[i]).ActiveFlag.CurrentValue = msg.ActiveFlags[i];
                }
            }
        }

        /// <summary>This function processes the AppDeviceAudioInputMutesMsg (Device audio input mutes.)</summary>
        /// <param name="msg">AppDeviceAudioInputMutesMsg object that was received.</param>
        public void ProcessAppDeviceAudioInputMutesMsg(AppDeviceAudioInputMutesMsg msg)    // 0x0B05
        {
            DeviceData device = ds.DeviceList.FindDeviceByEnumId(msg.SrcDestId);
            if ((device != null) && (msg.CmdId == CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REP))
            {
                for (int i = 0; i < device.AudioInput.ChannelCt.CurrentValue; i++)
                {
                    ((AudioInputChanData)device.AudioInput.Channels[i]).MuteFlag.CurrentValue = msg.MuteFlags[i];
                }
            }
        }

        /// <summary>This function processes the AppDeviceAudioInputStereoLinkFlagsMsg (Device audio input stereo link.)</summary>
        /// <param name="msg">AppDeviceAudioInputStereoLinkFlagsMsg object that was received.</param>
        public void ProcessAppDeviceAudioInputStereoLinkFlagsMsg(AppDeviceAudioInputStereoLinkFlagsMsg msg)   // 0x0B06
        {
            DeviceData device = ds.DeviceList.FindDeviceByEnumId(msg.SrcDestId);
            if ((device != null) && (msg.CmdId == CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REP))
            {
                for (int i = 0; i < device.AudioInput.ChannelCt.CurrentValue; i += 2)
                {
                    ((AudioInputChanData)device.AudioInput.Channels[i]).StereoLinkFlag.CurrentValue = msg.StereoLinkFlags[i / 2];
                    ((AudioInputChanData)device.AudioInput.Channels[i + 1]).StereoLinkFlag.CurrentValue = msg.StereoLinkFlags[i / 2];
                }
            }
        }

        /// <summary>This function processes the AppDeviceAudioInputSlotMapMsg (Device audio input slot map.)</summary>
        /// <param name="msg">AppDeviceAudioInputSlotMapMsg object that was received.</param>
        public void ProcessAppDeviceAudioInputSlotMapMsg(AppDeviceAudioInputSlotMapMsg msg)             // 0x0B07
        {
            DeviceData device = ds.DeviceList.FindDeviceByEnumId(msg.SrcDestId);
            if ((device != null) && (msg.CmdId == CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REP))
            {
                for (byte slotId = 0; slotId < msg.SlotMap.Length; slotId++)
                {
                    byte mapVal = msg.SlotMap[slotId];
                    if (mapVal < device.AudioInput.ChannelCt.CurrentValue)
                    {
                        ((AudioInputChanData)device.AudioInput.Channels[mapVal]).AnetSlot.CurrentValue = (byte)slotId;
                    }
                }
                // if slot offset changes, need to blank the service table data for the device because the 
                // service table entries were stored with the device still on the old address base
                // for checking for serviceable inputs
                for (byte chan = 0; chan < device.AudioInput.Channels.Count; chan++)
                {
                    byte slotId = ((AudioInputChanData)device.AudioInput.Channels[chan]).AnetSlot.CurrentValue;
                    if ((slotId < 64) && (msg.SlotMap[slotId] != chan))
                    {
                        ((AudioInputChanData)device.AudioInput.Channels[chan]).AnetSlot.CurrentValue = 0xFF;
                    }
                }

                if (device.Standard.TypeDescription.CurrentValue == "6416m")
                {
                    device.ValidateAndSetDataChangedFlag(DeviceDataChangedFlagId.DEVICE_DATA_FLAG_AUDIO_INPUT_SLOT_MAP);
                }
            }
        }

        /// <summary>This function processes the AppDeviceActiveAudioOutputChansMsg (Device active audio output channels.)</summary>
        /// <param name="msg">AppDeviceActiveAudioOutputChansMsg object that was received.</param>
        public void ProcessAppDeviceActiveAudioOutputChansMsg(AppDeviceActiveAudioOutputChansMsg msg)     // 0x0B08
        {
            DeviceData device = ds.DeviceList.FindDeviceByEnumId(msg.SrcDestId);
            if ((device != null) && (msg.CmdId == CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REP))
            {
                for (int i = 0; i < device.AudioOutput.ChannelCt.CurrentValue; i++)
                {
                    ((AudioOutputChanData)device.AudioOutput.Channels[i]).ActiveFlag.CurrentValue = msg.ActiveFlags[i];
                }
            }
        }

        /// <summary>This function processes the AppDeviceAudioOutputStereoLinkFlagsMsg (Device audio output stereo link.)</summary>
        /// <param name="msg">AppDeviceAudioOutputStereoLinkFlagsMsg object that was received.</param>
        public void ProcessAppDeviceAudioOutputStereoLinkFlagsMsg(AppDeviceAudioOutputStereoLinkFlagsMsg msg)   // 0x0B09
        {
            DeviceData device = ds.DeviceList.FindDeviceByEnumId(msg.SrcDestId);
            if ((device != null) && (msg.CmdId == CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REP))
            {
                for (int i = 0; i < device.AudioOutput.ChannelCt.CurrentValue; i += 2)
                {
                    ((AudioOutputChanData)device.AudioOutput.Channels[i]).StereoLinkFlag.CurrentValue = msg.StereoLinkFlags[i / 2];
                    ((AudioOutputChanData)device.AudioOutput.Channels[i + 1]).StereoLinkFlag.CurrentValue = msg.StereoLinkFlags[i / 2];
                }
            }
        }

        /// <summary>This function processes the AppDeviceAudioOutputChanMapMsg (Device audio output channel map.)</summary>
        /// <param name="msg">AppDeviceAudioOutputChanMapMsg object that was received.</param>
        public void ProcessAppDeviceAudioOutputChanMapMsg(AppDeviceAudioOutputChanMapMsg msg)              // 0x0B0A
        {
            DeviceData device = ds.DeviceList.FindDeviceByEnumId(msg.SrcDestId);
            if ((device != null) && (msg.CmdId == CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REP))
            {
                for (int i = 0; i < device.AudioOutput.ChannelCt.CurrentValue; i++)
                {
                    ((AudioOutputChanData)device.AudioOutput.Channels[i]).AnetSlot.CurrentValue = msg.ChanMap[i];
                }
            }
        }

        /// <summary>This function processes the AppDeviceManualModeRxTxMsg (Manual mode Tx and Rx channels.)</summary>
        /// <param name="msg">AppDeviceManualModeRxTxMsg object that was received.</param>
        public void ProcessAppDeviceManualModeRxTxMsg(AppDeviceManualModeRxTxMsg msg)     // 0x0B0B
        {
            DeviceData device = ds.DeviceList.FindDeviceByEnumId(msg.SrcDestId);
            if ((device != null) && (msg.CmdId == CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REP))
            {
                device.AudioInput.ManualAnetTxCfg.CurrentValue = msg.TxPortCfg;
                device.AudioOutput.ManualAnetRxCfg.CurrentValue = msg.RxPortCfg;
            }
        }

        /// <summary>This function processes the AppDeviceRciMonitorOutputSlotMsg (Device RCI monitor output slot.)</summary>
        /// <param name="msg">AppDeviceRciMonitorOutputSlotMsg object that was received.</param>
        public void ProcessAppDeviceRciMonitorOutputSlotMsg(AppDeviceRciMonitorOutputSlotMsg msg)           // 0x0B0D
        {
            DeviceData device = ds.DeviceList.FindDeviceByEnumId(msg.SrcDestId);
            if ((device != null) && (msg.CmdId == CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REP))
            {
                device.Standard.RciMonitorOutputSlot.CurrentValue = msg.RciMonitorOutputSlot;
                device.Standard.McsSyncModeFlag.CurrentValue = msg.McsSyncModeFlag;
            }
        }

        /// <summary>This function processes the AppDeviceAnetPortStatusMsg (Device A-Net port status.)</summary>
        /// <param name="msg">AppDeviceAnetPortStatusMsg object that was received.</param>
        public void ProcessAppDeviceAnetPortStatusMsg(AppDeviceAnetPortStatusMsg msg)                   // 0x0B64
        {
            DeviceData device = ds.DeviceList.FindDeviceByEnumId(msg.SrcDestId);
            if ((device != null) && (msg.CmdId == CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REP))
            {
                device.Standard.CtrlMasterPort.CurrentValue = msg.ControlMasterFacingPort;
                device.Standard.ClkMasterPort.CurrentValue = msg.ClockMasterFacingPort;
                device.Standard.DataRxPort.CurrentValue = msg.DataRxPort;
                device.Standard.PrimaryRedundantPort.CurrentValue = msg.PrimaryRedundantPort;
                device.Standard.ConnectedPortFlags.CurrentValue = msg.ConnectedPortFlags;
            }
        }

        /// <summary>This function processes the AppDeviceRestoreFactoryDefaultsMsg (Set all device configuration 
        /// values to their factory defaults, not including other internal state.)</summary>
        /// <param name="msg">AppDeviceRestoreFactoryDefaultsMsg object that was received.</param>
        public void ProcessAppDeviceRestoreFactoryDefaultsMsg(AppDeviceRestoreFactoryDefaultsMsg msg)   // 0x7FFF
        {
            // no processing required
        }
        #endregion
        #region Process Received MIC_PRE Control Bus Messages
        /// <summary>This function processes the AppCalcSAValuesMsg (Calculated SA values from database library.)</summary>
        /// <param name="msg">AppCalcSAValuesMsg object that was received.</param>
        public void ProcessAppCalcSAValuesMsg(AppCalcSAValuesMsg msg)    // 0x0100
        {
            // no processing required
        }

        /// <summary>This function processes the AppDeviceEditLockFlagMsg (Device edit lock flag.)</summary>
        /// <param name="msg">AppDeviceEditLockFlagMsg object that was received.</param>
        public void ProcessAppDeviceEditLockFlagMsg(AppDeviceEditLockFlagMsg msg)          // 0x0102
        {
            DeviceData device = ds.DeviceList.FindDeviceByEnumId(msg.SrcDestId);
            if ((device != null) && (msg.CmdId == CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REP))
            {
                device.Standard.EditLockFlag.CurrentValue = msg.EditLockFlag;
            }
        }

        /// <summary>This function processes the AppUserNwMuteFlagMsg (User network mute flag.)</summary>
        /// <param name="msg">AppUserNwMuteFlagMsg object that was received.</param>
        public void ProcessAppUserNetworkMuteFlagMsg(AppUserNetworkMuteFlagMsg msg)        // 0x0740
        {
            if (msg.CmdId == CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REP)
            {
                ds.Network.MuteAllFlag.CurrentValue = msg.NetworkMute;
            }
        }

        /// <summary>This function processes the AppDeviceManagedModeFlagMsg (Device managed mode flag.)</summary>
        /// <param name="msg">AppDeviceManagedModeFlagMsg object that was received.</param>
        public void ProcessAppDeviceManagedModeFlagMsg(AppDeviceManagedModeFlagMsg msg)    // 0x0742
        {
            DeviceData device = ds.DeviceList.FindDeviceByEnumId(msg.SrcDestId);
            if ((device != null) && (msg.CmdId == CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REP))
            {
                device.Standard.ManagedModeFlag.CurrentValue = msg.ManagedModeFlag;
            }
        }

        /// <summary>This function processes the AppDeviceManagedAppConnectedFlagMsg (Device managed mode application connected flag.)</summary>
        /// <param name="msg">AppDeviceManagedAppConnectedFlagMsg object that was received.</param>
        public void ProcessAppDeviceManagedAppConnectedFlagMsg(AppDeviceManagedAppConnectedFlagMsg msg)    // 0x0743
        {
            DeviceData device = ds.DeviceList.FindDeviceByEnumId(msg.SrcDestId);
            if ((device != null) && (msg.CmdId == CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REP))
            {
                device.Standard.ManagedAppConnectedFlag.CurrentValue = msg.ConnectedFlag;
            }
        }

        /// <summary>This function processes the AppDeviceVDCPortStatusMsg (VDC port status.)</summary>
        /// <param name="msg">AppDeviceVDCPortStatusMsg object that was received.</param>
        public void ProcessAppDeviceVDCPortStatusMsg(AppDeviceVDCPortStatusMsg msg)        // 0x0B60
        {
            DeviceData device = ds.DeviceList.FindDeviceByEnumId(msg.SrcDestId);
            if ((device != null) && (msg.CmdId == CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REP))
            {
                for (byte i = 0; i < msg.VdcPortStatus.Length; i++)
                {
                    // don't update ports that are not present in the VDC port list for this device - dual
                    // UART (VDC) port devices like the SPA/SPB-57 will not have the third port entry 
                    // in the vdcPortList (index = 2) which corresponds to the GPIO port
                    switch (msg.VdcPortStatus[i].portId)
                    {
                        case VDCPortId.VDC_UART_0:
                        case VDCPortId.VDC_UART_1:
                        case VDCPortId.VDC_GPIO:
                            // need to resolve the port ID as the index must be a byte type
                            if (device.Vdc.PortList.Count > (byte)msg.VdcPortStatus[i].portId)
                            {
                                // validate the state machine's active flag before doing a comparison and updating 
                                // the port type (recalled port type is used by the state machine) - once the state machine 
                                // flag is reset, then it can be overwritten with the new value (identical comparison 
                                // below for Rx state machine)
                                VDCPortData port = ((VDCPortData)device.Vdc.PortList[(byte)msg.VdcPortStatus[i].portId]);
                                if (port.RxActiveFlag.CurrentValue)
                                {
                                    if ((port.PortType.CurrentValue != msg.VdcPortStatus[i].portType) || 
                                        (port.RxSlot.CurrentValue != msg.VdcPortStatus[i].rxSlot))
                                    {
                                        // if not equal then fall through to update the port data below
                                        port.RxActiveFlag.CurrentValue = false;
                                    }
                                }
                                if (port.TxActiveFlag.CurrentValue)
                                {
                                    if ((port.PortType.CurrentValue != msg.VdcPortStatus[i].portType) || 
                                        (port.TxSlot.CurrentValue != msg.VdcPortStatus[i].txSlot))
                                    {
                                        // if not equal then fall through to update the port data below
                                        port.TxActiveFlag.CurrentValue = false;
                                    }
                                }
                                port.PortType.CurrentValue = msg.VdcPortStatus[i].portType;
                                port.RxSlot.CurrentValue = msg.VdcPortStatus[i].rxSlot;
                                port.TxSlot.CurrentValue = msg.VdcPortStatus[i].txSlot;
                                port.RxActiveFlag.CurrentValue = msg.VdcPortStatus[i].vdcPortActiveFlags.Get((int)VdcPortActiveFlagId.RX_ACTIVE_FLAG);
                                port.TxActiveFlag.CurrentValue = msg.VdcPortStatus[i].vdcPortActiveFlags.Get((int)VdcPortActiveFlagId.TX_ACTIVE_FLAG);
                            }
                            break;
                        case VDCPortId.UNDEFINED_VDC_SERIAL_PORT:
                            break;
                        default:
                            break;
                    }
                }
            }
        }

        /// <summary>This function processes the AppDeviceVDCPortConfigMsg (VDC port configuration.)</summary>
        /// <param name="msg">AppDeviceVDCPortConfigMsg object that was received.</param>
        public void ProcessAppDeviceVDCPortConfigMsg(AppDeviceVDCPortConfigMsg msg)        // 0x0B62
        {
            DeviceData device = ds.DeviceList.FindDeviceByEnumId(msg.SrcDestId);
            if ((device != null) && (msg.CmdId == CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REP))
            {
                VDCPortId portId = msg.PortId;
                VdcPortOperationId portOperationId = msg.PortOperation;
                // Validate that a reply from the Pro64 is an genuine VDC port (the Pro16 can
                // respond to an invalid value of PID like 0x03/CID 0x25)
                if (((byte)portId < 3) && (device.Vdc.PortList.Count > (byte)portId))
                {
                    VDCPortData port = ((VDCPortData)device.Vdc.PortList[(byte)portId]);
                    if (portOperationId == VdcPortOperationId.RX_OPERATION)
                    {
                        port.RxActiveFlag.CurrentValue = msg.PortActiveFlag;
                        port.RxSlot.CurrentValue = msg.Slot;
                    }
                    else if (portOperationId == VdcPortOperationId.TX_OPERATION)
                    {
                        port.TxActiveFlag.CurrentValue = msg.PortActiveFlag;
                        port.TxSlot.CurrentValue = msg.Slot;
                    }
                }
            }
        }

        /// <summary>This function processes the AppDeviceUartConfigMsg (VDC port configuration.)</summary>
        /// <param name="msg">AppDeviceUartConfigMsg object that was received.</param>
        public void ProcessAppDeviceUartConfigMsg(AppDeviceUartConfigMsg msg)              // 0x0B64
        {
            DeviceData device = ds.DeviceList.FindDeviceByEnumId(msg.SrcDestId);
            if ((device != null) && (msg.CmdId == CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REP))
            {
                VDCPortId portId = msg.PortId;
                // Validate that a reply from the Pro64 is an genuine VDC port (the Pro16 can
                // respond to an invalid value of PID like 0x03/CID 0x25)
                if (((byte)portId < 2) && (device.Vdc.PortList.Count > (byte)portId))
                {
                    VDCPortData port = ((VDCPortData)device.Vdc.PortList[(byte)portId]);
                    // don't check the port type in the message with the local port type since, as a master, it may have
                    // recently changed the port and the remote values will not visible until echoed back by the device
                    port.PortType.CurrentValue = msg.PortType;
                    port.UartBaud.CurrentValue = msg.BaudRateId;
                    port.UartStopBits.CurrentValue = msg.NumStopBits;
                    port.UartParity.CurrentValue = msg.ParityId;
                    port.UartDataBits.CurrentValue = msg.NumDataBits;
                    port.ManagedAppCapableFlag.CurrentValue = msg.ManagedAppCapableFlag;
                }
            }
        }

        /// <summary>This function processes the AppDeviceClkMasterFlagMsg (Device clock master flag.)</summary>
        /// <param name="msg">AppDeviceClkMasterFlagMsg object that was received.</param>
        public void ProcessAppDeviceClkMasterFlagMsg(AppDeviceClkMasterFlagMsg msg)        // 0x0C00
        {
            // no processing required
        }

        /// <summary>This function processes the AppDeviceActiveAudioInputChanMsg (Device active audio input channel.)</summary>
        /// <param name="msg">AppDeviceActiveAudioInputChanMsg object that was received.</param>
        public void ProcessAppDeviceActiveAudioInputChanMsg(AppDeviceActiveAudioInputChanMsg msg)   // 0x0A10
        {
            // no processing required
        }

        /// <summary>This function processes the AppDeviceActiveAudioOutputChanMsg (Device active audio output channel.)</summary>
        /// <param name="msg">AppDeviceActiveAudioOutputChanMsg object that was received.</param>
        public void ProcessAppDeviceActiveAudioOutputChanMsg(AppDeviceActiveAudioOutputChanMsg msg)  // 0x0A12
        {
            // no processing required
        }

        /// <summary>This function processes the AppDeviceAudioInputMuteMsg (Device audio input mute.)</summary>
        /// <param name="msg">AppDeviceAudioInputMuteMsg object that was received.</param>
        public void ProcessAppDeviceAudioInputMuteMsg(AppDeviceAudioInputMuteMsg msg)          // 0x0A14
        {
            // no processing required
        }

        /// <summary>This function processes the AppDeviceAudioInputSlotMsg (Device audio input address slot 
        /// for 6416m/t only.)</summary>
        /// <param name="msg">AppDeviceAudioInputSlotMsg object that was received.</param>
        public void ProcessAppDeviceAudioInputSlotMsg(AppDeviceAudioInputSlotMsg msg)          // 0x0A16
        {
            // no processing required
        }

        /// <summary>This function processes the AppDeviceAudioOutputChanMsg (Device audio output channel.)</summary>
        /// <param name="msg">AppDeviceAudioOutputChanMsg object that was received.</param>
        public void ProcessAppDeviceAudioOutputChanMsg(AppDeviceAudioOutputChanMsg msg)        // 0x0A18
        {
            // no processing required
        }

        /// <summary>This function processes the AppDeviceAudioInputStereoLinkFlagMsg (Device audio input pair 
        /// stereo link flag.)</summary>
        /// <param name="msg">AppDeviceAudioInputStereoLinkFlagMsg object that was received.</param>
        public void ProcessAppDeviceAudioInputStereoLinkFlagMsg(AppDeviceAudioInputStereoLinkFlagMsg msg)   // 0x0A1A
        {
            // no processing required
        }

        /// <summary>This function processes the AppSerialSlotDataTypeMsg (Serial slot data type.)</summary>
        /// <param name="msg">AppSerialSlotDataTypeMsg object that was received.</param>
        public void ProcessAppSerialSlotDataTypeMsg(AppSerialSlotDataTypeMsg msg)          // 0x0B66
        {
            if (msg.CmdId == CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REP)
            {
                for (byte i = 0; i < 16; i++)
                {
                    ((SerialSlotInfo)ds.Network.SerialSlotList[i]).DataType.CurrentValue = msg.SerialDataType[i];
                }
            }
        }

        /// <summary>This function processes the AppSerialSlotOwnerListMsg (Serial slot owner list.)</summary>
        /// <param name="msg">AppSerialSlotOwnerListMsg object that was received.</param>
        public void ProcessAppSerialSlotOwnerListMsg(AppSerialSlotOwnerListMsg msg)        // 0x0B68
        {
            if (msg.CmdId == CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REP)
            {
                for (byte i = 0; i < 16; i++)
                {
                    if (msg.SerialSlotOwner[i] != 0xFFFF)
                    {
                        ((SerialSlotInfo)ds.Network.SerialSlotList[i]).TxDevice.CurrentValue =
                            ds.DeviceList.FindDeviceByEnumId(msg.SerialSlotOwner[i]);
                    }
                    else
                    {
                        ((SerialSlotInfo)ds.Network.SerialSlotList[i]).TxDevice.CurrentValue = null;
                    }
                }
            }
        }

        /// <summary>This function processes the AppAudioSlotOwnerListMsg (Audio slot owner list.)</summary>
        /// <param name="msg">AppAudioSlotOwnerListMsg object that was received.</param>
        public void ProcessAppAudioSlotOwnerListMsg(AppAudioSlotOwnerListMsg msg)          // 0x0B0C
        {
            if (msg.CmdId == CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REP)
            {
                // only update the owner devices of the slots which are broadcast in the message
                for (byte i = msg.SlotStart; i < 64; i++)
                {
                    if (msg.AudioSlotOwner[i] != 0xFFFF)
                    {
                        ((AudioSlotInfo)ds.Network.AudioSlotList[i]).AudioSlotOwnerDevice.CurrentValue =
                            ds.DeviceList.FindDeviceByEnumId(msg.AudioSlotOwner[i]);
                    }
                    else
                    {
                        ((AudioSlotInfo)ds.Network.AudioSlotList[i]).AudioSlotOwnerDevice.CurrentValue = null;
                    }
                }
            }
        }
        #endregion
        #region Process Received SMX Control Bus Messages
        /// <summary>This function processes the AppMicPreRemoteCtrlGroupMsg (Switcher-MicPre remote control group.)</summary>
        /// <param name="msg">AppMicPreRemoteCtrlGroupMsg object that was received.</param>
        public void ProcessAppMicPreRemoteCtrlGroupMsg(AppMicPreRemoteCtrlGroupMsg msg)    // 0x0060
        {
            DeviceData device = ds.DeviceList.FindDeviceByEnumId(msg.SrcDestId);
            if ((device != null) && (msg.CmdId == CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REP))
            {
                device.Standard.RemoteCtrlGroup.CurrentValue = msg.RemoteCtrlGroup;
            }
        }

        /// <summary>This function processes the AppMicPreAudioSettingsMsg (Mic pre audio settings.)</summary>
        /// <param name="msg">AppMicPreAudioSettingsMsg object that was received.</param>
        public void ProcessAppMicPreAudioSettingsMsg(AppMicPreAudioSettingsMsg msg)        // 0x0062
        {
            DeviceData device = ds.DeviceList.FindDeviceByEnumId(msg.SrcDestId);
            if ((device != null) && (msg.CmdId == CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REP) && (msg.MessageVersionValid()) && 
                (1 <= msg.NumSlots) && (msg.NumSlots <= 32))
            {
                device.Standard.RemoteCtrlGroup.CurrentValue = msg.RemoteGroup;
                // audio type is only available in version 3 of message - type is 
                // part of the reserved field in versions 1 and 2
                if (msg.MessageVersion == 3)
                {
                    // write settings according to message type, either by slot number (0) or input channel number (1)
                    byte audioType = msg.AudioType;
                    if (audioType == 0)
                    {
                        for (byte settingsCnt = 0; settingsCnt < msg.NumSlots; settingsCnt++)
                        {
                            for (byte inputChannelCnt = 0; inputChannelCnt < (byte)device.AudioInput.ChannelCt.CurrentValue; inputChannelCnt++)
                            {
                                AudioInputChanData channelData = (AudioInputChanData)device.AudioInput.Channels[inputChannelCnt];
                                if (channelData.AnetSlot.CurrentValue == msg.MicPreAudioSettings[settingsCnt].slotId)
                                {
                                    channelData.ActiveFlag.CurrentValue = msg.MicPreAudioSettings[settingsCnt].audioSettingFlags.Get((byte)MicPreAudioSettingFlagID.CHANNEL_ACTIVE);
                                    channelData.MuteFlag.CurrentValue = msg.MicPreAudioSettings[settingsCnt].audioSettingFlags.Get((byte)MicPreAudioSettingFlagID.MUTE_ENABLE);
                                    channelData.MicPhaseFlag.CurrentValue = msg.MicPreAudioSettings[settingsCnt].audioSettingFlags.Get((byte)MicPreAudioSettingFlagID.PHASE_ENABLE);
                                    channelData.MicLowCutFlag.CurrentValue = msg.MicPreAudioSettings[settingsCnt].audioSettingFlags.Get((byte)MicPreAudioSettingFlagID.LOW_CUT_ENABLE);
                                    channelData.MicPadFlag.CurrentValue = msg.MicPreAudioSettings[settingsCnt].audioSettingFlags.Get((byte)MicPreAudioSettingFlagID.PAD_ENABLE);
                                    channelData.Mic48VFlag.CurrentValue = msg.MicPreAudioSettings[settingsCnt].audioSettingFlags.Get((byte)MicPreAudioSettingFlagID.PHANTOM_ENABLE);
                                    // the value as sent has a range of 1-14, subtract one to get the index range of 0-13 
                                    channelData.MicGain.CurrentValue = (byte)(msg.MicPreAudioSettings[settingsCnt].gain - 1);
                                    break;
                                }
                            }
                        }
                        return;
                    }
                    else if (audioType == 1)
                    {
                        for (byte settingsCnt = 0; settingsCnt < msg.NumSlots; settingsCnt++)
                        {
                            for (byte inputChannelCnt = 0; inputChannelCnt < (byte)device.AudioInput.ChannelCt.CurrentValue; inputChannelCnt++)
                            {
                                AudioInputChanData channelData = (AudioInputChanData)device.AudioInput.Channels[inputChannelCnt];
                                if (channelData.Id == msg.MicPreAudioSettings[settingsCnt].slotId)
                                {
                                    channelData.ActiveFlag.CurrentValue = msg.MicPreAudioSettings[settingsCnt].audioSettingFlags.Get((byte)MicPreAudioSettingFlagID.CHANNEL_ACTIVE);
                                    channelData.MuteFlag.CurrentValue = msg.MicPreAudioSettings[settingsCnt].audioSettingFlags.Get((byte)MicPreAudioSettingFlagID.MUTE_ENABLE);
                                    channelData.MicPhaseFlag.CurrentValue = msg.MicPreAudioSettings[settingsCnt].audioSettingFlags.Get((byte)MicPreAudioSettingFlagID.PHASE_ENABLE);
                                    channelData.MicLowCutFlag.CurrentValue = msg.MicPreAudioSettings[settingsCnt].audioSettingFlags.Get((byte)MicPreAudioSettingFlagID.LOW_CUT_ENABLE);
                                    channelData.MicPadFlag.CurrentValue = msg.MicPreAudioSettings[settingsCnt].audioSettingFlags.Get((byte)MicPreAudioSettingFlagID.PAD_ENABLE);
                                    channelData.Mic48VFlag.CurrentValue = msg.MicPreAudioSettings[settingsCnt].audioSettingFlags.Get((byte)MicPreAudioSettingFlagID.PHANTOM_ENABLE);
                                    // the value as sent has a range of 1-14, subtract one to get the index range of 0-13 
                                    channelData.MicGain.CurrentValue = (byte)(msg.MicPreAudioSettings[settingsCnt].gain - 1);
                                    break;
                                }
                            }
                        }
                        return;
                    }
                }
                else
                {
                    // write to settings by slot number by default
                    for (byte settingsCnt = 0; settingsCnt < msg.NumSlots; settingsCnt++)
                    {
                        for (byte inputChannelCnt = 0; inputChannelCnt < (byte)device.AudioInput.ChannelCt.CurrentValue; inputChannelCnt++)
                        {
                            AudioInputChanData channelData = (AudioInputChanData)device.AudioInput.Channels[inputChannelCnt];
                            if (channelData.AnetSlot.CurrentValue == msg.MicPreAudioSettings[settingsCnt].slotId)
                            {
                                channelData.ActiveFlag.CurrentValue = msg.MicPreAudioSettings[settingsCnt].audioSettingFlags.Get((byte)MicPreAudioSettingFlagID.CHANNEL_ACTIVE);
                                channelData.MuteFlag.CurrentValue = msg.MicPreAudioSettings[settingsCnt].audioSettingFlags.Get((byte)MicPreAudioSettingFlagID.MUTE_ENABLE);
                                channelData.MicPhaseFlag.CurrentValue = msg.MicPreAudioSettings[settingsCnt].audioSettingFlags.Get((byte)MicPreAudioSettingFlagID.PHASE_ENABLE);
                                channelData.MicLowCutFlag.CurrentValue = msg.MicPreAudioSettings[settingsCnt].audioSettingFlags.Get((byte)MicPreAudioSettingFlagID.LOW_CUT_ENABLE);
                                channelData.MicPadFlag.CurrentValue = msg.MicPreAudioSettings[settingsCnt].audioSettingFlags.Get((byte)MicPreAudioSettingFlagID.PAD_ENABLE);
                                channelData.Mic48VFlag.CurrentValue = msg.MicPreAudioSettings[settingsCnt].audioSettingFlags.Get((byte)MicPreAudioSettingFlagID.PHANTOM_ENABLE);
                                // the value as sent has a range of 1-14, subtract one to get the index range of 0-13 
                                channelData.MicGain.CurrentValue = (byte)(msg.MicPreAudioSettings[settingsCnt].gain - 1);
                                break;
                            }
                        }
                    }
                }
            }
        }

        /// <summary>This function processes the AppMicPreAudioPresetSaveMsg (Mic pre audio preset save.)</summary>
        /// <param name="msg">AppMicPreAudioPresetSaveMsg object that was received.</param>
        public void ProcessAppMicPreAudioPresetSaveMsg(AppMicPreAudioPresetSaveMsg msg)    // 0x0064
        {
            // no processing required
        }

        /// <summary>This function processes the AppMicPreAudioPresetRecallMsg (Mic pre audio preset recall.)</summary>
        /// <param name="msg">AppMicPreAudioPresetRecallMsg object that was received.</param>
        public void ProcessAppMicPreAudioPresetRecallMsg(AppMicPreAudioPresetRecallMsg msg)    // 0x0066
        {
            // no processing required
        }

        /// <summary>This function processes the AppDeviceOutputGainSettingsMsg (Device output gain settings.)</summary>
        /// <param name="msg">AppDeviceOutputGainSettingsMsg object that was received.</param>
        public void ProcessAppDeviceOutputGainSettingsMsg(AppDeviceOutputGainSettingsMsg msg)  // 0x0B0E
        {
            DeviceData device = ds.DeviceList.FindDeviceByEnumId(msg.SrcDestId);
            if ((device != null) && (msg.CmdId == CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REP) && 
                (msg.StartChan < 64) && (1 <= msg.NumChans) && (msg.NumChans <= (64 - msg.StartChan)))
            {
                for (int outputChannelCnt = 0; outputChannelCnt < msg.NumChans; outputChannelCnt++)
                {
                    AudioOutputChanData channelData = (AudioOutputChanData)device.AudioOutput.Channels[outputChannelCnt + msg.StartChan];
                    if (channelData.PresentFlag.CurrentValue)
                    {
                        channelData.GainLevelVal.CurrentValue = msg.OutputGainSettings[outputChannelCnt].levelVal;
                        channelData.AttenVal.CurrentValue = msg.OutputGainSettings[outputChannelCnt].attenVal;
                    }
                }
            }
        }

        /// <summary>This function processes the AppDeviceY2SettingsMsg (Device Y2 settings.)</summary>
        /// <param name="msg">AppDeviceY2SettingsMsg object that was received.</param>
        public void ProcessAppDeviceY2SettingsMsg(AppDeviceY2SettingsMsg msg)              // 0x0B10
        {
            DeviceData device = ds.DeviceList.FindDeviceByEnumId(msg.SrcDestId);
            if ((device != null) && (msg.CmdId == CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REP))
            {
                device.Standard.Y2DB9CtrlFlag.CurrentValue = msg.Y2SettingValueFlags.Get((byte)Y2SettingFlagID.CTRL_SOURCE);
                device.Standard.Y2Ctrl01To16Flag.CurrentValue = msg.Y2SettingValueFlags.Get((byte)Y2SettingFlagID.CTRL_01_16);
                device.Standard.Y2Ctrl17To32Flag.CurrentValue = msg.Y2SettingValueFlags.Get((byte)Y2SettingFlagID.CTRL_17_32);
                device.Standard.Y2Ctrl33To48Flag.CurrentValue = msg.Y2SettingValueFlags.Get((byte)Y2SettingFlagID.CTRL_33_48);
                device.Standard.Y2Ctrl49To64Flag.CurrentValue = msg.Y2SettingValueFlags.Get((byte)Y2SettingFlagID.CTRL_49_64);
                device.Standard.Y2My16ModeFlag.CurrentValue = msg.Y2SettingValueFlags.Get((byte)Y2SettingFlagID.MY_MODE);
                device.Standard.Y2SwitchBypassFlag.CurrentValue = msg.Y2SettingValueFlags.Get((byte)Y2SettingFlagID.SWITCH_BYPASS);
                // the Y2PadDefeatFlag is only supported on MIC_PRE revs 4.32 or later, if not revealed, set to false
                if (device.Standard.GetFirmwareRev(FirmwareRevId.APP_FIRMWARE_REV) >= 4.32f)
                {
                    device.Standard.Y2PadDefeatFlag.CurrentValue = msg.Y2SettingValueFlags.Get((byte)Y2SettingFlagID.PAD_DEFEAT);
                }
                else
                {
                    device.Standard.Y2PadDefeatFlag.CurrentValue = false;
                }
            }
        }

        /// <summary>This function processes the AppDeviceY2SwitchPositionsMsg (Device Y2 switch positions.)</summary>
        /// <param name="msg">AppDeviceY2SwitchPositionsMsg object that was received.</param>
        public void ProcessAppDeviceY2SwitchPositionsMsg(AppDeviceY2SwitchPositionsMsg msg)                 // 0x0B12
        {
            DeviceData device = ds.DeviceList.FindDeviceByEnumId(msg.SrcDestId);
            if ((device != null) && (msg.CmdId == CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REP))
            {
                device.Standard.Y2SwitchPositions.CurrentValue = msg.Y2SwitchFlags;
            }
        }

        /// <summary>This function processes the AppDeviceBulkConfigurationMsg (Device bulk configuration.)</summary>
        /// <param name="msg">AppDeviceBulkConfigurationMsg object that was received.</param>
        public void ProcessAppDeviceBulkConfigurationMsg(AppDeviceBulkConfigurationMsg msg) // 0x0B15
        {
            // no processing required
        }
        #endregion
        #region Process Received Boot Loader Control Bus Messages
        /// <summary>This function processes the AppRevisionMsg (Revision reporting.)</summary>
        /// <param name="msg">AppRevisionMsg object that was received.</param>
        public void ProcessAppRevisionMsg(AppRevisionMsg msg)                               // 0x0000
        {
            DeviceData device = ds.DeviceList.FindDeviceByEnumId(msg.SrcDestId);
            if (device != null)
            {
                device.Standard.FirmwareRevList.DelayReporting = true;

                device.Standard.FirmwareRevList[(byte)FirmwareRevId.APP_FIRMWARE_REV] = msg.AppVer;
                device.Standard.FirmwareRevList[(byte)FirmwareRevId.APP_FIRMWARE_CRC] = msg.AppCrc;
                device.Standard.FirmwareRevList[(byte)FirmwareRevId.BOOT_FIRMWARE_REV] = msg.BootLoaderVer;
                device.Standard.FirmwareRevList[(byte)FirmwareRevId.BOOT_FIRMWARE_CRC] = msg.BootLoaderCrc;
                device.Standard.FirmwareRevList[(byte)FirmwareRevId.ANET_CHIP_0_REV] = msg.Chip0Ver;
                device.Standard.FirmwareRevList[(byte)FirmwareRevId.ANET_CHIP_1_REV] = msg.Chip1Ver;
                device.Standard.FirmwareRevList[(byte)FirmwareRevId.ANET_CHIP_2_REV] = msg.Chip2Ver;
                device.Standard.FirmwareRevList[(byte)FirmwareRevId.ANET_CHIP_3_REV] = msg.Chip3Ver;
                device.Standard.FirmwareRevList[(byte)FirmwareRevId.ANET_CHIP_4_REV] = msg.Chip4Ver;

                device.Standard.FirmwareRevList.DelayReporting = false;

                String rev = "Device Rev:  " + msg.SrcDestId.ToString("X4") + ", " + device.Standard.TypeId.CurrentValue + 
                    ", Boot " + msg.BootLoaderVer + "-" + msg.BootLoaderCrc + ", App " + msg.AppVer + "-" + msg.AppCrc;
                if (msg.Chip0Ver != null)
                {
                    if (msg.Chip0Ver.Length > 0)
                    {
                        rev = rev + ", Chip1 " + msg.Chip0Ver;
                    }
                }
                if (msg.Chip1Ver != null)
                {
                    if (msg.Chip1Ver.Length > 0)
                    {
                        rev = rev + ", Chip2 " + msg.Chip1Ver;
                    }
                }
                if (msg.Chip2Ver != null)
                {
                    if (msg.Chip2Ver.Length > 0)
                    {
                        rev = rev + ", Chip3 " + msg.Chip2Ver;
                    }
                }
                if (msg.Chip3Ver != null)
                {
                    if (msg.Chip3Ver.Length > 0)
                    {
                        rev = rev + ", Chip4 " + msg.Chip3Ver;
                    }
                }
                if (msg.Chip4Ver != null)
                {
                    if (msg.Chip4Ver.Length > 0)
                    {
                        rev = rev + ", Chip5 " + msg.Chip4Ver;
                    }

                }
                ds.Local.LogDebugMsg.CurrentValue = rev;
            }
        }

        /// <summary>This function processes the AppDeviceTypeMsg (Device type reporting.)</summary>
        /// <param name="msg">AppDeviceTypeMsg object that was received.</param>
        public void ProcessAppDeviceTypeMsg(AppDeviceTypeMsg msg)                           // 0x0001
        {
            DeviceData device = ds.DeviceList.FindDeviceByEnumId(msg.SrcDestId);
            if (device != null)
            {
                device.Standard.TypeId.CurrentValue = msg.Type;
                if (ds.Network.NetworkManagerCompatible.CurrentValue)
                {
                    device.Standard.TypeDescription.CurrentValue = ByteArrayUtil.ByteArrayToUnicode(msg.LabelText);
                }
            }
        }
        #endregion

        #region Process Received Remote Audio Meter Messages
        /// <summary>This function processes the AppDeviceRemoteAudioMeterConfigMsg (Meter data configuration.)</summary>
        /// <param name="msg">AppDeviceRemoteAudioMeterConfigMsg object that was received.</param>
        public void ProcessAppDeviceRemoteAudioMeterConfigMsg(AppDeviceRemoteAudioMeterConfigMsg msg)       // 0x0B63
        {
            DeviceData device = ds.DeviceList.FindDeviceByEnumId(msg.SrcDestId);
            if ((device != null) && (msg.CmdId == CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REP))
            {
                device.Standard.InputMeterFlag.CurrentValue = msg.InputMeterFlag;
                device.Standard.SlotMeterFlag.CurrentValue = msg.SlotMeterFlag;
            }
        }

        /// <summary>This function processes the AppDeviceSignalLevelConfigMsg (Requested signal level data configuration.)</summary>
        /// <param name="msg">AppDeviceSignalLevelConfigMsg object that was received.</param>
        public void ProcessAppDeviceSignalLevelConfigMsg(AppDeviceSignalLevelConfigMsg msg) // 0x7E00
        {
            DeviceData device = ds.DeviceList.FindDeviceByEnumId(msg.SrcDestId);
            if ((device != null) && (msg.CmdId == CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REP))
            {
                // configure for input, else configure for slot
                if (!msg.MeterFlag)
                {
                    // match local input signal data size to the number of channels in the configure message
                    for (int i = device.Standard.InputSignalLevelList.Count; i < msg.NumLevels; i++)
                    {
                        device.Standard.InputSignalLevelList.Add(new SignalLevelData(i));
                    }
                    // shouldn't have to remove, but in case
                    for (int i = device.Standard.InputSignalLevelList.Count - 1; i >= msg.NumLevels; i--)
                    {
                        device.Standard.InputSignalLevelList.Remove(device.Standard.InputSignalLevelList[i]);
                    }
                    // copy configure message to local data
                    for(int i = 0; i < msg.NumLevels; i++)
                    {
                        ((SignalLevelData)device.Standard.InputSignalLevelList[i]).Level.CurrentValue = msg.SignalLevel[i];
                    }
                }
                // meter flag true means input is meter, else input is slot
                else
                {
                    // match local input signal data size to the number of channels in the configure message
                    for (int i = device.Standard.SlotSignalLevelList.Count; i < msg.NumLevels; i++)
                    {
                        device.Standard.SlotSignalLevelList.Add(new SignalLevelData(i));
                    }
                    // shouldn't have to remove, but in case
                    for (int i = device.Standard.SlotSignalLevelList.Count - 1; i >= msg.NumLevels; i--)
                    {
                        device.Standard.SlotSignalLevelList.Remove(device.Standard.SlotSignalLevelList[i]);
                    }
                    // copy configure message to local data
                    for (int i = 0; i < msg.NumLevels; i++)
                    {
                        ((SignalLevelData)device.Standard.SlotSignalLevelList[i]).Level.CurrentValue = msg.SignalLevel[i];
                    }
                }
            }
        }

        /// <summary>This function processes the AppDeviceSignalLevelDataMsg (Signal level datar.)</summary>
        /// <param name="msg">AppDeviceSignalLevelDataMsg object that was received.</param>
        public void ProcessAppDeviceSignalLevelDataMsg(AppDeviceSignalLevelDataMsg msg)     // 0x7E02
        {
            DeviceData device = ds.DeviceList.FindDeviceByEnumId(msg.SrcDestId);
            if ((device != null) && (msg.CmdId == CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REP))
            {
                // configure for input, else configure for slot
                if (!msg.MeterFlag)
                {
                    // copy the signal levels of the input channels to local data
                    for (int i = 0; (i < msg.NumChans) && (i < device.AudioInput.Channels.Count); i++)
                    {
                        ((AudioInputChanData)device.AudioInput.Channels[i]).SignalLevel.CurrentValue = msg.SignalLevelCnt[i];

                    }
                }
                // meter flag true means input is meter, else input is slot
                else
                {
                    // copy the signal levels of the audio slots to local data
                    for (int i = 0; (i < msg.NumChans) && (i < ds.Network.AudioSlotList.Count); i++)
                    {
                        ((AudioSlotInfo)ds.Network.AudioSlotList[i]).AutoModeSignalLevel.CurrentValue = msg.SignalLevelCnt[i];
                    }
                }
            }
        }
        #endregion

        #region Process Received SAX All-Frame Messages
        /// <summary>This function processes the AppAllFrameModuleTypeSettingsMsg (SAX all-frame module type settings.)</summary>
        /// <param name="msg">AppAllFrameModuleTypeSettingsMsg object that was received.</param>
        public void ProcessAppAllFrameModuleTypeSettingsMsg(AppAllFrameModuleTypeSettingsMsg msg)   // 0x0004
        {
            DeviceData device = ds.DeviceList.FindDeviceByEnumId(msg.SrcDestId);
            if ((device != null) && (msg.CmdId == CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REP))
            {
                for (int i = 0; (i < msg.NumModuleSlots) && (i < device.Standard.AllFrameModuleSlotList.Count); i++)
                {
                    ((AllFrameModuleSlotData)device.Standard.AllFrameModuleSlotList[i]).ModuleType.CurrentValue = 
                        (ModuleTypeId)msg.ModuleType[i];
                }
            }
        }

        /// <summary>This function processes the AppAllFrameStatusMsg (SAX all-frame status.)</summary>
        /// <param name="msg">AppAllFrameStatusMsg object that was received.</param>
        public void ProcessAppAllFrameStatusMsg(AppAllFrameStatusMsg msg)                   // 0x0005
        {
            DeviceData device = ds.DeviceList.FindDeviceByEnumId(msg.SrcDestId);
            if ((device != null) && (msg.CmdId == CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REP))
            {
                device.Standard.StandbySoftFlag.CurrentValue = msg.SoftStandbyFlag;
                device.Standard.ThermalWarningFlag.CurrentValue = msg.ReadOnlyFlags[0];
                device.Standard.ThermalErrorFlag.CurrentValue = msg.ReadOnlyFlags[1];
                device.Standard.StandbyHardFlag.CurrentValue = msg.ReadOnlyFlags[2];
                device.Standard.LedDarkModeFlag.CurrentValue = msg.ReadOnlyFlags[3];
                device.Standard.StandbyModeStatusFlag.CurrentValue = msg.ReadOnlyFlags[4];
                // this message is only supported for app versions 5.0 and above, ignore legacy RCI status messages
                if (device.Standard.GetFirmwareRev(FirmwareRevId.APP_FIRMWARE_REV) >= 5.0f)
                {
                    for (int i = 0; (i < msg.ModuleCount) && (i < device.Standard.AllFrameModuleSlotList.Count); i++)
                    {
                        // update with the new switch value (operating switch value is output mode)
                        ((AllFrameModuleSlotData)device.Standard.AllFrameModuleSlotList[i]).ModuleSwitchSetting.CurrentValue = 
                            msg.ModuleSwitchSetting[i];
                    }
                }
            }
        }

        /// <summary>This function processes the AppAllFrameThermalMeasMsg (SAX all-frame thermal measurement.)</summary>
        /// <param name="msg">AppAllFrameThermalMeasMsg object that was received.</param>
        public void ProcessAppAllFrameThermalMeasMsg(AppAllFrameThermalMeasMsg msg)         // 0x0006
        {
            DeviceData device = ds.DeviceList.FindDeviceByEnumId(msg.SrcDestId);
            if ((device != null) && (msg.CmdId == CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REP))
            {
                device.Standard.ThermalMeasurementMain.CurrentValue = msg.MeasVals[0];
            }
        }

        /// <summary>This function processes the AppAllFrameFanMeasMsg (SAX all-frame fan measurement.)</summary>
        /// <param name="msg">AppAllFrameFanMeasMsg object that was received.</param>
        public void ProcessAppAllFrameFanMeasMsg(AppAllFrameFanMeasMsg msg)                  // 0x0007
        {
            DeviceData device = ds.DeviceList.FindDeviceByEnumId(msg.SrcDestId);
            if ((device != null) && (msg.CmdId == CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REP))
            {
                for (byte fanNum = 0; (fanNum < msg.NumMeas) && (fanNum < device.Standard.FanMeasurementList.Count); fanNum++)
                {
                    ((FanMeasurementData)device.Standard.FanMeasurementList[fanNum]).Speed.CurrentValue = 
                        msg.MeasVals[fanNum];
                }
            }
        }

        /// <summary>This function processes the AppAllFrameModuleRoutingMsg (SAX all-frame module routing.)</summary>
        /// <param name="msg">AppAllFrameModuleRoutingMsg object that was received.</param>
        public void ProcessAppAllFrameModuleRoutingMsg(AppAllFrameModuleRoutingMsg msg)     // 0x0008
        {
            DeviceData device = ds.DeviceList.FindDeviceByEnumId(msg.SrcDestId);
            if ((device != null) && (msg.CmdId == CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REP))
            {
                device.Standard.Uart0SrcSlot.CurrentValue = msg.Uart0SrcSlot;
                device.Standard.Uart1SrcSlot.CurrentValue = msg.Uart1SrcSlot;
                device.Standard.GpioSrcSlot.CurrentValue = msg.GpioSrcSlot;
            }
        }
        #endregion
        #region Process Received AAX_6416 Control Bus Messages
        /// <summary>This function processes the AppDeviceSRConvSettingsMsg (SAX device sample rate converter settings.)</summary>
        /// <param name="msg">AppDeviceSRConvSettingsMsg object that was received.</param>
        public void ProcessAppDeviceSRConvSettingsMsg(AppDeviceSRConvSettingsMsg msg)       // 0x0B14
        {
            DeviceData device = ds.DeviceList.FindDeviceByEnumId(msg.SrcDestId);
            if ((device != null) && (msg.CmdId == CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REP))
            {
                for (int i = 0; i < device.AudioInput.ChannelCt.CurrentValue; i += 2)
                {
                    ((AudioInputChanData)device.AudioInput.Channels[i]).SampleRateConverterFlag.CurrentValue = 
                        msg.ValueFlags[i / 2];
                    ((AudioInputChanData)device.AudioInput.Channels[i + 1]).SampleRateConverterFlag.CurrentValue = 
                        msg.ValueFlags[i / 2];
                }
            }
        }

        /// <summary>This function processes the AppDeviceAesClockSlipErrorStatusMsg (AES clock slip errors.)</summary>
        /// <param name="msg">AppDeviceAesClockSlipErrorStatusMsg object that was received.</param>
        public void ProcessAppDeviceAesClockSlipErrorStatusMsg(AppDeviceAesClockSlipErrorStatusMsg msg)     // 0x0E00
        {
            DeviceData device = ds.DeviceList.FindDeviceByEnumId(msg.SrcDestId);
            if ((device != null) && (msg.CmdId == CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REP))
            {
                for (int i = 0; i < device.AudioInput.ChannelCt.CurrentValue; i += 2)
                {
                    ((AudioInputChanData)device.AudioInput.Channels[i]).AesClockSlipErrFlag.CurrentValue = 
                        msg.ClockSlipErrorFlags[i / 2];
                    ((AudioInputChanData)device.AudioInput.Channels[i + 1]).AesClockSlipErrFlag.CurrentValue = 
                        msg.ClockSlipErrorFlags[i / 2];
                }
            }
        }
        #endregion
        #region Process Received ASI Control Bus Messages
        /// <summary>This function processes the AppClkMasterFlagMsg (ASI card clock master flag.)</summary>
        /// <param name="msg">AppClkMasterFlagMsg object that was received.</param>
        public void ProcessAppClkMasterFlagMsg(AppClkMasterFlagMsg msg)                     // 0x0C10
        {
            DeviceData device = ds.DeviceList.FindDeviceByEnumId(msg.SrcDestId);
            if ((device != null) && (msg.CmdId == CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REP))
            {
                device.Clock.ClkMasterFlag.CurrentValue = msg.ClkMasterFlag;
            }
        }
        #endregion
    }
}
