/*
 * Handles user change requests on the network store when no hardware is attached. Initialize
 * subscribes to the network's data-item change event and maps item names to static handlers. The
 * handlers decide whether a pending value becomes current. Most flags are accepted as they are. A
 * sample-rate request is accepted only if the clock-master device supports it, and then channels
 * and devices that cannot run at the new rate get pending deactivations. Initialize has to run
 * before StartProcessing, which marks the network as compatible with a network manager.
 */
using Pro64ANetUtil;

namespace Pro64AnetNim.DemoMode
{
    /// <summary>
    /// This class is responsible for Network operations in demo mode.
    /// </summary>
    public class NetworkUserRequestMgr : DataStoreChangeProcessor
    {
        /// <summary>
        /// Event handler initialization.
        /// </summary>
        public override void Initialize(Pro64AnetNimApi apiObj)
        {
            base.Initialize(apiObj);
            // This manager receives every data-item change on the network store. The keys added
            // below are item names, and each handler is chosen by the name of the item that
            // changed.
            apiObj.DS.Network.DataItemChangedEvent.AddEventHandler(this);

            // Create delegates
            _pendingChangeHandler.Add("AutoModeFlag", 
                new DataItemBaseChangeEventHandler.OnDataItemBaseChangedDelegate(autoModeFlagChangeRequest));
            _pendingChangeHandler.Add("CalcSAValuesFlag", 
                new DataItemBaseChangeEventHandler.OnDataItemBaseChangedDelegate(calcSAValuesFlagChangeRequest));
            _pendingChangeHandler.Add("MuteAllFlag", 
                new DataItemBaseChangeEventHandler.OnDataItemBaseChangedDelegate(muteFlagChangeRequest));
            _pendingChangeHandler.Add("SampleRate", 
                new DataItemBaseChangeEventHandler.OnDataItemBaseChangedDelegate(sampleRateChangeRequest));
            _pendingChangeHandler.Add("SAStoredValueFlag", 
                new DataItemBaseChangeEventHandler.OnDataItemBaseChangedDelegate(saStoredValueFlagChangeRequest));
        }//Initialize()

        public override void StartProcessing()
        {
            base.StartProcessing();

            // Set WordClockMaster Network Manager Compatible.
            Root.Network.NetworkManagerCompatible.CurrentValue = true;
        }//StartProcessing()

        #region Delegates

