/*
 * Validates pending user changes to audio output items before they are applied. Initialize limits
 * events to paths under /AudioOut/ and maps six item names to validators, then calls the base
 * Initialize. Each validator reads the pending value and the owning channel or device. It rejects
 * the change by calling di.OnError with an error id. If no error is raised, the pending value is
 * accepted.
 */
using Pro64ANetUtil;
using System;

namespace Pro64AnetNim
{
    public class DeviceAudioOutputChangeValidation : DeviceDataStoreChangeProcessor
    {
        public override void Initialize(Pro64AnetNimApi apiObj)
        {
            _includeAnyFilter = new String[] { "/AudioOut/" } ;

            //validate pending on pendingmsg

            _validatePendingChangeHandler.Add("BaseSlot", ValidateBaseSlot);
            _validatePendingChangeHandler.Add("ManualAnetRxCfg", ValidateManualAnetRxCfg);
            _validatePendingChangeHandler.Add("ActiveFlag", ValidateActiveFlag);
            _validatePendingChangeHandler.Add("AnetSlot", ValidateAnetSlot);
            _validatePendingChangeHandler.Add("GainLevelVal", ValidateGainLevelVal);
            _validatePendingChangeHandler.Add("AttenVal", ValidateAttenVal);

            base.Initialize(apiObj);
        }

        /// <summary>
        /// Validates the base slot pending value.
        /// </summary>
        /// <param name="di">The di.</param>
        /// <param name="e">The <see cref="IDataItemChangeEventArgs"/> instance containing the event data.</param>
        public static void ValidateBaseSlot(IDataItem di, IDataItemChangeEventArgs e)
        {
            byte cmdId = (byte) e.PendingValue;
            var dev = (DeviceData)di.Parent.Device;

            // A device without base slot capability rejects every base slot value.
            if (!dev.AudioOutput.BaseSlotCapableFlag.CurrentValue)
            {
                di.OnError(ApiErrorId.API_ERROR_CHANGE_DENIED);
                return;
            }

            // The value 254 is always accepted. Any other value must be below 64 and a multiple of
            // the output channel count. For example, with 8 channels, 16 passes while 20 and 64
            // fail.
            if (cmdId != 254) //UnknownSlotNum
            {
                if (cmdId >= 64 || (cmdId % dev.AudioOutput.ChannelCt.CurrentValue) != 0)
                {
                    di.OnError(ApiErrorId.API_ERROR_CHANGE_DENIED);
                }
            }
        }

        public static void ValidateManualAnetRxCfg(IDataItem di, IDataItemChangeEventArgs e)
        {
            var cmdId = (AnetPortConfigId)e.PendingValue;

            // Any configuration id at or above NotSet is rejected.
            if (cmdId >= AnetPortConfigId.MAX_ANET_PORT_CFG)
            {
                di.OnError(ApiErrorId.API_ERROR_CHANGE_DENIED);
            }
        }

        public static void ValidateActiveFlag(IDataItem di, IDataItemChangeEventArgs e)
        {
            bool cmdId = (bool)e.PendingValue;
            var dat = (AudioOutputChanData)di.Parent;
            var dev = (DeviceData)di.Parent.Device;
            // Only requests to turn the flag on are checked, so turning a channel off always
            // passes.
            if (cmdId == true)
            {
                //can not set invalid channel
                if ((int)dat.Id >= dev.AudioOutput.ChannelCt.CurrentValue)
                {
                    di.OnError(ApiErrorId.API_ERROR_DEVICE_NOT_CAPABLE);
                }
                else if (dat.PresentFlag.CurrentValue == false)
                {
                    //can not set inactive channel
                    di.OnError(ApiErrorId.API_ERROR_CHANGE_DENIED);
                } 
                else if ((dat.AnetSlot.PendingValue == 255) && (bool) cmdId == true)
                {
                    //needs a valid slot number to make this channel active
                    di.OnError(ApiErrorId.API_ERROR_SLOT_NOT_INITIALIZED);
                    return;
                }
                else if (dev.Clock.SampleRateCapableFlags.CurrentValue[(int) ((RootDataStore)di.Parent.Root).Network.SampleRate.CurrentValue -1] == false)
                {
                    //can not set up this device for this sample rate
                    di.OnError(ApiErrorId.API_ERROR_DEVICE_NOT_CAPABLE);
                }
                else if (dat.AnetSlot.PendingValue >= SlotUtil.getAudioSlotCount((RootDataStore)di.Parent.Root))
                {
                    // can not set to valid point: slot number needs to be less than slot count or 255 only
                    di.OnError(ApiErrorId.API_ERROR_CHANGE_DENIED);
                }

            }
        }

