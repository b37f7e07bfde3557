/*
 * Turns pending user edits to an audio device's input-channel data items into SET control-bus
 * messages for that device. Initialize maps each item name to a handler. When a change to an item
 * under an "/AudioIn/" path is pending, its handler checks the owning device's
 * AllowUserChangeProcessing flag, runs the matching hardware validation, and, if the change is
 * still pending, builds a message addressed to the device's network id. Every handler hands its
 * message off the same way: it writes it to the root store's Local.TxCtrlBusMsg item. A base-slot
 * change on a device that does not process user changes instead renumbers the channels' slot items
 * locally.
 */
using Pro64ANetCom.CtrlBusMsg;
using Pro64ANetUtil;
using System;

namespace Pro64AnetNim.NetworkMode
{
  /// <summary>
  /// Holds no state of its own. It only fills the path filter and the name-to-handler table of the
  /// base change processor, and every handler is static.
  /// </summary>
  public class DeviceAudioInputUserRequestMgr : DeviceDataStoreChangeProcessor
  {
    /// <summary>
    /// Fills the filter and the handler table first and calls base.Initialize last, so both are in
    /// place when the base class initializes.
    /// </summary>
    public override void Initialize(Pro64AnetNimApi apiObj)
    {
      // Limits processing to data items whose path contains "/AudioIn/", so these handlers see
      // only input-channel and input-level items.
      _includeAnyFilter = new string[] { "/AudioIn/" };

      // Keys are data-item names. Adding the same name twice throws if the table is a Dictionary,
      // so each setting has exactly one handler.
      _pendingChangeHandler.Add("BaseSlot", baseSlotChangeRequest);
      _pendingChangeHandler.Add("ManualAnetTxCfg", manualAnetTxCfgChangeRequest);
      _pendingChangeHandler.Add("ActiveFlag", activeFlagChangeRequest);
      _pendingChangeHandler.Add("AnetSlot", anetSlotChangeRequest);
      _pendingChangeHandler.Add("Label", labelChangeRequest);
      _pendingChangeHandler.Add("Mic48VFlag", mic48VFlagChangeRequest);
      _pendingChangeHandler.Add("MicGain", micGainChangeRequest);
      _pendingChangeHandler.Add("MicLowCutFlag", micLowCutFlagChangeRequest);
      _pendingChangeHandler.Add("MicPadFlag", micPadFlagChangeRequest);
      _pendingChangeHandler.Add("MicPhaseFlag", micPhaseFlagChangeRequest);
      _pendingChangeHandler.Add("MuteFlag", muteFlagChangeRequest);
      _pendingChangeHandler.Add("SampleRateConverterFlag", sampleRateConverterFlagChangeRequest);
      _pendingChangeHandler.Add("StereoLinkFlag", stereoLinkFlagChangeRequest);

      base.Initialize(apiObj);
    }

    /// <summary>
    /// The only handler with a path for devices that do not allow user change processing. Those
    /// devices get their channel slots renumbered locally, and no message is sent.
    /// </summary>
    private static void baseSlotChangeRequest(IDataItem di, IDataItemChangeEventArgs e)
    {
      // The cast unboxes, so the pending value must be a boxed byte, or an InvalidCastException is
      // thrown. The same holds for the casts at the top of every handler.
      byte newVal = (byte)e.PendingValue;

      DeviceData dev = (DeviceData)di.Parent.Device;

      if (dev.AllowUserChangeProcessing.CurrentValue)
      {
        // apply device hw validations
        DeviceAudioInputChangeValidation.ValidateBaseSlot(di, e);

        // Checked again after validation, so a change the validator no longer leaves pending sends
        // nothing.
        if (di.IsChangePending)
        {
          // Send Request message to device...
          AppDeviceBaseAudioSlotMsg msg = new AppDeviceBaseAudioSlotMsg(CtrlBusMsgCmdId.CMD_ID_APP_WRITE);

          msg.SrcDestId = dev.Standard.NetworkId.CurrentValue;

          // Only the input slot is taken from the new value. OutputSlot is always sent as 255 by
          // this handler.
          msg.InputSlot = newVal;
          msg.OutputSlot = 255;

          (di.Parent.Root as RootDataStore).Local.TxCtrlBusMsg.CurrentValue = msg;
        }
      }
      else if (newVal != 254)
      {
        // The value 254 skips renumbering entirely. Otherwise the channels get consecutive slots
        // from newVal in enumeration order. For example, a value of 10 with four channels gives
        // slots 10, 11, 12 and 13.
        byte nextVal = newVal;
        foreach (AudioInputChanData channel in dev.AudioInput.Channels)
        {
          // The slot is written as a pending value rather than a current one, so it goes through
          // the normal pending-change path. The byte counter wraps from 255 to 0 in the default
          // unchecked context.
          channel.AnetSlot.PendingValue = nextVal++;
        }
      }
    }

