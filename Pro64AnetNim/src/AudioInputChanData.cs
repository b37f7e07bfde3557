/*
 * Holds the settings and status of one audio input channel as named data items in a DataStore
 * node. The constructor records the channel id, and InitComplete creates the items with defaults
 * and forces initial change handling. OnDataItemChanged keeps the items consistent: an absent
 * channel is reset and locked, a slot of 64 or more deactivates it, and stereo link changes
 * refresh output channels on its slot. The helper checks say whether stereo linking, sample rate
 * conversion or pending mic pre-amplifier edits apply, using this channel and its neighbour.
 */
#region Using directives

using Pro64ANetUtil;
#endregion

namespace Pro64AnetNim {
  public class AudioInputChanData : DataStore {
// -------------------------------------------------------------------
#region - Data Items - //

    private DataItem<bool>          activeFlag;
    private ReadOnlyDataItem<bool>  aesClockSlipErrFlag;
    private DataItem<byte>          anetSlot;
    private ReadOnlyDataItem<bool>  dioFlag;
    /// <summary>
    /// Plain zero-based number fixed by the constructor, not a data item, so it raises no change
    /// events.
    /// </summary>
    private int                     id;
    private ReadOnlyDataItem<string> idText;
    private DataItem<string>        label;
    private ReadOnlyDataItem<bool>  micPreFlag;

    private DataItem<bool>          mic48VFlag;
    private DataItem<byte>          micGain;
    private DataItem<bool>          micLowCutFlag;
    private DataItem<bool>          micPadFlag;
    private DataItem<bool>          micPhaseFlag;
    private DataItem<bool>          muteFlag;
    private ReadOnlyDataItem<bool>  presentFlag;
    private DataItem<bool>          sampleRateConverterFlag;
    private ReadOnlyDataItem<byte>  signalLevel;
    private DataItem<bool>          stereoLinkFlag;

    /// <summary>Indcates whether the channel is currently active. TRUE indicates the channel is receiving a signal, but may be muted. </summary>
    public DataItem<bool>          ActiveFlag            {
      get { return activeFlag; }
    }

    /// <summary>Indicates whether an AES3 clock slip error has occured on this channel. TRUE indicates a clock slip error.</summary>
    public ReadOnlyDataItem<bool>  AesClockSlipErrFlag  {
      get { return aesClockSlipErrFlag; }  
    }

    /// <summary>The Adjacent Network Interface slot for reception (for rx channels) or transmission (for tx channels) of AES3 digital audio data. A slot value of 255 indicates that there is no relationship between this channel and an ANI data slot. </summary>
    public DataItem<byte>          AnetSlot              {
      get { return anetSlot; }  
    }

    /// <summary> Indicates whether this channel contains digital audio received using the digital audio interface (DIO). </summary>
    public ReadOnlyDataItem<bool>  DioFlag               {
      get { return dioFlag; }
    }

    /// <summary>The unique identification for the audio input channel. </summary>
    public int Id                                        {
      get { return id; }
    }
    
    /// <summary>The unique string identification for the audio input channel. </summary>
    public ReadOnlyDataItem<string> IdText                {
      get { return idText; }  
    }

    /// <summary>A user defined label for this channel. </summary>
    public DataItem<string>        Label                 {
      get { return label; }
    }

    /// <summary>Indicates whether or not the device to which this channel belongs is capable of set mic pre-amplifer settings (gain, +48V, etc.).</summary>
    public ReadOnlyDataItem<bool>  MicPreFlag            {
      get { return micPreFlag; }  
    }

    /// <summary>Indicates whether mic pre-amplifier phanthom power is turned on (TRUE) OR off (FALSE).  </summary>
    public DataItem<bool>          Mic48VFlag            {
      get { return mic48VFlag; }  
    }

    /// <summary>Indicates the currently requested mic pre-amplifier gain, level returned in dB. The device will apply the closest available setting to what is requested.</summary>
    public DataItem<byte>          MicGain               {
      get { return micGain; }  
    }

    /// <summary>Indicates whether the low cut filter is turned on (TRUE) OR off (FALSE).</summary>
    public DataItem<bool>          MicLowCutFlag         {
      get { return micLowCutFlag; }  
    }

    /// <summary>Indicates whether the input pad is turned on (TRUE) OR off (FALSE).</summary>
    public DataItem<bool>          MicPadFlag            {
      get { return micPadFlag; }
    }

    /// <summary>Indicates whether a 180 degree phase shift is imposed on this channel.</summary>
    public DataItem<bool>          MicPhaseFlag          {
      get { return micPhaseFlag; }  
    }

    /// <summary>Indicates whether this audio channel signal is muted (TRUE).</summary>
    public DataItem<bool>          MuteFlag              {
      get { return muteFlag; }  
    }