        /// <summary>
        /// Validates the anet slot pending value.
        /// </summary>
        /// <param name="di">The di.</param>
        /// <param name="e">The <see cref="IDataItemChangeEventArgs"/> instance containing the event data.</param>
        public static void ValidateAnetSlot(IDataItem di, IDataItemChangeEventArgs e)
        {
            byte slotNum = (byte)e.PendingValue;
            var dat = (AudioOutputChanData)di.Parent;
            //present needs to be set if slot number is valid
            if (dat.PresentFlag.CurrentValue == false)
            {
                di.OnError(ApiErrorId.API_ERROR_CHANGE_DENIED);
                return;
            }

            // The allowed slots are 0 to 63, plus 255. For example, 63 and 255 pass, while 64
            // fails.
            if (slotNum >= 64 && slotNum != 255)
            {
                di.OnError(ApiErrorId.API_ERROR_CHANGE_DENIED);
                return;
            }

            // DEVICE_TYPE_REMOTE_CONTROL_INTERFACE_0 devices reject every slot change that passes
            // the range checks.
            if (((DeviceData)di.Parent.Device).Standard.TypeId.CurrentValue == DeviceTypeId.DEVICE_TYPE_REMOTE_CONTROL_INTERFACE_0)
            {
                di.OnError(ApiErrorId.API_ERROR_DEVICE_NOT_CAPABLE);
            }
        }

        /// <summary>
        /// Validates the gain level val pending value.
        /// </summary>
        /// <param name="di">The di.</param>
        /// <param name="e">The <see cref="IDataItemChangeEventArgs"/> instance containing the event data.</param>
        public static void ValidateGainLevelVal(IDataItem di, IDataItemChangeEventArgs e)
        {
            byte val = (byte)e.PendingValue;
            var dat = (AudioOutputChanData)di.Parent;
            // Presence is checked before gain capability, and a value of 255 is rejected only
            // after both pass.
            if (dat.PresentFlag.CurrentValue == false)
            {
                di.OnError(
                    ApiErrorId.API_ERROR_CHANGE_DENIED);
                return;
            }

            if (dat.GainCapableFlag.CurrentValue == false)
            {
                di.OnError(ApiErrorId.API_ERROR_DEVICE_NOT_CAPABLE);
                return;
            }

            if (val == 255)
            {
                di.OnError(ApiErrorId.API_ERROR_CHANGE_DENIED);
            }
        }

        /// <summary>
        /// Validates the atten value pending value.
        /// </summary>
        /// <param name="di">The di.</param>
        /// <param name="e">The <see cref="IDataItemChangeEventArgs"/> instance containing the event data.</param>
        public static void ValidateAttenVal(IDataItem di, IDataItemChangeEventArgs e)
        {
            byte val = (byte)e.PendingValue;
            var dat = (AudioOutputChanData)di.Parent;
            if (dat.PresentFlag.CurrentValue == false)
            {
                di.OnError(ApiErrorId.API_ERROR_CHANGE_DENIED);
                return;
            }

            // Attenuation is also gated by GainCapableFlag, and it rejects 255 in the same way as
            // gain.
            if( dat.GainCapableFlag.CurrentValue == false)
            {
                di.OnError(ApiErrorId.API_ERROR_DEVICE_NOT_CAPABLE);
                return;
            }

            if (val == 255)
            {
                di.OnError(ApiErrorId.API_ERROR_CHANGE_DENIED);
            }
        }

    }
}