    /// <summary>
    /// Changes only the transmit port configuration. RxPortCfg is always sent as 255. Nothing
    /// happens when the device does not allow user change processing.
    /// </summary>
    private static void manualAnetTxCfgChangeRequest(IDataItem di, IDataItemChangeEventArgs e)
    {
      AnetPortConfigId txPortCfg = (AnetPortConfigId)e.PendingValue;

      DeviceData dev = (DeviceData)di.Parent.Device;

      if (dev.AllowUserChangeProcessing.CurrentValue)
      {
        // apply device hw validations
        DeviceAudioInputChangeValidation.ValidateManualAnetTxCfg(di, e);

        if (di.IsChangePending)
        {
          DeviceAudioInputData devData = di.Parent as DeviceAudioInputData;

          // Send Request message to device...
          AppDeviceManualModeRxTxMsg msg = new AppDeviceManualModeRxTxMsg(CtrlBusMsgCmdId.CMD_ID_APP_WRITE);

          msg.SrcDestId = dev.Standard.NetworkId.CurrentValue;

          msg.TxPortCfg = txPortCfg;
          msg.RxPortCfg = (AnetPortConfigId)255;

          (di.Parent.Root as RootDataStore).Local.TxCtrlBusMsg.CurrentValue = msg;
        }
      }
    }

    /// <summary>
    /// Sends the new active flag for one channel. The channel number is the channel item's Id,
    /// truncated to a byte.
    /// </summary>
    private static void activeFlagChangeRequest(IDataItem di, IDataItemChangeEventArgs e)
    {
      bool newActiveFlag = (bool)e.PendingValue;

      DeviceData dev = (DeviceData)di.Parent.Device;

      if (dev.AllowUserChangeProcessing.CurrentValue)
      {
        // apply device hw validations
        DeviceAudioInputChangeValidation.ValidateActiveFlag(di, e);

        if (di.IsChangePending)
        {
          // di.Parent is assumed to be an AudioInputChanData. If it is any other type, the as-cast
          // yields null and the Id read throws a NullReferenceException. The same holds in the
          // other per-channel handlers.
          AudioInputChanData chData = di.Parent as AudioInputChanData;
          byte chNum = (byte)chData.Id;
          bool activeFlag = newActiveFlag;

          // Send Request message to device...
          AppDeviceActiveAudioInputChanMsg msg = new AppDeviceActiveAudioInputChanMsg(CtrlBusMsgCmdId.CMD_ID_APP_WRITE);

          msg.SrcDestId = dev.Standard.NetworkId.CurrentValue;
          msg.Channel = chNum;
          msg.ActiveFlag = activeFlag;

          (di.Parent.Root as RootDataStore).Local.TxCtrlBusMsg.CurrentValue = msg;
        }
      }
    }

