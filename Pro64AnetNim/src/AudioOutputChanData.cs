/*
 * Models one output channel of a device: its network slot, active flag, gain and attenuation
 * codes, stereo link state and source channel. Changes to these items arrive through
 * OnDataItemChanged, which keeps the dependent items consistent. An absent channel is reset and
 * locked, a slot of 64 or above turns the channel inactive, and every slot or source change
 * recomputes the stereo link for the even/odd channel pair. Init creates the items, and
 * InitComplete replays their first values through the same handlers so the derived state is set
 * from the start.
 */
using Pro64ANetUtil;

namespace Pro64AnetNim
{
    public class AudioOutputChanData : DataStore
    {
        #region Public Interface
        private DataItem<bool> activeFlag;
        private DataItem<byte> anetSlot;
        private DataItem<byte> attenVal;
        private ReadOnlyDataItem<bool> gainCapableFlag;
        private DataItem<byte> gainLevelVal;
        /// <summary>
        /// Zero-based channel index. It picks the stereo partner and is the basis of the one-based
        /// IdText.
        /// </summary>
        private int id;
        private ReadOnlyDataItem<string> idText;
        private ReadOnlyDataItem<bool> presentFlag;
        private ReadOnlyDataItem<bool> stereoLinkFlag;
        private ReadOnlyDataItem<AudioInputChanData> sourceChan;

        public DataItem<bool> ActiveFlag
        {
            get { return this.activeFlag; }
        }

        public DataItem<byte> AnetSlot
        {
            get { return this.anetSlot; }
        }

        public DataItem<byte> AttenVal
        {
            get { return this.attenVal; }
        }

        public ReadOnlyDataItem<bool> GainCapableFlag
        {
            get { return this.gainCapableFlag; }
        }

        public DataItem<byte> GainLevelVal
        {
            get { return this.gainLevelVal; }
        }

        public int Id
        {
            get { return this.id; }
        }

        public ReadOnlyDataItem<string> IdText
        {
            get { return this.idText; }
        }

        public ReadOnlyDataItem<bool> PresentFlag
        {
            get { return this.presentFlag; }
        }

        public ReadOnlyDataItem<AudioInputChanData> SourceChan
        {
            get { return this.sourceChan; }
        }

        public ReadOnlyDataItem<bool> StereoLinkFlag
        {
            get { return this.stereoLinkFlag; }
            set { this.stereoLinkFlag = value; }
        }

        // Device stores the encoded attenuation value (255 = invalid, 0..0xFE => -0 to -127 in 0.5 steps).  
	    // Translate the encoded attenuation to float in dB where -128.0f is an invalid value.
        public float Attenuation_dB
        {
            // Example: an AttenVal of 20 gives -10.0 dB, and 0xFF gives the -128.0 marker.
            get
            {
                float value = -128.0f;
                if (this.AttenVal.Value != 0xFF) {
                    value = -((float)this.AttenVal.Value)/2.0f;
                }
                return value;
            }
            set
            {
                // The range test uses the value as given. So -10.5 passes and then stores 21. A
                // channel that is not gain-capable, or a value above 0 or at -127.5 and below,
                // stores 0.
                if ((gainCapableFlag.Value == true) && (value <= 0.0f && value > -127.5f)) {
                    this.AttenVal.Value = (byte)(-(value*2.0f));
                } else {
                    this.AttenVal.Value = 0;
                }
            }
        }

        // Device stores the encoded gain value (255 = invalid, 0..127 => -32dB to +32dB in 0.5 dB steps).  
	    // Translate the encoded gain to float in dB where -128.0f is an invalid value.
        public float Gain_dB
        {
            // The getter returns 32 minus half the code: 0 gives +32 dB, 20 gives +22 dB and 64
            // gives 0 dB, while 0xFF gives the -128.0 marker.
            get
            {
                float value = -128.0f;
                if (this.GainLevelVal.Value != 0xFF) {
                    float val = (float)this.GainLevelVal.Value;
                    val = (val/2.0f) - 32.0f;
                    value = (float)-val;
                }
                return value;
            }
            set
            {
                // The setter is the inverse of the getter. 10 dB stores 64 - 20 = 44, which reads
                // back as 32 - 22 = 10, and -30 dB stores 124. If the channel is not gain-capable
                // or the value is outside the accepted range, it stores 98 instead.
                if ((gainCapableFlag.Value == true) && (((sbyte)value) > -96 && value < 32.5f)) {
                    this.GainLevelVal.Value = (byte)(64-((sbyte)(value * 2.0f)));
                } else {
                    this.GainLevelVal.Value = 96 + 2;
                }
            }
        }
        #endregion