    /// <summary> Indicates whether this channel is present (connected). </summary>
    public ReadOnlyDataItem<bool>  PresentFlag           {
      get { return presentFlag; }  
    }

    /// <summary>Indicates whether sample rate conversion is applied to this channel.</summary>
    public DataItem<bool>          SampleRateConverterFlag {
      get { return sampleRateConverterFlag; }
      // The setter replaces the whole data item object, not its value.
      set { sampleRateConverterFlag = value; }
    }

    /// <summary>Reports the instentaneous audio signal level for this channel.</summary>
    public ReadOnlyDataItem<byte>  SignalLevel           {
      get { return signalLevel; }
    }

    /// <summary>Indicates whether or not two mono inputs are stereo linked, TRUE indicates it is a stereo pair.</summary>
    public DataItem<bool>          StereoLinkFlag {
      get { 
        return stereoLinkFlag; 
      }
      set { 
        stereoLinkFlag = value; 
      }
    }

		#endregion // - Data Items - //
// ---------------------------------------------------

    public AudioInputChanData(int chanId) : base("InChan", chanId) {
      // Must be set before InitComplete, which builds IdText from it.
      id        = chanId;
    }

    public override void InitComplete() {
      activeFlag = new DataItem<bool>( "ActiveFlag", this, false );
      aesClockSlipErrFlag = new ReadOnlyDataItem<bool>( "AesClockSlipErrFlag", this, false );
      anetSlot = new DataItem<byte>( "AnetSlot", this, 255 );
      dioFlag = new ReadOnlyDataItem<bool>( "DioFlag", this, false );
      // IdText is one-based: channel id 0 shows as "1", id 5 as "6".
      idText = new ReadOnlyDataItem<string>( "IdText", this, (id + 1).ToString() );
      label = new DataItem<string>( "Label", this, "" );
      micPreFlag = new ReadOnlyDataItem<bool>( "MicPreFlag", this, false );

      mic48VFlag = new DataItem<bool>( "Mic48VFlag", this, false );
      micGain = new DataItem<byte>( "MicGain", this, 0 );
      micLowCutFlag = new DataItem<bool>( "MicLowCutFlag", this, false );
      micPadFlag = new DataItem<bool>( "MicPadFlag", this, false );
      micPhaseFlag = new DataItem<bool>( "MicPhaseFlag", this, false );
      muteFlag = new DataItem<bool>( "MuteFlag", this, false );
      presentFlag = new ReadOnlyDataItem<bool>( "PresentFlag", this, false );
      sampleRateConverterFlag = new DataItem<bool>( "SampleRateConverterFlag", this, false );
      signalLevel = new ReadOnlyDataItem<byte>( "SignalLevel", this, 0 );
      stereoLinkFlag = new DataItem<bool>( "StereoLinkFlag", this, false );

      // Goes through the ReadOnly override below; since PresentFlag was just created false, the
      // node ends up read-only whatever value is passed.
      ReadOnly = true;
      base.InitComplete();

      // Forces change notifications for these four items so OnDataItemChanged runs once with the
      // defaults; for example, slot 255 clears ActiveFlag and an absent channel is reset and
      // locked.
      ActiveFlag.ForceCurrentChanged();
      AnetSlot.ForceCurrentChanged();
      PresentFlag.ForceCurrentChanged();
      StereoLinkFlag.ForceCurrentChanged();
    }

    /// <summary>
    /// Reports pending edits of the five mic pre-amplifier items only when the channel has a mic
    /// pre-amplifier; without one it returns false even if edits are pending.
    /// </summary>
    public bool IsMicPreDataItemChangePending() {
      bool micPreDataItemChanging = false;
      if (micPreFlag.CurrentValue) {
        micPreDataItemChanging |= mic48VFlag.IsChangePending;
        micPreDataItemChanging |= micGain.IsChangePending;
        micPreDataItemChanging |= micLowCutFlag.IsChangePending;
        micPreDataItemChanging |= micPadFlag.IsChangePending;
        micPreDataItemChanging |= micPhaseFlag.IsChangePending;
      }

      return micPreDataItemChanging;
    }

		// ------------------------------------------
    public bool IsChannelStereoLinkCapable() {
      bool channelStereoLinkCapable;
			
      // For example id 4 pairs with 5 and id 5 with 4.
      int adjacentChanId = (Id ^ 1); // The adjacent channel # is one less if odd and one greater if even (this can be calculated by "Exclusive Or with 1"). 
      // Assumes Device is a DeviceData whose AudioInput.Channels holds the neighbour's id.
      AudioInputChanData adjacentChan = (AudioInputChanData) ((DeviceData) Device).AudioInput.Channels[adjacentChanId];

      // All checks use pending values, so they judge the configuration being requested rather than
      // the one in effect.
      if (!ActiveFlag.PendingValue || !adjacentChan.ActiveFlag.PendingValue) // must be active.
        channelStereoLinkCapable = false;
      else if ((AnetSlot.PendingValue & 0x01) != (Id & 0x01) || (adjacentChan.AnetSlot.PendingValue & 0x01) != (adjacentChan.Id & 0x01) )  // the lower channel must be even and higher odd.
        channelStereoLinkCapable = false;
      else if ((AnetSlot.PendingValue & 0xFE) != (adjacentChan.AnetSlot.PendingValue & 0xFE) ) // the slots must be the same.
        channelStereoLinkCapable = false;
      else
        channelStereoLinkCapable = true;

      return channelStereoLinkCapable;
    }