    /// <summary>
    /// Sends a slot assignment for one channel. Only two ranges produce a message: slots below 64,
    /// and the value 255.
    /// </summary>
    private static void anetSlotChangeRequest(IDataItem di, IDataItemChangeEventArgs e)
    {
      byte newVal = (byte)e.PendingValue;

      DeviceData dev = (DeviceData)di.Parent.Device;

      if (dev.AllowUserChangeProcessing.CurrentValue)
      {
        // apply device hw validations
        DeviceAudioInputChangeValidation.ValidateAnetSlot(di, e);

        if (di.IsChangePending)
        {
          AudioInputChanData chData = di.Parent as AudioInputChanData;
          ushort chNum = (ushort)chData.Id;
          byte slotVal = newVal;

          // Send Request message to device...
          AppDeviceAudioInputSlotMsg msg = new AppDeviceAudioInputSlotMsg(CtrlBusMsgCmdId.CMD_ID_APP_WRITE);

          msg.SrcDestId = dev.Standard.NetworkId.CurrentValue;

          // For example, slot 12 on channel 3 sends Slot=12, Channel=3. Values 64 through 254 pass
          // through without any message being sent.
          if (slotVal < 64)
          {
            msg.Slot = slotVal;
            msg.Channel = (byte)chNum;

            (di.Parent.Root as RootDataStore).Local.TxCtrlBusMsg.CurrentValue = msg;
          }
          else if (slotVal == 255)
          {
            // For 255, the message carries the channel's current slot and channel 255, not the
            // pending value.
            msg.Slot = chData.AnetSlot.CurrentValue;
            msg.Channel = (byte)255;

            (di.Parent.Root as RootDataStore).Local.TxCtrlBusMsg.CurrentValue = msg;
          }
        }
      }
    }

    /// <summary>
    /// Sends a channel label as text. The label id is derived from the channel number.
    /// </summary>
    private static void labelChangeRequest(IDataItem di, IDataItemChangeEventArgs e)
    {
      string newVal = (string)e.PendingValue;

      DeviceData dev = (DeviceData)di.Parent.Device;

      if (dev.AllowUserChangeProcessing.CurrentValue)
      {
        // apply device hw validations
        DeviceAudioInputChangeValidation.ValidateLabel(di, e);

        if (di.IsChangePending)
        {
          AudioInputChanData chData = di.Parent as AudioInputChanData;
          ushort chNum = (ushort)chData.Id;
          string label = newVal;

          // Send Request message to device...
          AppDeviceLabelsMsg msg = new AppDeviceLabelsMsg(CtrlBusMsgCmdId.CMD_ID_APP_WRITE);

          msg.SrcDestId = dev.Standard.NetworkId.CurrentValue;

          // The label id is 2 plus the channel number, so channel 0 uses id 2 and channel 5 uses
          // id 7. The sum is computed as an int and then cast to byte, so it wraps past 255.
          msg.LabelId = (DeviceLabelId)(byte)(2 + (byte)chNum);

          // Surrounding whitespace is removed before the 16-limit truncation, so padding does not
          // use up the length. A null label is sent as an empty string rather than failing.
          if (label != null)
          {
            label = label.Trim();
            label = ByteArrayUtil.Truncate(label, 16);
          }
          else
          {
            label = "";
          }

          // The text is sent as bytes produced by ByteArrayUtil.UnicodeToByteArray, not as a .NET
          // string.
          msg.LabelText = ByteArrayUtil.UnicodeToByteArray(label);

          (di.Parent.Root as RootDataStore).Local.TxCtrlBusMsg.CurrentValue = msg;
        }
      }
    }

    /// <summary>
    /// Sends the mute flag for one channel. It is built the same way as the active flag, using the
    /// channel's Id as a byte.
    /// </summary>
    private static void muteFlagChangeRequest(IDataItem di, IDataItemChangeEventArgs e)
    {
      bool newVal = (bool)e.PendingValue;

      DeviceData dev = (DeviceData)di.Parent.Device;

      if (dev.AllowUserChangeProcessing.CurrentValue)
      {
        // apply device hw validations
        DeviceAudioInputChangeValidation.ValidateMuteFlag(di, e);

        if (di.IsChangePending)
        {
          AudioInputChanData chData = di.Parent as AudioInputChanData;
          ushort chNum = (ushort)chData.Id;
          bool muteFlag = newVal;

          // Send Request message to device...
          AppDeviceAudioInputMuteMsg msg = new AppDeviceAudioInputMuteMsg(CtrlBusMsgCmdId.CMD_ID_APP_WRITE);

          msg.SrcDestId = dev.Standard.NetworkId.CurrentValue;
          msg.Channel = (byte)chNum;
          msg.MuteFlag = muteFlag;

          (di.Parent.Root as RootDataStore).Local.TxCtrlBusMsg.CurrentValue = msg;
        }
      }
    }