        #region Init Phase
        public AudioOutputChanData(int chanId) : base("OutChan", chanId)
        {
            id = chanId;
        }

        public override void Init(IDataStore parent)
        {
            this.activeFlag = new DataItem<bool>("ActiveFlag", this, false);
            this.anetSlot = new DataItem<byte>("AnetSlot", this, 0xFF);
            this.attenVal = new DataItem<byte>("AttenVal", this, 0x00);
            this.gainCapableFlag = new ReadOnlyDataItem<bool>("GainCapableFlag", this, false);
            this.gainLevelVal = new DataItem<byte>("GainLevelVal", this, 0x00);
            // IdText is one-based, so channel id 0 shows "1".
            this.idText = new ReadOnlyDataItem<string>("IdText", this, (id + 1).ToString());
            this.presentFlag = new ReadOnlyDataItem<bool>("PresentFlag", this, false);
            this.stereoLinkFlag = new ReadOnlyDataItem<bool>("StereoLinkFlag", this, false);
            // Initial state of stereoLink flag is false.
            this.sourceChan = new ReadOnlyDataItem<AudioInputChanData>("SourceChan", this, null);

            // ReadOnly is set only after presentFlag exists, because the overridden setter reads
            // PresentFlag. While PresentFlag is still false, the setter forces read-only without
            // reading the device's ProhibitUserChanges.
            this.ReadOnly = true;

            base.Init(parent);
        }

        public override void InitComplete()
        {
            // Forcing current-changed events runs the handlers below for the first values.
            // PresentFlag goes first, so an absent channel is cleared and locked before the
            // active-flag and slot handlers run.
            base.InitComplete();
            this.presentFlag.ForceCurrentChanged();
            this.activeFlag.ForceCurrentChanged();
            this.anetSlot.ForceCurrentChanged();
            RefreshStereoLinkData();
        }
        #endregion

        #region Methods
        /// <summary>
        /// Channels pair by flipping the lowest id bit: 4 pairs with 5 and 5 with 4, and the even
        /// id is left. Nothing happens when the device is unknown or either channel of the pair is
        /// outside the channel list. The pair is linked only if this channel's slot is below 64,
        /// its source asks for a stereo link, the left pending slot is exactly one below the right
        /// one, and both channels have a source. For example, slots 10 and 11 link, but 10 and 12
        /// do not. In every other case both flags are cleared, so a call from either channel
        /// updates the whole pair.
        /// </summary>
        public void RefreshStereoLinkData()
        {
            DeviceData connectedDevice = (DeviceData)Device;
            int otherIdMask = Id ^ 0x1;
            if ((connectedDevice != null) && (connectedDevice.AudioOutput.Channels.Count > Id) && (connectedDevice.AudioOutput.Channels.Count > otherIdMask)) {
                AudioOutputChanData left, right;
                if ((this.Id & 0x1) == 0) {
                    left = this;
                    right = (AudioOutputChanData)connectedDevice.AudioOutput.Channels[otherIdMask];
                } else {
                    left = (AudioOutputChanData)connectedDevice.AudioOutput.Channels[otherIdMask];
                    right = this;
                }
                if (this.anetSlot.CurrentValue < 64) {
                    // Find source channel. Assign stereo link to left and right.
                    if ((this.sourceChan.CurrentValue != null) && (this.sourceChan.CurrentValue.StereoLinkFlag.PendingValue == true)) {
                        if ((left.AnetSlot.PendingValue == right.AnetSlot.PendingValue - 1) && (left.SourceChan.CurrentValue != null) && (right.SourceChan.CurrentValue != null)) {
                            left.StereoLinkFlag.CurrentValue = this.sourceChan.CurrentValue.StereoLinkFlag.PendingValue;
                            right.StereoLinkFlag.CurrentValue = this.sourceChan.CurrentValue.StereoLinkFlag.PendingValue;
                        } else {
                            left.StereoLinkFlag.CurrentValue = false;
                            right.StereoLinkFlag.CurrentValue = false;
                        }
                    } else {
                        left.StereoLinkFlag.CurrentValue = false;
                        right.StereoLinkFlag.CurrentValue = false;
                    }
                } else {
                    // No slot assigned, so stereo link must be false.
                    left.StereoLinkFlag.CurrentValue = false;
                    right.StereoLinkFlag.CurrentValue = false;
                }
            }
        }