    /// <summary> Indicates whether this channel can use sample rate conversion: the device type supports it and the channel carries digital audio (DIO).</summary>
    public bool IsChannelSampleRateConverterCapable() {
      bool sampleRateConverterCapable = false;

      // Only the DEVICE_TYPE_ALLFRAME_0 device type is checked; every other type returns false.
      if (((DeviceData) Device).Standard.TypeId.CurrentValue == DeviceTypeId.DEVICE_TYPE_ALLFRAME_0 &&
        DioFlag.CurrentValue ) {
        sampleRateConverterCapable = true;
      }

      return sampleRateConverterCapable;
    }

    public override void OnDataItemChanged(IDataItem di, IDataItemChangeEventArgs e) {
      // Only current-value changes are acted on here; every change, pending ones included, still
      // reaches the base class at the end.
      if (e.ChangeType == DataItemChangeTypeId.CURRENT_CHANGED) {
        if (e.Name == "StereoLinkFlag") {
          if (activeFlag.CurrentValue ) {
            // Stereo link changes matter only for an active channel; then each potential output
            // channel listed for this channel's slot refreshes its stereo link data, with AnetSlot
            // used directly as the AudioSlotList index.
            foreach( AudioOutputChanData chan in ((AudioSlotInfo) ((RootDataStore) Root).Network.AudioSlotList[AnetSlot.CurrentValue]).PotentialOutChans)
              chan.RefreshStereoLinkData();
          }
        } else if (e.Name == "ActiveFlag") {
          // A failed activation is logged with the channel's one-based id text and its device.
          if (e.ErrorId != ApiErrorId.API_ERROR_NONE ) {
            ((RootDataStore) Root).Local.LogErrMsg.CurrentValue = "Channel Activation Failed: Channel "
              + IdText.CurrentValue.ToString() + ", Device " + Device.ToString();
          }
        } else if (e.Name== "AnetSlot") {
          anetSlotChanged((byte) e.PreviousValue, (byte) e.CurrentValue);
        } else if (e.Name == "PresentFlag") {
          presentFlagChanged();
        }
      }

		  base.OnDataItemChanged(di, e);
    }

    private void anetSlotChanged(byte prevVal, byte curVal) {
      // Slots 64 and above, including 255 for no slot, deactivate the channel: 63 keeps it active,
      // while 64 or 255 clears ActiveFlag.
      if (curVal >= 64) {
        ActiveFlag.CurrentValue = false;
      }
    }

    private void presentFlagChanged() {
      // When the channel goes absent, every item, read-only ones included, returns to its
      // InitComplete default, with slot 255, and the node becomes read-only.
      if (!presentFlag.CurrentValue) {
        ActiveFlag.CurrentValue = false;
        AesClockSlipErrFlag.CurrentValue = false;
        AnetSlot.CurrentValue = 255;
        DioFlag.CurrentValue = false;
        Label.CurrentValue = "";
        MicPreFlag.CurrentValue = false;
        Mic48VFlag.CurrentValue = false;
        MicGain.CurrentValue = 0;
        MicLowCutFlag.CurrentValue = false;
        MicPadFlag.CurrentValue = false;
        MicPhaseFlag.CurrentValue = false;
        MuteFlag.CurrentValue = false;
        SampleRateConverterFlag.CurrentValue = false;
        SignalLevel.CurrentValue = 0;
        StereoLinkFlag.CurrentValue = false;

        ReadOnly = true;
      } else {
        // A present channel asks to become writable, but the ReadOnly setter still keeps it
        // read-only if the device prohibits user changes.
        ReadOnly = false;
      }
    }

    public override bool ReadOnly {
      get {
        return base.ReadOnly;
      }
      // A false value is honoured only when the channel is present, has a parent device, and that
      // device does not prohibit user changes; otherwise the node stays read-only. Example:
      // present, device found, ProhibitUserChanges false and value false gives writable, while
      // ProhibitUserChanges true gives read-only.
      set {
        DeviceData parentDevice = (DeviceData) Device;
        if (this.PresentFlag.CurrentValue && parentDevice != null && !parentDevice.ProhibitUserChanges.CurrentValue) {
          base.ReadOnly = value;
        } else {
          base.ReadOnly = true;
        }
      }
    }
  }
}