    /// <summary>
    /// Sends the stereo-link flag for one channel, addressed by the channel's Id truncated to a
    /// byte.
    /// </summary>
    private static void stereoLinkFlagChangeRequest(IDataItem di, IDataItemChangeEventArgs e)
    {
      bool newVal = (bool)e.PendingValue;

      DeviceData dev = (DeviceData)di.Parent.Device;

      if (dev.AllowUserChangeProcessing.CurrentValue)
      {
        // apply device hw validations
        DeviceAudioInputChangeValidation.ValidateStereoLinkFlag(di, e);

        if (di.IsChangePending)
        {
          AudioInputChanData chData = di.Parent as AudioInputChanData;
          ushort chNum = (ushort)chData.Id;
          bool stereoLinkFlag = newVal;

          // Send Request message to device...
          AppDeviceAudioInputStereoLinkFlagMsg msg = new AppDeviceAudioInputStereoLinkFlagMsg(CtrlBusMsgCmdId.CMD_ID_APP_WRITE);

          msg.SrcDestId = dev.Standard.NetworkId.CurrentValue;
          msg.Channel = (byte)chNum;
          msg.StereoLinkFlag = stereoLinkFlag;

          (di.Parent.Root as RootDataStore).Local.TxCtrlBusMsg.CurrentValue = msg;
        }
      }
    }

    /// <summary>
    /// Sample-rate conversion is set per channel pair, so two adjacent channels share one mask and
    /// value index.
    /// </summary>
    private static void sampleRateConverterFlagChangeRequest(IDataItem di, IDataItemChangeEventArgs e)
    {
      bool newVal = (bool)e.PendingValue;

      DeviceData dev = (DeviceData)di.Parent.Device;

      if (dev.AllowUserChangeProcessing.CurrentValue)
      {
        // apply device hw validations
        DeviceAudioInputChangeValidation.ValidateSampleRateConverterFlag(di, e);

        if (di.IsChangePending)
        {
          AudioInputChanData chData = di.Parent as AudioInputChanData;
          // word sized index (shift by 1)
          byte chNum = (byte)(chData.Id >> 1);
          bool srcConvFlag = newVal;

          // Send Request message to device...
          AppDeviceSRConvSettingsMsg msg = new AppDeviceSRConvSettingsMsg(CtrlBusMsgCmdId.CMD_ID_APP_WRITE);

          msg.SrcDestId = dev.Standard.NetworkId.CurrentValue;

          // All mask bits are cleared and only this pair's bit is set, so the message carries a
          // selected setting for one pair only. For example, channels 4 and 5 both map to index 2.
          msg.MaskFlags.SetAll(false);
          msg.MaskFlags[chNum] = true;

          msg.ValueFlags[chNum] = srcConvFlag;

          (di.Parent.Root as RootDataStore).Local.TxCtrlBusMsg.CurrentValue = msg;
        }
      }
    }