        /// <summary>
        /// Only current-value changes are acted on, dispatched by item name. The base handler is
        /// always called afterwards, whatever the change type. Assignments made inside these
        /// handlers come back through this method for the items they touch.
        /// </summary>
        public override void OnDataItemChanged(IDataItem di, IDataItemChangeEventArgs e)
        {
            // Keep additional information - presence and stereo link in sync with SourceChan and AnetSlot changes.
            if (e.ChangeType == DataItemChangeTypeId.CURRENT_CHANGED) {
                if (e.Name == "AnetSlot") {
                    anetSlotChanged((byte)e.PreviousValue, (byte)e.CurrentValue);
                } else if (e.Name == "ActiveFlag") {
                    activeFlagChanged((bool)e.PreviousValue, (bool)e.CurrentValue);
                } else if (e.Name == "SourceChan") {
                    sourceChanChanged();
                } else if (e.Name == "PresentFlag") {
                    presentFlagChanged();
                } else if (e.Name == "GainCapableFlag") {
                    // Force the attenuation and gain values to be reevaluated for new meaning.
                    this.gainLevelVal.ForceCurrentChanged();
                    this.attenVal.ForceCurrentChanged();
                }
            }
            base.OnDataItemChanged(di, e);
        }

        private void anetSlotChanged(byte prevValue, byte curValue)
        {
            DeviceData connectedDevice = (DeviceData)Device;

            // A slot of 64 or above turns the channel inactive unless the device reports all
            // channels as always active. The stereo link is recomputed in both cases.
            if (curValue >= 64 && (connectedDevice != null) && (connectedDevice.AudioOutput.ReportChannelsAlwaysActive.CurrentValue == false)) {
                this.ActiveFlag.CurrentValue = false;
            }
            RefreshStereoLinkData();
        }

        private void activeFlagChanged(bool prevValue, bool curValue)
        {
            DeviceData connectedDevice = (DeviceData)Device;
            
            // When the device reports channels as always active, a change to false is pushed back
            // to true. That assignment raises another change with the value true, which this
            // handler leaves alone, so it does not loop.
            if ((connectedDevice != null) && (connectedDevice.AudioOutput.ReportChannelsAlwaysActive.CurrentValue == true) && (curValue == false)) {
                this.ActiveFlag.CurrentValue = true;
            }
        }
        
        private void sourceChanChanged()
        {
            RefreshStereoLinkData();
        }

        /// <summary>
        /// Returns true when either the attenuation code or the gain code still has a change
        /// pending.
        /// </summary>
        public bool IsOutputGainDataItemChangePending()
        {
            bool retVal = false;
            retVal |= this.attenVal.IsChangePending;
            retVal |= this.gainLevelVal.IsChangePending;
            return retVal;
        }

        private void presentFlagChanged()
        {
            // An absent channel gets every item reset to its invalid or empty value and is locked.
            // Setting ReadOnly to false for a present channel may still leave it read-only,
            // because the setter rechecks presence and the device's ProhibitUserChanges.
            if (this.PresentFlag.CurrentValue == false) {
                this.ActiveFlag.CurrentValue = false;
                this.AnetSlot.CurrentValue = 0xFF;
                this.AttenVal.CurrentValue = 0xFF;
                this.GainCapableFlag.CurrentValue = false;
                this.GainLevelVal.CurrentValue = 0xFF;
                this.StereoLinkFlag.CurrentValue = false;
                this.SourceChan.CurrentValue = null;
                this.ReadOnly = true;
            } else {
                this.ReadOnly = false;
            }
        }

        public override bool ReadOnly
        {
            get
            {
                return base.ReadOnly;
            }
            set
            {
                // Only if the receiving channel is present can it ever be read-write.
                if (this.PresentFlag.CurrentValue == true && ((DeviceData)this.Device).ProhibitUserChanges.CurrentValue == false) {
                    base.ReadOnly = value; 
                } else {
                    base.ReadOnly = true;
                }
                if (this.Device != null) {
                    // For these device types the active flag is locked read-only on every call,
                    // whatever value is requested. Nothing here makes it writable again.
                    if (((DeviceData)this.Device).Standard.TypeId.CurrentValue == DeviceTypeId.DEVICE_TYPE_CONSOLE_CARD_0 ||
                        ((DeviceData)this.Device).Standard.TypeId.CurrentValue == DeviceTypeId.DEVICE_TYPE_CONSOLE_CARD_1 ||
                        ((DeviceData)this.Device).Standard.TypeId.CurrentValue == DeviceTypeId.DEVICE_TYPE_ASI_0 ||
                        ((DeviceData)this.Device).Standard.TypeId.CurrentValue == DeviceTypeId.DEVICE_TYPE_REMOTE_CONTROL_INTERFACE_0 ) {
                        this.ActiveFlag.ReadOnly = true;
                    }
                }
            }
        }

        #endregion
    }
}
