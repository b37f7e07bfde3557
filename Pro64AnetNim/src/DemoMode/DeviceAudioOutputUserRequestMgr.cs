using Pro64ANetUtil;

namespace Pro64AnetNim.DemoMode
{
    public class DeviceAudioOutputUserRequestMgr : DeviceDataStoreChangeProcessor
    {
        public override void Initialize(Pro64AnetNimApi apiObj)
        {
            // Handlers are registered before base.Initialize and keyed by data item name. The
            // filter limits them to items whose path contains /AudioOut/.
            this._includeAnyFilter = new string[] { "/AudioOut/" };
            _pendingChangeHandler.Add("BaseSlot", new DataItemBaseChangeEventHandler.OnDataItemBaseChangedDelegate(baseSlotChangeRequest));
            _pendingChangeHandler.Add("ManualAnetRxCfg", new DataItemBaseChangeEventHandler.OnDataItemBaseChangedDelegate(manualAnetRxCfgChangeRequest));
            _pendingChangeHandler.Add("ActiveFlag", new DataItemBaseChangeEventHandler.OnDataItemBaseChangedDelegate(activeFlagChangeRequest));
            _pendingChangeHandler.Add("AnetSlot", new DataItemBaseChangeEventHandler.OnDataItemBaseChangedDelegate(anetSlotChangeRequest));
            _pendingChangeHandler.Add("GainLevelVal", new DataItemBaseChangeEventHandler.OnDataItemBaseChangedDelegate(gainLevelValChangeRequest));
            _pendingChangeHandler.Add("AttenVal", new DataItemBaseChangeEventHandler.OnDataItemBaseChangedDelegate(attenValChangeRequest));
            base.Initialize(apiObj);
        }

        public override void StartProcessing()
        {
            base.StartProcessing();
            // Replays each device's channel count, so listeners see the counts that exist when
            // processing starts.
            foreach (DeviceData device in this.Root.DeviceList) {
                device.AudioOutput.ChannelCt.ForceCurrentChanged();
            }
        }

        private static void baseSlotChangeRequest(IDataItem di, IDataItemChangeEventArgs e) {
            DeviceAudioOutputChangeValidation.ValidateBaseSlot(di, e);
            if (di.IsChangePending) {
                byte value = (byte)e.PendingValue;
                DeviceData device = (DeviceData)di.Parent.Device;
                device.AudioOutput.BaseSlot.CurrentValue = value;
                // Unless the base slot is 0xFE, each channel gets a pending slot of the base plus
                // its id: a base of 8 gives channel 3 slot 11. These are new requests, which
                // anetSlotChangeRequest then handles. The sum is cast to byte, so it wraps past
                // 255.
                if (value != 0xFE) {
                    foreach (AudioOutputChanData channel in device.AudioOutput.Channels) {
                        channel.AnetSlot.PendingValue = (byte)(value + channel.Id);
                    }
                }
            }
        }

        private static void manualAnetRxCfgChangeRequest(IDataItem di, IDataItemChangeEventArgs e)
        {
            DeviceAudioOutputChangeValidation.ValidateManualAnetRxCfg(di, e);
            if (di.IsChangePending) {
                AnetPortConfigId value = (AnetPortConfigId)e.PendingValue;
                DeviceData device = (DeviceData)di.Parent.Device;
                device.AudioOutput.ManualAnetRxCfg.CurrentValue = value;
            }
        }

        private static void activeFlagChangeRequest(IDataItem di, IDataItemChangeEventArgs e)
        {
            DeviceAudioOutputChangeValidation.ValidateActiveFlag(di, e);
            if (di.IsChangePending) {
                bool value = (bool)e.PendingValue;
                DeviceData device = (DeviceData)di.Parent.Device;
                AudioOutputChanData chan = (AudioOutputChanData)di.Parent;
                chan.ActiveFlag.CurrentValue = value;
            }
        }

        private static void anetSlotChangeRequest(IDataItem di, IDataItemChangeEventArgs e)
        {
            DeviceAudioOutputChangeValidation.ValidateAnetSlot(di, e);
            if (di.IsChangePending) {
                byte value = (byte)e.PendingValue;
                DeviceData device = (DeviceData)di.Parent.Device;
                AudioOutputChanData chan = (AudioOutputChanData)di.Parent;
                chan.AnetSlot.CurrentValue = value;
                // A slot at or beyond the network's audio slot count sends a request to make the
                // channel inactive, which then runs through activeFlagChangeRequest.
                if (value >= SlotUtil.getAudioSlotCount((RootDataStore)di.Parent.Root)) {
                    chan.ActiveFlag.PendingValue = false;
                }
                // When the device has ports and its base slot is pending as 0xFE, the port that
                // covers this channel is resynced from its observed base slot. Each port covers 16
                // channels, so channel 35 maps to port 2.
                if (device.Asi.PortList.Count > 0 && device.AudioOutput.BaseSlot.PendingValue == 0xFE) {
                    int asiIdx = chan.Id / 16;
                    AsiPortData asiPort = (AsiPortData)device.Asi.PortList[asiIdx];
                    asiPort.BaseSlot.CurrentValue = asiPort.GetObservedBaseSlot();
                }
            }
        }

        private static void gainLevelValChangeRequest(IDataItem di, IDataItemChangeEventArgs e)
        {
            DeviceAudioOutputChangeValidation.ValidateGainLevelVal(di, e);
            if (di.IsChangePending) {
                byte value = (byte)e.PendingValue;
                AudioOutputChanData chan = (AudioOutputChanData)di.Parent;
                chan.GainLevelVal.CurrentValue = value;
            }
        }

        private static void attenValChangeRequest(IDataItem di, IDataItemChangeEventArgs e)
        {
            DeviceAudioOutputChangeValidation.ValidateAttenVal(di, e);
            if (di.IsChangePending) {
                byte value = (byte)e.PendingValue;
                AudioOutputChanData chan = (AudioOutputChanData)di.Parent;
                chan.AttenVal.CurrentValue = value;
            }
        }
    }
}