    /// <summary>
    /// The four mic flag handlers and the gain handler share one layout. Each fills only entry 0 of
    /// the settings array, sets RemoteGroup to REMOTE_GROUP_OFF and AudioType to 1, and clears all
    /// setting flags before setting their own bits.
    /// </summary>
    private static void micPhaseFlagChangeRequest(IDataItem di, IDataItemChangeEventArgs e)
    {
      bool newVal = (bool)e.PendingValue;

      DeviceData dev = (DeviceData)di.Parent.Device;

      if (dev.AllowUserChangeProcessing.CurrentValue)
      {
        // apply device hw validations
        DeviceAudioInputChangeValidation.ValidateMicPhaseFlag(di, e);

        if (di.IsChangePending)
        {
          AudioInputChanData chData = di.Parent as AudioInputChanData;
          ushort chNum = (ushort)chData.Id;
          bool activeFlag = newVal;

          // Send Request message to device...
          AppMicPreAudioSettingsMsg msg = new AppMicPreAudioSettingsMsg(CtrlBusMsgCmdId.CMD_ID_APP_WRITE, 3);

          msg.SrcDestId = dev.Standard.NetworkId.CurrentValue;

          // The remote group is fixed to REMOTE_GROUP_OFF for every mic preamp setting sent by
          // these handlers.
          msg.RemoteGroup = RemoteCtrlGroupId.REMOTE_GROUP_OFF;

          msg.AudioType = (byte)1;
          // The channel item's Id is used as the slot id of the settings entry.
          msg.MicPreAudioSettings[0].slotId = chNum;

          // All flags are cleared first, so only the setting named by this handler's bits is
          // marked in the entry.
          msg.MicPreAudioSettings[0].audioSettingFlags.SetAll(false);
          // Bit 2 marks phase as the setting carried in this entry, and bit 8 holds its new value.
          // In every mic flag handler the value bit sits 6 above the marker bit.
          msg.MicPreAudioSettings[0].audioSettingFlags.Set(2, true);
          msg.MicPreAudioSettings[0].audioSettingFlags.Set(8, activeFlag);

          (di.Parent.Root as RootDataStore).Local.TxCtrlBusMsg.CurrentValue = msg;
        }
      }
    }

    private static void micLowCutFlagChangeRequest(IDataItem di, IDataItemChangeEventArgs e)
    {
      bool newVal = (bool)e.PendingValue;

      DeviceData dev = (DeviceData)di.Parent.Device;

      if (dev.AllowUserChangeProcessing.CurrentValue)
      {
        // apply device hw validations
        DeviceAudioInputChangeValidation.ValidateMicLowCutFlag(di, e);

        if (di.IsChangePending)
        {
          AudioInputChanData chData = di.Parent as AudioInputChanData;
          ushort chNum = (ushort)chData.Id;
          bool activeFlag = newVal;

          // Send Request message to device...
          AppMicPreAudioSettingsMsg msg = new AppMicPreAudioSettingsMsg(CtrlBusMsgCmdId.CMD_ID_APP_WRITE, 3);

          msg.SrcDestId = dev.Standard.NetworkId.CurrentValue;

          msg.RemoteGroup = RemoteCtrlGroupId.REMOTE_GROUP_OFF;

          msg.AudioType = (byte)1;
          msg.MicPreAudioSettings[0].slotId = chNum;

          msg.MicPreAudioSettings[0].audioSettingFlags.SetAll(false);
          // Bit 3 marks low cut as the carried setting, and bit 9 holds its value.
          msg.MicPreAudioSettings[0].audioSettingFlags.Set(3, true);
          msg.MicPreAudioSettings[0].audioSettingFlags.Set(9, activeFlag);

          (di.Parent.Root as RootDataStore).Local.TxCtrlBusMsg.CurrentValue = msg;
        }
      }
    }

    private static void micPadFlagChangeRequest(IDataItem di, IDataItemChangeEventArgs e)
    {
      bool newVal = (bool)e.PendingValue;

      DeviceData dev = (DeviceData)di.Parent.Device;

      if (dev.AllowUserChangeProcessing.CurrentValue)
      {
        // apply device hw validations
        DeviceAudioInputChangeValidation.ValidateMicPadFlag(di, e);

        if (di.IsChangePending)
        {
          AudioInputChanData chData = di.Parent as AudioInputChanData;
          ushort chNum = (ushort)chData.Id;
          bool activeFlag = newVal;

          // Send Request message to device...
          AppMicPreAudioSettingsMsg msg = new AppMicPreAudioSettingsMsg(CtrlBusMsgCmdId.CMD_ID_APP_WRITE, 3);

          msg.SrcDestId = dev.Standard.NetworkId.CurrentValue;

          msg.RemoteGroup = RemoteCtrlGroupId.REMOTE_GROUP_OFF;

          msg.AudioType = (byte)1;
          msg.MicPreAudioSettings[0].slotId = chNum;

          msg.MicPreAudioSettings[0].audioSettingFlags.SetAll(false);
          // Bit 4 marks pad as the carried setting, and bit 10 holds its value.
          msg.MicPreAudioSettings[0].audioSettingFlags.Set(4, true);
          msg.MicPreAudioSettings[0].audioSettingFlags.Set(10, activeFlag);

          (di.Parent.Root as RootDataStore).Local.TxCtrlBusMsg.CurrentValue = msg;
        }
      }
    }