        private static void autoModeFlagChangeRequest(IDataItem di, IDataItemChangeEventArgs e)
        {
            // The request is accepted at once by copying the pending value to the current value,
            // with no checks. The mute and SA-stored-value handlers do the same.
            di.SetCurrentValue(e.PendingValue);
        }
        private static void muteFlagChangeRequest(IDataItem di, IDataItemChangeEventArgs e)
        {
            di.SetCurrentValue(e.PendingValue);
        }
        private static void calcSAValuesFlagChangeRequest(IDataItem di, IDataItemChangeEventArgs e)
        {
        }
        private static void saStoredValueFlagChangeRequest(IDataItem di, IDataItemChangeEventArgs e)
        {
            di.SetCurrentValue(e.PendingValue);
        }
        private static void sampleRateChangeRequest(IDataItem di, IDataItemChangeEventArgs e)
        {
            // The request is rejected with API_ERROR_CHANGE_DENIED when no clock-master device is
            // set, because the capability check needs one.
            DeviceData clockMaster = ((RootDataStore)(di.Parent.Root)).Network.ClockMasterDev.CurrentValue;
            if (clockMaster == null)
            {
                di.OnError(ApiErrorId.API_ERROR_CHANGE_DENIED);
                return;
            }

            SampleRateId masterPendingRate = (SampleRateId)e.PendingValue;
            bool supported = false;

            // Each supported rate maps to one bit of the master's SampleRateCapableFlags, from bit
            // 0 for 44.1 kHz up to bit 5 for 192 kHz. Any rate that is not listed leaves supported
            // false.
            switch (masterPendingRate)
            {
                case SampleRateId.SAMPLE_RATE_044_1:
                    if (clockMaster.Clock.SampleRateCapableFlags.Get(0))
                    {
                        supported = true;
                    }
                    break;
                case SampleRateId.SAMPLE_RATE_048_0:
                    if (clockMaster.Clock.SampleRateCapableFlags.Get(1))
                    {
                        supported = true;
                    }
                    break;
                case SampleRateId.SAMPLE_RATE_088_2:
                    if (clockMaster.Clock.SampleRateCapableFlags.Get(2))
                    {
                        supported = true;
                    }
                    break;
                case SampleRateId.SAMPLE_RATE_096_0:
                    if (clockMaster.Clock.SampleRateCapableFlags.Get(3))
                    {
                        supported = true;
                    }
                    break;
                case SampleRateId.SAMPLE_RATE_176_4:
                    if (clockMaster.Clock.SampleRateCapableFlags.Get(4))
                    {
                        supported = true;
                    }
                    break;
                case SampleRateId.SAMPLE_RATE_192_0:
                    if (clockMaster.Clock.SampleRateCapableFlags.Get(5))
                    {
                        supported = true;
                    }
                    break;
            }//switch

            if (!supported)
            {
                // Nothing has been written yet, so the network's current rate stays as it was.
                di.OnError(ApiErrorId.API_ERROR_DEVICE_NOT_CAPABLE);
                return;
            }

            ((RootDataStore)(di.Parent.Root)).Network.SampleRate.CurrentValue = masterPendingRate;

            //
            // Now go through the devices and unmap all inputs and outputs that are
            // not capable of the new sample rate.
            //
            byte dataCt = 64;
            // Only 64, 32 or 16 slots are usable, depending on the new rate. 44.1 and 48 kHz
            // keep the default of 64, 88.2 and 96 kHz allow 32, and 176.4 and 192 kHz allow 16.
            switch (masterPendingRate)
            {
                case SampleRateId.SAMPLE_RATE_088_2:
                case SampleRateId.SAMPLE_RATE_096_0:
                    dataCt = 32;
                    break;
                case SampleRateId.SAMPLE_RATE_176_4:
                case SampleRateId.SAMPLE_RATE_192_0:
                    dataCt = 16;
                    break;
            }//end switch
            foreach (DeviceData dev in ((RootDataStore)(di.Parent.Root)).DeviceList)
            {
                // Invalid slots
                foreach (AudioInputChanData chan in dev.AudioInput.Channels)
                {
                    // The slot test uses the pending value. For example, at 192 kHz dataCt is 16,
                    // so a channel on slot 20 gets a pending ActiveFlag of false, while a channel
                    // on slot 15 is left alone.
                    if (chan.AnetSlot.PendingValue >= dataCt)
                    {
                        chan.ActiveFlag.PendingValue = false;
                    }
                }//foreach channel
                // Only DEVICE_TYPE_REMOTE_CONTROL_INTERFACE_0 devices have their monitor output
                // slot checked. An out-of-range slot is set pending to 255.
                if (dev.Standard.TypeId.CurrentValue == DeviceTypeId.DEVICE_TYPE_REMOTE_CONTROL_INTERFACE_0)
                {
                    if (dev.Standard.RciMonitorOutputSlot.PendingValue >= dataCt)
                    {
                        dev.Standard.RciMonitorOutputSlot.PendingValue = 255;
                    }
                }//if RCI

                // The device's own capability bit is found from the numeric value of the network
                // SampleRate enum minus one. If that bit is clear, every input and output of the
                // device is deactivated as a pending change, whatever its slot.
                if (!(dev.Clock.SampleRateCapableFlags.CurrentValue[
                        (int)(((RootDataStore)(di.Parent.Root)).Network.SampleRate.CurrentValue) - 1]))
                {
                    // THis clock cannot run at the master clock's sample rate, so
                    // disable all inputs and outputs.
                    foreach (AudioInputChanData chan in dev.AudioInput.Channels)
                    {
                        chan.ActiveFlag.PendingValue = false;
                    }
                    foreach (AudioOutputChanData chan in dev.AudioOutput.Channels)
                    {
                        chan.ActiveFlag.PendingValue = false;
                    }
                }//if device unsupported rate


            }//foreach device

        }//sampleRateChangeRequest()
        #endregion Delegates
    }//class



}
