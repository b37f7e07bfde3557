/*
 * Checks pending edits to audio input settings and reports a rejected one through di.OnError with
 * an ApiErrorId. Initialize fills a path filter and a table mapping each data item name to one
 * static validator. Each validator casts the pending value from the event args and reaches the
 * channel through di.Parent, and the device and root store through that. It then runs ordered
 * checks where only the first failure is reported. Most checks read PresentFlag and MicPreFlag,
 * which AllFrameModuleSlotData sets and clears as modules are installed and removed.
 */
using Pro64ANetUtil;

namespace Pro64AnetNim
{
    /**
     * \brief Data change processor for monitoring data changes in DeviceData.AudioInput.
     * \ingroup CLASS_GROUP_DATA_STORE
     */
    public class DeviceAudioInputChangeValidation : DeviceDataStoreChangeProcessor
    {
        /**
         * \brief Processor initializer.
         * @param apiObj Reference to the application api object.
         */
        public override void Initialize(Pro64AnetNimApi apiObj)
        {
            // Limits this processor to the "/AudioIn/" part of the store; each key below is a data
            // item name paired with the validator for its pending changes.
            _includeAnyFilter = new string[] {  "/AudioIn/" };
            _validatePendingChangeHandler.Add("BaseSlot", new DataItemBaseChangeEventHandler.OnDataItemBaseChangedDelegate(ValidateBaseSlot));
            _validatePendingChangeHandler.Add("ManualAnetTxCfg", new DataItemBaseChangeEventHandler.OnDataItemBaseChangedDelegate(ValidateManualAnetTxCfg));
            _validatePendingChangeHandler.Add("ActiveFlag", new DataItemBaseChangeEventHandler.OnDataItemBaseChangedDelegate(ValidateActiveFlag));
            _validatePendingChangeHandler.Add("AnetSlot", new DataItemBaseChangeEventHandler.OnDataItemBaseChangedDelegate(ValidateAnetSlot));
            _validatePendingChangeHandler.Add("Label", new DataItemBaseChangeEventHandler.OnDataItemBaseChangedDelegate(ValidateLabel));
            _validatePendingChangeHandler.Add("Mic48VFlag", new DataItemBaseChangeEventHandler.OnDataItemBaseChangedDelegate(ValidateMic48VFlag));
            _validatePendingChangeHandler.Add("MicGain", new DataItemBaseChangeEventHandler.OnDataItemBaseChangedDelegate(ValidateMicGain));
            _validatePendingChangeHandler.Add("MicLowCutFlag", new DataItemBaseChangeEventHandler.OnDataItemBaseChangedDelegate(ValidateMicLowCutFlag));
            _validatePendingChangeHandler.Add("MicPadFlag", new DataItemBaseChangeEventHandler.OnDataItemBaseChangedDelegate(ValidateMicPadFlag));
            _validatePendingChangeHandler.Add("MicPhaseFlag", new DataItemBaseChangeEventHandler.OnDataItemBaseChangedDelegate(ValidateMicPhaseFlag));
            _validatePendingChangeHandler.Add("MuteFlag", new DataItemBaseChangeEventHandler.OnDataItemBaseChangedDelegate(ValidateMuteFlag));
            _validatePendingChangeHandler.Add("SampleRateConverterFlag", new DataItemBaseChangeEventHandler.OnDataItemBaseChangedDelegate(ValidateSampleRateConverterFlag));
            _validatePendingChangeHandler.Add("StereoLinkFlag", new DataItemBaseChangeEventHandler.OnDataItemBaseChangedDelegate(ValidateStereoLinkFlag));

            base.Initialize(apiObj);
        }

        /// <summary>
        /// Checks device-wide AudioInput settings, not a channel. A device without
        /// BaseSlotCapableFlag refuses every value. Otherwise 0xfe skips the range checks, and any
        /// other value must be below 64 and a multiple of ChannelCt. With ChannelCt 4, a value of 8
        /// passes, 6 fails because 6 % 4 is 2, and 64 fails the range check first.
        /// </summary>
        public static void ValidateBaseSlot(IDataItem di, IDataItemChangeEventArgs e)
        {
            byte valueToEval = (byte)e.PendingValue;

            DeviceData dev = (DeviceData)di.Parent.Device;

            if (dev.AudioInput.BaseSlotCapableFlag.CurrentValue == false) di.OnError(ApiErrorId.API_ERROR_CHANGE_DENIED);

            else if (valueToEval != 0xfe)
            {
                if (valueToEval >= 64) di.OnError(ApiErrorId.API_ERROR_CHANGE_DENIED);

                else if ((valueToEval % dev.AudioInput.ChannelCt.CurrentValue) != 0) di.OnError(ApiErrorId.API_ERROR_CHANGE_DENIED);
            }
        }

        public static void ValidateManualAnetTxCfg(IDataItem di, IDataItemChangeEventArgs e)
        {
        }