    private static void mic48VFlagChangeRequest(IDataItem di, IDataItemChangeEventArgs e)
    {
      bool newVal = (bool)e.PendingValue;

      DeviceData dev = (DeviceData)di.Parent.Device;

      if (dev.AllowUserChangeProcessing.CurrentValue)
      {
        // apply device hw validations
        DeviceAudioInputChangeValidation.ValidateMic48VFlag(di, e);

        if (di.IsChangePending)
        {
          AudioInputChanData chData = di.Parent as AudioInputChanData;
          ushort chNum = (ushort)chData.Id;
          bool activeFlag = newVal;

          // Send Request message to device...
          AppMicPreAudioSettingsMsg msg = new AppMicPreAudioSettingsMsg(CtrlBusMsgCmdId.CMD_ID_APP_WRITE, 3);

          msg.SrcDestId = dev.Standard.NetworkId.CurrentValue;

          msg.RemoteGroup = RemoteCtrlGroupId.REMOTE_GROUP_OFF;

          msg.AudioType = (byte)1;
          msg.MicPreAudioSettings[0].slotId = chNum;

          msg.MicPreAudioSettings[0].audioSettingFlags.SetAll(false);
          // Bit 5 marks 48V as the carried setting, and bit 11 holds its value.
          msg.MicPreAudioSettings[0].audioSettingFlags.Set(5, true);
          msg.MicPreAudioSettings[0].audioSettingFlags.Set(11, activeFlag);

          (di.Parent.Root as RootDataStore).Local.TxCtrlBusMsg.CurrentValue = msg;
        }
      }
    }

    /// <summary>
    /// The only handler that reports an error back. A gain rejected by the message's own range
    /// check raises an error instead of being sent.
    /// </summary>
    private static void micGainChangeRequest(IDataItem di, IDataItemChangeEventArgs e)
    {
      byte newGain = (byte)e.PendingValue;

      DeviceData dev = (DeviceData)di.Parent.Device;

      if (dev.AllowUserChangeProcessing.CurrentValue)
      {
        // apply device hw validations
        DeviceAudioInputChangeValidation.ValidateMicGain(di, e);

        if (di.IsChangePending)
        {
          AudioInputChanData chData = di.Parent as AudioInputChanData;
          ushort chNum = (ushort)chData.Id;
          byte gainVal = newGain;

          // Send Request message to device...
          AppMicPreAudioSettingsMsg msg = new AppMicPreAudioSettingsMsg(CtrlBusMsgCmdId.CMD_ID_APP_WRITE, 3);

          // The stored gain is one less than the value sent, so a stored 0 is sent as 1. The check
          // runs on the shifted value, and a stored 255 wraps to 0 before it is checked.
          if (msg.GainValid((byte)(gainVal + 1)))
          {
            msg.SrcDestId = dev.Standard.NetworkId.CurrentValue;

            msg.RemoteGroup = RemoteCtrlGroupId.REMOTE_GROUP_OFF;

            msg.AudioType = (byte)1;
            msg.MicPreAudioSettings[0].slotId = chNum;

            msg.MicPreAudioSettings[0].audioSettingFlags.SetAll(false);
            // Bit 6 marks gain as the setting carried in this entry. The value travels in the gain
            // field rather than in a flag bit.
            msg.MicPreAudioSettings[0].audioSettingFlags.Set(6, true);
            msg.MicPreAudioSettings[0].gain = (byte)(gainVal + 1);

            (di.Parent.Root as RootDataStore).Local.TxCtrlBusMsg.CurrentValue = msg;
          }
          else
          {
            // output error output to host
            di.OnError(ApiErrorId.API_ERROR_CHANGE_DENIED);
          }
        }
      }
    }
  }
}
