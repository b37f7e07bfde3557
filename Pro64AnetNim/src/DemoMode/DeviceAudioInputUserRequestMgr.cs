namespace Pro64AnetNim.DemoMode
{
    using System;
#if DEBUG
#endif
    using Pro64ANetUtil;
    using Pro64ANetCom.CtrlBusMsg;

    public class DeviceAudioInputUserRequestMgr : DeviceDataStoreChangeProcessor
    {
        public override void Initialize(Pro64AnetNimApi apiObj)
        {
            this._includeAnyFilter = new string[] { @"/AudioIn/" };
            this._pendingChangeHandler.Add("BaseSlot", new DataItemBaseChangeEventHandler.OnDataItemBaseChangedDelegate(baseSlotChangeRequest));
            this._pendingChangeHandler.Add("ManualAnetTxCfg", new DataItemBaseChangeEventHandler.OnDataItemBaseChangedDelegate(manualAnetTxCfgChangeRequest));
            this._pendingChangeHandler.Add("ActiveFlag", new DataItemBaseChangeEventHandler.OnDataItemBaseChangedDelegate(activeFlagChangeRequest));
            this._pendingChangeHandler.Add("AnetSlot", new DataItemBaseChangeEventHandler.OnDataItemBaseChangedDelegate(anetSlotChangeRequest));
            this._pendingChangeHandler.Add("Label", new DataItemBaseChangeEventHandler.OnDataItemBaseChangedDelegate(labelChangeRequest));
            this._pendingChangeHandler.Add("Mic48VFlag", new DataItemBaseChangeEventHandler.OnDataItemBaseChangedDelegate(mic48VFlagChangeRequest));
            this._pendingChangeHandler.Add("MicGain", new DataItemBaseChangeEventHandler.OnDataItemBaseChangedDelegate(micGainChangeRequest));
            this._pendingChangeHandler.Add("MicLowCutFlag", new DataItemBaseChangeEventHandler.OnDataItemBaseChangedDelegate(micLowCutFlagChangeRequest));
            this._pendingChangeHandler.Add("MicPadFlag", new DataItemBaseChangeEventHandler.OnDataItemBaseChangedDelegate(micPadFlagChangeRequest));
            this._pendingChangeHandler.Add("MicPhaseFlag", new DataItemBaseChangeEventHandler.OnDataItemBaseChangedDelegate(micPhaseFlagChangeRequest));
            this._pendingChangeHandler.Add("MuteFlag", new DataItemBaseChangeEventHandler.OnDataItemBaseChangedDelegate(muteFlagChangeRequest));
            this._pendingChangeHandler.Add("SampleRateConverterFlag", new DataItemBaseChangeEventHandler.OnDataItemBaseChangedDelegate(sampleRateConverterFlagChangeRequest));
            this._pendingChangeHandler.Add("StereoLinkFlag", new DataItemBaseChangeEventHandler.OnDataItemBaseChangedDelegate(stereoLinkFlagChangeRequest));
            base.Initialize(apiObj);

        }

        //
        // Processing interface overrides
        //
        public override void StartProcessing()
        {
            // Do this first so the device list is complete
            base.StartProcessing();

            // Make sure everyone is initialized all the AudioInput channels, even if there
            //  aren't any
            foreach (DeviceData devData in this.Root.DeviceList)
            {
                devData.AudioInput.ChannelCt.ForceCurrentChanged();
            }
        }
        //
        // Pending request handlers
        //

        // Device level
        private static void baseSlotChangeRequest(IDataItem di, IDataItemChangeEventArgs e)
        {
            if (((DeviceData)di.Parent.Device).AllowUserChangeProcessing.CurrentValue == true)
            {
                DeviceAudioInputChangeValidation.ValidateBaseSlot(di, e);

                if (di.IsChangePending)
                {
                    byte baseSlot = (byte)e.PendingValue;
                    DeviceData devData = (DeviceData)di.Parent.Device;

                    if (baseSlot != 0xfe)
                    {
                        foreach (AudioInputChanData audInData in devData.AudioInput.Channels)
                        {
                            // go ahead and disable before changing slot b/c the individual
                            //   check that normally disables the active flag doesn't cause
                            //   a Set Channel msg to the Device because we don't want to
                            //   spam the device with a bunch of unnecessary messages.
                            audInData.ActiveFlag.PendingValue = false;
                            audInData.AnetSlot.PendingValue = (byte)(baseSlot + audInData.Id);
                        }
                    }
                    devData.AudioInput.BaseSlot.CurrentValue = baseSlot;
                }
            }
        }
        private static void manualAnetTxCfgChangeRequest(IDataItem di, IDataItemChangeEventArgs e)
        {
            DeviceAudioInputChangeValidation.ValidateManualAnetTxCfg(di, e);
            if (di.IsChangePending)
            {
                AnetPortConfigId anetTxCfg = (AnetPortConfigId)e.PendingValue;
                DeviceData devData = (DeviceData)di.Parent.Device;
                devData.AudioInput.ManualAnetTxCfg.CurrentValue = anetTxCfg;
            }
        }

        // Individual channel
        private static void activeFlagChangeRequest(IDataItem di, IDataItemChangeEventArgs e)
        {
            if (((DeviceData)di.Parent.Device).AllowUserChangeProcessing.CurrentValue == true)
            {
                DeviceAudioInputChangeValidation.ValidateActiveFlag(di, e);
                if (di.IsChangePending)
                {
                    AudioInputChanData audioInChanData = (AudioInputChanData)di.Parent;
                    bool activeFlag = (bool)e.PendingValue;
                    DeviceData devData = (DeviceData)di.Parent.Device;
                    AudioInputChanData audioin2 = (AudioInputChanData)devData.AudioInput.Channels[audioInChanData.Id ^ 1];
                    audioInChanData.ActiveFlag.CurrentValue = activeFlag;
                    if (!audioInChanData.ActiveFlag.CurrentValue)
                    {
                        if (audioInChanData.StereoLinkFlag.CurrentValue == true)
                        {
                            audioInChanData.StereoLinkFlag.PendingValue = false;
                            audioin2.StereoLinkFlag.PendingValue = false;
                        }
                    }
                }
            }
        }
        private static void anetSlotChangeRequest(IDataItem di, IDataItemChangeEventArgs e)
        {
            byte anetSlot = (byte)e.PendingValue;
            AudioInputChanData audioInChanData = (AudioInputChanData)di.Parent;
            DeviceData devData = (DeviceData)di.Parent.Device;
            if (((DeviceData)di.Parent.Device).AllowUserChangeProcessing.CurrentValue == true)
            {
                DeviceAudioInputChangeValidation.ValidateAnetSlot(di, e);
                if (di.IsChangePending)
                {
                    if (0xff == anetSlot)
                    {
                        if (audioInChanData.ActiveFlag.CurrentValue)
                        {
                            audioInChanData.ActiveFlag.PendingValue = false;
                        }
                        audioInChanData.AnetSlot.CurrentValue = anetSlot;
                    }
                    else
                    {
                        if (anetSlot != audioInChanData.AnetSlot.CurrentValue)
                        {
                            // must iterate manually, as incoming dupe slot change request message assumes 2 channels
                            for (int chanIdx = 0; chanIdx < ((DeviceData)di.Parent.Device).AudioInput.ChannelCt.CurrentValue; chanIdx++)
                            {
                                if (((DeviceData)di.Parent.Device).AudioInput.Channels[chanIdx] != audioInChanData)
                                {
                                    if (((AudioInputChanData)((DeviceData)di.Parent.Device).AudioInput.Channels[chanIdx]).AnetSlot.CurrentValue == anetSlot)
                                    {
                                        ((AudioInputChanData)((DeviceData)di.Parent.Device).AudioInput.Channels[chanIdx]).AnetSlot.PendingValue = 0xff;
                                    }
                                }
                            }

                            if (audioInChanData.ActiveFlag.CurrentValue)
                            {
                                audioInChanData.ActiveFlag.PendingValue = false;
                                audioInChanData.AnetSlot.CurrentValue = anetSlot;
                                audioInChanData.ActiveFlag.PendingValue = true;
                            }
                            else
                            {
                                audioInChanData.AnetSlot.CurrentValue = anetSlot;
                            }
                        }
                        else
                        {
                            audioInChanData.AnetSlot.CurrentValue = anetSlot;
                        }
                    }
                }
            }
        }
        private static void labelChangeRequest(IDataItem di, IDataItemChangeEventArgs e)
        {
            DeviceAudioInputChangeValidation.ValidateLabel(di, e);
            if (di.IsChangePending)
            {
                string label = ((string)e.PendingValue);
                AudioInputChanData audioInChanData = (AudioInputChanData)di.Parent;

                // Process special requests
                if (label != null)
                {
                    // Strip leading and trailing spaces; internal spaces are OK
                    label = label.Trim();

                    // Make sure it isn't too long
                    label = ByteArrayUtil.Truncate(label, (int)0x0010);
                }
                else    // invalid => store empty string
                {
                    label = "";
                }

                audioInChanData.Label.CurrentValue = label;
            }
        }
        private static void muteFlagChangeRequest(IDataItem di, IDataItemChangeEventArgs e)
        {
            DeviceAudioInputChangeValidation.ValidateMuteFlag(di, e);
            if (di.IsChangePending)
            {
                bool muteFlag = (bool)e.PendingValue;
                AudioInputChanData audioInChanData = (AudioInputChanData)di.Parent;

                audioInChanData.MuteFlag.CurrentValue = muteFlag;
            }
        }
        private static void stereoLinkFlagChangeRequest(IDataItem di, IDataItemChangeEventArgs e)
        {
            if (((DeviceData)di.Parent.Device).AllowUserChangeProcessing.CurrentValue == true)
            {
                DeviceAudioInputChangeValidation.ValidateStereoLinkFlag(di, e);
                if (di.IsChangePending)
                {
                    bool stereoLinkFlag = (bool)e.PendingValue;
                    AudioInputChanData audioInChanData = (AudioInputChanData)di.Parent;
                    DeviceData devData = (DeviceData)di.Parent.Device;
                    AudioInputChanData audioInChanData2 = (AudioInputChanData)devData.AudioInput.Channels[audioInChanData.Id ^ 1];

                    // set in the channels that are linked
                    audioInChanData.StereoLinkFlag.CurrentValue = stereoLinkFlag;
                    audioInChanData2.StereoLinkFlag.CurrentValue = stereoLinkFlag;
                }
            }
        }
        private static void sampleRateConverterFlagChangeRequest(IDataItem di, IDataItemChangeEventArgs e)
        {
            DeviceAudioInputChangeValidation.ValidateSampleRateConverterFlag(di, e);
            if (di.IsChangePending)
            {
                bool sampleRateConverterFlag = (bool)e.PendingValue;
                AudioInputChanData audioInChanData = (AudioInputChanData)di.Parent;
                DeviceData devData = (DeviceData)di.Parent.Device;

                // set it in the channel being processed
                audioInChanData.SampleRateConverterFlag.CurrentValue = sampleRateConverterFlag;
                // and set it in its linked neighbor
                AudioInputChanData audioInChanData2 = (AudioInputChanData)devData.AudioInput.Channels[audioInChanData.Id ^ 1];
                audioInChanData2.SampleRateConverterFlag.CurrentValue = sampleRateConverterFlag;
            }
        }

        // Channel Source Section (micPhase, micLowCut, micPad, mic48V, micGain)
        private static void micPhaseFlagChangeRequest(IDataItem di, IDataItemChangeEventArgs e)
        {
            DeviceAudioInputChangeValidation.ValidateMicPhaseFlag(di, e);
            if (di.IsChangePending)
            {
                bool micPhaseFlag = (bool)e.PendingValue;
                AudioInputChanData audioInChanData = (AudioInputChanData)di.Parent;
                DeviceData devData = (DeviceData)di.Parent.Device;

                audioInChanData.MicPhaseFlag.CurrentValue = micPhaseFlag;
            }
        }
        private static void micLowCutFlagChangeRequest(IDataItem di, IDataItemChangeEventArgs e)
        {
            DeviceAudioInputChangeValidation.ValidateMicLowCutFlag(di, e);
            if (di.IsChangePending)
            {
                bool micLowCutFlag = (bool)e.PendingValue;
                AudioInputChanData audioInChanData = (AudioInputChanData)di.Parent;
                DeviceData devData = (DeviceData)di.Parent.Device;

                audioInChanData.MicLowCutFlag.CurrentValue = micLowCutFlag;
            }
        }
        private static void micPadFlagChangeRequest(IDataItem di, IDataItemChangeEventArgs e)
        {
            DeviceAudioInputChangeValidation.ValidateMicPadFlag(di, e);
            if (di.IsChangePending)
            {
                bool micPadFlag = (bool)e.PendingValue;
                AudioInputChanData audioInChanData = (AudioInputChanData)di.Parent;
                DeviceData devData = (DeviceData)di.Parent.Device;

                audioInChanData.MicPadFlag.CurrentValue = micPadFlag;
            }
        }
        private static void mic48VFlagChangeRequest(IDataItem di, IDataItemChangeEventArgs e)
        {
            DeviceAudioInputChangeValidation.ValidateMic48VFlag(di, e);
            if (di.IsChangePending)
            {
                bool mic48VFlag = (bool)e.PendingValue;
                AudioInputChanData audioInChanData = (AudioInputChanData)di.Parent;
                DeviceData devData = (DeviceData)di.Parent.Device;

                audioInChanData.Mic48VFlag.CurrentValue = mic48VFlag;
            }
        }
        private static void micGainChangeRequest(IDataItem di, IDataItemChangeEventArgs e)
        {
            DeviceAudioInputChangeValidation.ValidateMicGain(di, e);
            if (di.IsChangePending)
            {
                byte gain = (byte)e.PendingValue;
                DeviceData devData = (DeviceData)di.Parent.Device;
                AudioInputChanData audioInChanData = (AudioInputChanData)di.Parent;
                AppMicPreAudioSettingsMsg msg = new AppMicPreAudioSettingsMsg(CtrlBusMsgCmdId.CMD_ID_APP_WRITE, 0, 0);
                if (msg.GainValid((byte)(gain + 1)))
                {
                    audioInChanData.MicGain.CurrentValue = gain;
                }
                else
                {
                    di.OnError(ApiErrorId.API_ERROR_CHANGE_DENIED);
                }
            }
        }
    }
}