        /// <summary>
        /// Only switching a channel on is checked, so a false pending value always passes. The
        /// checks run in order and the first failure is reported: Id below ChannelCt, channel
        /// present, pending AnetSlot not 255, device capable of the network sample rate, slot below
        /// the audio slot count, and the auto-mode ownership rule.
        /// </summary>
        public static void ValidateActiveFlag(IDataItem di, IDataItemChangeEventArgs e)
        {
            bool valueToEval = (bool)e.PendingValue;

            if (valueToEval)
            {
                AudioInputChanData chan = (AudioInputChanData)di.Parent;
                DeviceData device = (DeviceData)di.Parent.Device;

                if (chan.Id >= device.AudioInput.ChannelCt.CurrentValue) di.OnError(ApiErrorId.API_ERROR_DEVICE_NOT_CAPABLE);

                else if (chan.PresentFlag.CurrentValue == false) di.OnError(ApiErrorId.API_ERROR_CHANGE_DENIED);

                else if (chan.AnetSlot.PendingValue == 255) di.OnError(ApiErrorId.API_ERROR_SLOT_NOT_INITIALIZED);

                else if (device.Clock.SampleRateCapableFlags.CurrentValue[(int)((RootDataStore)di.Parent.Root).Network.SampleRate.CurrentValue - 1] == false) di.OnError(ApiErrorId.API_ERROR_DEVICE_NOT_CAPABLE);

                else if (chan.AnetSlot.PendingValue >= SlotUtil.getAudioSlotCount((RootDataStore)di.Parent.Root)) di.OnError(ApiErrorId.API_ERROR_INVALID_SLOT);

                else if ((((RootDataStore)di.Parent.Root).Network.AutoModeFlag.CurrentValue) &&
                    SlotUtil.isAudioSlotOwned((RootDataStore)di.Parent.Root, chan.AnetSlot.PendingValue) &&
                    (chan.ActiveFlag.CurrentValue == false)) di.OnError(ApiErrorId.API_ERROR_CHANGE_DENIED);
            }
        }

        /// <summary>
        /// Each failure returns at once, so later checks never report as well. Values 64 to 254 are
        /// OutOfRange, while 255 gets past that gate: 10 and 255 pass it, but 100 fails. Slot count
        /// and ownership are checked only when the pending ActiveFlag is true. Here ownership
        /// refuses the slot regardless of auto mode or current active state.
        /// </summary>
        public static void ValidateAnetSlot(IDataItem di, IDataItemChangeEventArgs e)
        {
            byte valueToEval = (byte)e.PendingValue;

            AudioInputChanData chan = (AudioInputChanData)di.Parent;

            if (chan.PresentFlag.CurrentValue == false)
            {
                di.OnError(ApiErrorId.API_ERROR_DEVICE_NOT_CAPABLE);
                return;
            }

            if (valueToEval >= 64)
            {
                if (valueToEval != 255)
                {
                    di.OnError(ApiErrorId.API_ERROR_INVALID_SLOT);
                    return;
                }
            }

            if (chan.ActiveFlag.PendingValue == true)
            {
                if (valueToEval >= SlotUtil.getAudioSlotCount((RootDataStore)di.Parent.Root))
                {
                    di.OnError(ApiErrorId.API_ERROR_INVALID_SLOT);
                }
                else if (SlotUtil.isAudioSlotOwned((RootDataStore)di.Parent.Root, valueToEval))
                {
                    di.OnError(ApiErrorId.API_ERROR_CHANGE_DENIED);
                }
            }
        }

        /// <summary>
        /// Any text is accepted for a present channel; if PresentFlag is false the label is refused
        /// with NotAllowed.
        /// </summary>
        public static void ValidateLabel(IDataItem di, IDataItemChangeEventArgs e)
        {
            string valueToEval = (string)e.PendingValue;

            AudioInputChanData chan = (AudioInputChanData)di.Parent;

            if (chan.PresentFlag.CurrentValue == false)
            {
                di.OnError(ApiErrorId.API_ERROR_CHANGE_DENIED);
            }
        }

        /// <summary>
        /// The same presence-only rule as ValidateLabel applies, for either mute value.
        /// </summary>
        public static void ValidateMuteFlag(IDataItem di, IDataItemChangeEventArgs e)
        {
            bool valueToEval = (bool)e.PendingValue;

            AudioInputChanData chan = (AudioInputChanData)di.Parent;

            if (chan.PresentFlag.CurrentValue == false)
            {
                di.OnError(ApiErrorId.API_ERROR_CHANGE_DENIED);
            }
        }

        /// <summary>
        /// Turning the converter off always passes. Turning it on needs a present,
        /// converter-capable channel, each failure reported as NotCapable. It is refused with
        /// ResourceInUse while the device reports this channel as its current clock source.
        /// </summary>
        public static void ValidateSampleRateConverterFlag(IDataItem di, IDataItemChangeEventArgs e)
        {
            bool valueToEval = (bool)e.PendingValue;

            if (valueToEval)
            {
                AudioInputChanData chan = (AudioInputChanData)di.Parent;

                DeviceData device = (DeviceData)chan.Device;

                if (chan.PresentFlag.CurrentValue == false)
                {
                    di.OnError(ApiErrorId.API_ERROR_DEVICE_NOT_CAPABLE);
                }
                else if (chan.IsChannelSampleRateConverterCapable() == false)
                {
                    di.OnError(ApiErrorId.API_ERROR_DEVICE_NOT_CAPABLE);
                }
                else if (device.IsChanCurrentClockSource(chan) == true)
                {
                    di.OnError(ApiErrorId.API_ERROR_AES_SRC_SELECTION_INVALID);
                }
            }
        }

        /// <summary>
        /// Presence is required for both values and its failure is reported as NotCapable; stereo
        /// link capability is checked only when linking is turned on.
        /// </summary>
        public static void ValidateStereoLinkFlag(IDataItem di, IDataItemChangeEventArgs e)
        {
            bool valueToEval = (bool)e.PendingValue;

            AudioInputChanData chan = (AudioInputChanData)di.Parent;

            if (chan.PresentFlag.CurrentValue == false)
            {
                di.OnError(ApiErrorId.API_ERROR_DEVICE_NOT_CAPABLE);
            }
            else if ((valueToEval == true) &&
                (chan.IsChannelStereoLinkCapable() == false))
            {
                di.OnError(ApiErrorId.API_ERROR_CHANGE_DENIED);
            }
        }

        /// <summary>
        /// The four mic flag validators and ValidateMicGain share one rule: the channel must be
        /// present and have MicPreFlag set, with either failure reported as NotAllowed.
        /// AllFrameModuleSlotData.moduleTypeChanged sets both flags for the channels of a
        /// MODULE_MIC_INPUT module and clears them when that module goes.
        /// </summary>
        public static void ValidateMicPhaseFlag(IDataItem di, IDataItemChangeEventArgs e)
        {
            bool valueToEval = (bool)e.PendingValue;

            AudioInputChanData chan = (AudioInputChanData)di.Parent;

            if (chan.PresentFlag.CurrentValue == false)
            {
                di.OnError(ApiErrorId.API_ERROR_CHANGE_DENIED);
            }
            else if (chan.MicPreFlag.CurrentValue == false)
            {
                di.OnError(ApiErrorId.API_ERROR_CHANGE_DENIED);
            }
        }

        /// <summary>
        /// Same present-and-MicPreFlag rule as ValidateMicPhaseFlag.
        /// </summary>
        public static void ValidateMicLowCutFlag(IDataItem di, IDataItemChangeEventArgs e)
        {
            bool valueToEval = (bool)e.PendingValue;

            AudioInputChanData chan = (AudioInputChanData)di.Parent;

            if (chan.PresentFlag.CurrentValue == false)
            {
                di.OnError(ApiErrorId.API_ERROR_CHANGE_DENIED);
            }
            else if (chan.MicPreFlag.CurrentValue == false)
            {
                di.OnError(ApiErrorId.API_ERROR_CHANGE_DENIED);
            }
        }

        /// <summary>
        /// Same present-and-MicPreFlag rule as ValidateMicPhaseFlag.
        /// </summary>
        public static void ValidateMicPadFlag(IDataItem di, IDataItemChangeEventArgs e)
        {
            bool valueToEval = (bool)e.PendingValue;

            AudioInputChanData chan = (AudioInputChanData)di.Parent;

            if (chan.PresentFlag.CurrentValue == false)
            {
                di.OnError(ApiErrorId.API_ERROR_CHANGE_DENIED);
            }
            else if (chan.MicPreFlag.CurrentValue == false)
            {
                di.OnError(ApiErrorId.API_ERROR_CHANGE_DENIED);
            }
        }

        /// <summary>
        /// Same present-and-MicPreFlag rule as ValidateMicPhaseFlag.
        /// </summary>
        public static void ValidateMic48VFlag(IDataItem di, IDataItemChangeEventArgs e)
        {
            bool valueToEval = (bool)e.PendingValue;

            AudioInputChanData chan = (AudioInputChanData)di.Parent;

            if (chan.PresentFlag.CurrentValue == false)
            {
                di.OnError(ApiErrorId.API_ERROR_CHANGE_DENIED);
            }
            else if (chan.MicPreFlag.CurrentValue == false)
            {
                di.OnError(ApiErrorId.API_ERROR_CHANGE_DENIED);
            }
        }

        /// <summary>
        /// Only the channel state decides here, as in ValidateMicPhaseFlag.
        /// </summary>
        public static void ValidateMicGain(IDataItem di, IDataItemChangeEventArgs e)
        {
            byte valueToEval = (byte)e.PendingValue;

            AudioInputChanData chan = (AudioInputChanData)di.Parent;

            if (chan.PresentFlag.CurrentValue == false)
            {
                di.OnError(ApiErrorId.API_ERROR_CHANGE_DENIED);
            }
            else if (chan.MicPreFlag.CurrentValue == false)
            {
                di.OnError(ApiErrorId.API_ERROR_CHANGE_DENIED);
            }
        }
    }
}
