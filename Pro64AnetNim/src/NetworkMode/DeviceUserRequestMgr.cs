/*
 * Validates user-requested changes to device settings and turns each accepted one into a
 * control-bus message addressed to that device's network id. Initialize registers one static
 * handler per data item name in the base class's pending-change table, and limits the watched
 * items to paths containing /Standard/ or /Clock/. When a watched item gets a pending value, its
 * handler reads the owning DeviceData and checks AllowUserChangeProcessing and any rules for that
 * item. It then assigns a built message to Root.Local.TxCtrlBusMsg. A rejected request calls
 * OnError and returns before any message is assigned; handlers seldom write the local store
 * themselves.
 */
using Pro64ANetCom.CtrlBusMsg;
using Pro64ANetUtil;

namespace Pro64AnetNim.NetworkMode
{
  /// <summary>
  /// The handlers are static and keep no per-instance state. Everything they use comes from the
  /// data item's Parent tree: Device for the target device, and Root for network-wide values and
  /// the transmit item. Each handler unboxes e.PendingValue, so the boxed value must be exactly the
  /// named type, or the cast throws InvalidCastException.
  /// </summary>
  public class DeviceUserRequestMgr : DeviceDataStoreChangeProcessor
  {
    /// <summary>
    /// Initialize device user requests for processing.
    /// </summary>
    /// <param name="apiObj">Root API object</param>
    public override void Initialize(Pro64AnetNimApi apiObj)
    {
      // Only items whose path contains one of these two segments are picked up for processing.
      _includeAnyFilter = new string[2] { "/Standard/", "/Clock/" };
      // Keys are data item names, and each name is paired with one handler below.
      _pendingChangeHandler.Add("AppId", appIdChangeRequest);
      _pendingChangeHandler.Add("BeaconModeFlag", beaconModeFlagChangeRequest);
      _pendingChangeHandler.Add("UserLabel", userLabelChangeRequest);
      _pendingChangeHandler.Add("LocationLabel", locationLabelChangeRequest);
      _pendingChangeHandler.Add("McsSyncModeFlag", mcsSyncModeFlagChangeRequest);
      _pendingChangeHandler.Add("RciMonitorOutputSlot", rciMonitorOutputSlotChangeRequest);
      _pendingChangeHandler.Add("RemoteCtrlGroup", remoteCtrlGroupChangeRequest);
      _pendingChangeHandler.Add("RestoreFactoryDefaultFlag", restoreFactoryDefaultFlagChangeRequest);
      _pendingChangeHandler.Add("PresetId", presetIdChangeRequest);
      _pendingChangeHandler.Add("PresetRecall", presetRecallRequest);
      _pendingChangeHandler.Add("PresetSave", presetSaveRequest);
      _pendingChangeHandler.Add("EditLockFlag", editLockFlagChangeRequest);
      // GpioSrcSlot, Uart0SrcSlot and Uart1SrcSlot all send the same routing message, and each
      // handler fills only its own slot field with the request.
      _pendingChangeHandler.Add("GpioSrcSlot", gpioSrcSlotChangeRequest);
      _pendingChangeHandler.Add("StandbySoftFlag", standbySoftFlagChangeRequest);
      _pendingChangeHandler.Add("InputMeterFlag", inputMeterFlagChangeRequest);
      _pendingChangeHandler.Add("SlotMeterFlag", slotMeterFlagChangeRequest);
      _pendingChangeHandler.Add("Uart0SrcSlot", uart0SrcSlotChangeRequest);
      _pendingChangeHandler.Add("Uart1SrcSlot", uart1SrcSlotChangeRequest);
      // The five Y2 control flags and Y2PadDefeatFlag share one settings message; each writes a
      // different bit index.
      _pendingChangeHandler.Add("Y2DB9CtrlFlag", y2DB9CtrlFlagChangeRequest);
      _pendingChangeHandler.Add("Y2Ctrl01To16Flag", y2Ctrl01To16FlagChangeRequest);
      _pendingChangeHandler.Add("Y2Ctrl17To32Flag", y2Ctrl17To32FlagChangeRequest);
      _pendingChangeHandler.Add("Y2Ctrl33To48Flag", y2Ctrl33To48FlagChangeRequest);
      _pendingChangeHandler.Add("Y2Ctrl49To64Flag", y2Ctrl49To64FlagChangeRequest);
      _pendingChangeHandler.Add("Y2PadDefeatFlag", y2PadDefeatFlagChangeRequest);
      _pendingChangeHandler.Add("ClkMasterFlag", clkMasterFlagChangeRequest);
      _pendingChangeHandler.Add("DesiredClkSource", desiredClkSourceChangeRequest);
      // Called last, so the filter and the full handler table are in place before the base class
      // initializes.
      base.Initialize(apiObj);
    }

    /// <summary>
    /// Processes change to AppId request.
    /// </summary>
    /// <param name="di">Pending change data item</param>
    /// <param name="e">"Item change" event arguments</param>
    private static void appIdChangeRequest(Pro64ANetUtil.IDataItem di, Pro64ANetUtil.IDataItemChangeEventArgs e)
    {
      // The AppId is 16 bits wide, so PendingValue must hold a boxed ushort.
      ushort pendingValue = (ushort)e.PendingValue;
      DeviceData dev = (DeviceData)di.Parent.Device;

      // Check user change processing (disable during file load operations)...
      if (dev.AllowUserChangeProcessing.CurrentValue)
      {
        // Request AppId change using bus message...
        AppDeviceAppIdMsg cbm = new AppDeviceAppIdMsg(CtrlBusMsgCmdId.CMD_ID_APP_WRITE);
        // SrcDestId takes the target device's current network id. Every handler in this class
        // addresses its message this way.
        cbm.SrcDestId = dev.Standard.NetworkId.CurrentValue;
        cbm.AppId = pendingValue;
        // Assigning to TxCtrlBusMsg is how every handler here hands a message off for sending, one
        // message per assignment.
        ((RootDataStore)di.Parent.Root).Local.TxCtrlBusMsg.CurrentValue = cbm;

        // Send command to NC also...
        if (!((RootDataStore)di.Parent.Root).Network.NetworkManagerCompatible.CurrentValue)
        {
          // A new object is built rather than reusing cbm, so the WRITE message that was already
          // handed off is not changed.
          cbm = new AppDeviceAppIdMsg(CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REQ);
          cbm.SrcDestId = dev.Standard.NetworkId.CurrentValue;
          ((RootDataStore)di.Parent.Root).Local.TxCtrlBusMsg.CurrentValue = cbm;
        }
      }
    }

    /// <summary>
    /// Processes change to BeaconModeFlag request.
    /// </summary>
    /// <param name="di">Pending change data item</param>
    /// <param name="e">"Item change" event arguments</param>
    private static void beaconModeFlagChangeRequest(Pro64ANetUtil.IDataItem di, Pro64ANetUtil.IDataItemChangeEventArgs e)
    {
      bool pendingValue = (bool)e.PendingValue;
      DeviceData dev = (DeviceData)di.Parent.Device;

      // Check user change processing (disable during file load operations)...
      if (dev.AllowUserChangeProcessing.CurrentValue)
      {
        // Request BeaconMode change using bus message...
        AppDeviceBeaconFlagMsg cbm = new AppDeviceBeaconFlagMsg(CtrlBusMsgCmdId.CMD_ID_APP_WRITE);

        // No validation is done; any bool goes straight to the device, and the stored beacon flag
        // is not touched here.
        cbm.SrcDestId = dev.Standard.NetworkId.CurrentValue;
        cbm.BeaconFlag = pendingValue;
        ((RootDataStore)di.Parent.Root).Local.TxCtrlBusMsg.CurrentValue = cbm;
      }
    }

    /// <summary>
    /// Processes change to EditLockFlag request.
    /// </summary>
    /// <param name="di">Pending change data item</param>
    /// <param name="e">"Item change" event arguments</param>
    private static void editLockFlagChangeRequest(Pro64ANetUtil.IDataItem di, Pro64ANetUtil.IDataItemChangeEventArgs e)
    {
      bool pendingValue = (bool)e.PendingValue;
      DeviceData dev = (DeviceData)di.Parent.Device;

      // Check user change processing (disable during file load operations)...
      if (dev.AllowUserChangeProcessing.CurrentValue)
      {
        // Request EditLockFlag change using bus message...
        AppDeviceEditLockFlagMsg cbm = new AppDeviceEditLockFlagMsg(CtrlBusMsgCmdId.CMD_ID_APP_WRITE);

        // Sent without further checks; the stored EditLockFlag is left for other code to update.
        cbm.SrcDestId = dev.Standard.NetworkId.CurrentValue;
        cbm.EditLockFlag = pendingValue;
        ((RootDataStore)di.Parent.Root).Local.TxCtrlBusMsg.CurrentValue = cbm;
      }
    }

    /// <summary>
    /// Processes change to Uart0SrcSlot request.
    /// </summary>
    /// <param name="di">Pending change data item</param>
    /// <param name="e">"Item change" event arguments</param>
    private static void uart0SrcSlotChangeRequest(Pro64ANetUtil.IDataItem di, Pro64ANetUtil.IDataItemChangeEventArgs e)
    {
      // Slot numbers are single bytes, so PendingValue must be a boxed byte.
      byte pendingValue = (byte)e.PendingValue;
      DeviceData dev = (DeviceData)di.Parent.Device;

      // Check user change processing (disable during file load operations)...
      if (dev.AllowUserChangeProcessing.CurrentValue)
      {
        // Verify requested value is within range of current data...
        if ((pendingValue > dev.Standard.AllFrameModuleSlotList.Count) && (pendingValue != byte.MaxValue))
        {
          // Accepted values are 0 through AllFrameModuleSlotList.Count inclusive, and 255 always
          // passes. For example, with 4 slots, 4 passes and 5 is rejected. A rejection reports
          // API_ERROR_CHANGE_DENIED on this item and sends nothing.
          di.OnError(ApiErrorId.API_ERROR_CHANGE_DENIED);
          return;
        }

        // Request modifications using bus message...
        AppAllFrameModuleRoutingMsg cbm = new AppAllFrameModuleRoutingMsg(CtrlBusMsgCmdId.CMD_ID_APP_WRITE);

        cbm.SrcDestId = dev.Standard.NetworkId.CurrentValue;
        cbm.Uart0SrcSlot = pendingValue;
        // Uart1SrcSlot and GpioSrcSlot get the fixed value 254 rather than the device's current
        // slots, so only Uart0SrcSlot carries the user's choice.
        cbm.Uart1SrcSlot = 254;
        cbm.GpioSrcSlot = 254;
        // Application firmware below revision 5 gets the older message form. For example, revision
        // 4.9 sets OldMessage and also fills ExtClkSrcSlot with 254, while 5.0 skips this block.
        if (dev.Standard.GetFirmwareRev(FirmwareRevId.APP_FIRMWARE_REV) < 5f)
        {
          cbm.OldMessage = true;
          cbm.ExtClkSrcSlot = 254;
        }
        // Handed off only after the firmware check, so the message is complete when it leaves this
        // handler.
        ((RootDataStore)di.Parent.Root).Local.TxCtrlBusMsg.CurrentValue = cbm;
      }
    }

    /// <summary>
    /// Processes change to Uart1SrcSlot request.
    /// </summary>
    /// <param name="di">Pending change data item</param>
    /// <param name="e">"Item change" event arguments</param>
    private static void uart1SrcSlotChangeRequest(Pro64ANetUtil.IDataItem di, Pro64ANetUtil.IDataItemChangeEventArgs e)
    {
      byte pendingValue = (byte)e.PendingValue;
      DeviceData dev = (DeviceData)di.Parent.Device;

      // Check user change processing (disable during file load operations)...
      if (dev.AllowUserChangeProcessing.CurrentValue)
      {
        // Verify requested value is within range of current data...
        if ((pendingValue > dev.Standard.AllFrameModuleSlotList.Count) && (pendingValue != byte.MaxValue))
        {
          // Same range rule as Uart0SrcSlot: 0 through the slot count, or 255.
          di.OnError(ApiErrorId.API_ERROR_CHANGE_DENIED);
          return;
        }

        // Request modifications using bus message...
        AppAllFrameModuleRoutingMsg cbm = new AppAllFrameModuleRoutingMsg(CtrlBusMsgCmdId.CMD_ID_APP_WRITE);

        cbm.SrcDestId = dev.Standard.NetworkId.CurrentValue;
        // Here Uart0SrcSlot and GpioSrcSlot take 254, and only Uart1SrcSlot carries the request.
        cbm.Uart0SrcSlot = 254;
        cbm.Uart1SrcSlot = pendingValue;
        cbm.GpioSrcSlot = 254;
        // Same firmware split as the other routing handlers: below 5 adds OldMessage and
        // ExtClkSrcSlot 254.
        if (dev.Standard.GetFirmwareRev(FirmwareRevId.APP_FIRMWARE_REV) < 5f)
        {
          cbm.OldMessage = true;
          cbm.ExtClkSrcSlot = 254;
        }
        ((RootDataStore)di.Parent.Root).Local.TxCtrlBusMsg.CurrentValue = cbm;
      }
    }

    /// <summary>
    /// Processes change to GpioSrcSlot request.
    /// </summary>
    /// <param name="di">Pending change data item</param>
    /// <param name="e">"Item change" event arguments</param>
    private static void gpioSrcSlotChangeRequest(Pro64ANetUtil.IDataItem di, Pro64ANetUtil.IDataItemChangeEventArgs e)
    {
      byte pendingValue = (byte)e.PendingValue;
      DeviceData dev = (DeviceData)di.Parent.Device;

      // Check user change processing (disable during file load operations)...
      if (dev.AllowUserChangeProcessing.CurrentValue)
      {
        // Verify requested value is within range of current data...
        if ((pendingValue > dev.Standard.AllFrameModuleSlotList.Count) && (pendingValue != byte.MaxValue))
        {
          // Same range rule as the UART handlers, with the same error code.
          di.OnError(ApiErrorId.API_ERROR_CHANGE_DENIED);
          return;
        }

        // Request modifications using bus message...
        AppAllFrameModuleRoutingMsg cbm = new AppAllFrameModuleRoutingMsg(CtrlBusMsgCmdId.CMD_ID_APP_WRITE);

        cbm.SrcDestId = dev.Standard.NetworkId.CurrentValue;
        // Both UART fields take 254; GpioSrcSlot carries the requested slot.
        cbm.Uart0SrcSlot = 254;
        cbm.Uart1SrcSlot = 254;
        cbm.GpioSrcSlot = pendingValue;
        if (dev.Standard.GetFirmwareRev(FirmwareRevId.APP_FIRMWARE_REV) < 5f)
        {
          cbm.OldMessage = true;
          cbm.ExtClkSrcSlot = 254;
        }
        ((RootDataStore)di.Parent.Root).Local.TxCtrlBusMsg.CurrentValue = cbm;
      }
    }

    /// <summary>
    /// Processes change to InputMeterFlag request.
    /// </summary>
    /// <param name="di">Pending change data item</param>
    /// <param name="e">"Item change" event arguments</param>
    private static void inputMeterFlagChangeRequest(Pro64ANetUtil.IDataItem di, Pro64ANetUtil.IDataItemChangeEventArgs e)
    {
      bool pendingValue = (bool)e.PendingValue;
      DeviceData dev = (DeviceData)di.Parent.Device;

      // Check user change processing (disable during file load operations)...
      if (dev.AllowUserChangeProcessing.CurrentValue)
      {
        // Request modifications using bus message...
        AppDeviceRemoteAudioMeterConfigMsg cbm = new AppDeviceRemoteAudioMeterConfigMsg(CtrlBusMsgCmdId.CMD_ID_APP_WRITE);

        cbm.SrcDestId = dev.Standard.NetworkId.CurrentValue;
        // Only InputMeterFlag is set on this message; SlotMeterFlag keeps whatever a new message
        // object holds.
        cbm.InputMeterFlag = pendingValue;
        ((RootDataStore)di.Parent.Root).Local.TxCtrlBusMsg.CurrentValue = cbm;
        // Unlike most handlers here, this one writes the requested value into the local store
        // right after handing off the message, without anything coming back from the device first.
        dev.Standard.InputMeterFlag.CurrentValue = pendingValue;
      }
    }

    /// <summary>
    /// Processes change to SlotMeterFlag request.
    /// </summary>
    /// <param name="di">Pending change data item</param>
    /// <param name="e">"Item change" event arguments</param>
    private static void slotMeterFlagChangeRequest(Pro64ANetUtil.IDataItem di, Pro64ANetUtil.IDataItemChangeEventArgs e)
    {
      bool pendingValue = (bool)e.PendingValue;
      DeviceData dev = (DeviceData)di.Parent.Device;

      // Check user change processing (disable during file load operations)...
      if (dev.AllowUserChangeProcessing.CurrentValue)
      {
        // Request modifications using bus message...
        AppDeviceRemoteAudioMeterConfigMsg cbm = new AppDeviceRemoteAudioMeterConfigMsg(CtrlBusMsgCmdId.CMD_ID_APP_WRITE);

        cbm.SrcDestId = dev.Standard.NetworkId.CurrentValue;
        // Mirrors the input meter handler; only SlotMeterFlag is set on the message.
        cbm.SlotMeterFlag = pendingValue;
        ((RootDataStore)di.Parent.Root).Local.TxCtrlBusMsg.CurrentValue = cbm;
        // The local store is updated directly here as well, right after the message is handed off.
        dev.Standard.SlotMeterFlag.CurrentValue = pendingValue;
      }
    }

    /// <summary>
    /// Processes change to Soft Standby flag request.
    /// </summary>
    /// <param name="di">Pending change data item</param>
    /// <param name="e">"Item change" event arguments</param>
    private static void standbySoftFlagChangeRequest(Pro64ANetUtil.IDataItem di, Pro64ANetUtil.IDataItemChangeEventArgs e)
    {
      bool pendingValue = (bool)e.PendingValue;
      DeviceData dev = (DeviceData)di.Parent.Device;

      // Check user change processing (disable during file load operations)...
      if (dev.AllowUserChangeProcessing.CurrentValue)
      {
        // Verify change is allowed...
        if (dev.Standard.StandbyHardFlag.CurrentValue || dev.Standard.ThermalErrorFlag.CurrentValue)
        {
          // A soft-standby change is refused while the stored hard-standby flag or the thermal-
          // error flag is set. Either one gives API_ERROR_CHANGE_DENIED, and no message is sent.
          di.OnError(ApiErrorId.API_ERROR_CHANGE_DENIED);
          return;
        }

        // Request Standby change using bus message...
        AppAllFrameStatusMsg cbm = new AppAllFrameStatusMsg(CtrlBusMsgCmdId.CMD_ID_APP_WRITE);

        cbm.SrcDestId = dev.Standard.NetworkId.CurrentValue;
        // Only SoftStandbyFlag is set on the frame status message; no other status field is filled
        // here.
        cbm.SoftStandbyFlag = pendingValue;
        ((RootDataStore)di.Parent.Root).Local.TxCtrlBusMsg.CurrentValue = cbm;
      }
    }

    /// <summary>
    /// Processes change to LABEL_ID_USER request.
    /// </summary>
    /// <param name="di">Pending change data item</param>
    /// <param name="e">"Item change" event arguments</param>
    private static void userLabelChangeRequest(Pro64ANetUtil.IDataItem di, Pro64ANetUtil.IDataItemChangeEventArgs e)
    {
      string pendingValue = (string)e.PendingValue;
      DeviceData dev = (DeviceData)di.Parent.Device;

      // Check user change processing (disable during file load operations)...
      if (dev.AllowUserChangeProcessing.CurrentValue)
      {
        // Request modifications using bus message...
        AppDeviceLabelsMsg cbm = new AppDeviceLabelsMsg(CtrlBusMsgCmdId.CMD_ID_APP_WRITE);

        cbm.SrcDestId = dev.Standard.NetworkId.CurrentValue;
        // Both label handlers use one message type, and LabelId selects which label the text is
        // for.
        cbm.LabelId = DeviceLabelId.LABEL_ID_USER;

        // A null label is sent as an empty string, so the message always carries label text.
        if (pendingValue != null)
        {
          // Whitespace is trimmed before truncation, so it never counts toward the 16 limit that
          // ByteArrayUtil.Truncate applies. For example, "  Rack A  " becomes "Rack A".
          pendingValue = pendingValue.Trim();
          pendingValue = ByteArrayUtil.Truncate(pendingValue, 16);
        }
        else
        {
          pendingValue = "";
        }
        // The label goes out as the byte array that UnicodeToByteArray produces, not as a .NET
        // string.
        cbm.LabelText = ByteArrayUtil.UnicodeToByteArray(pendingValue);
        ((RootDataStore)di.Parent.Root).Local.TxCtrlBusMsg.CurrentValue = cbm;
      }
    }

    /// <summary>
    /// Processes change to LABEL_ID_DEVICE_LOCATION request.
    /// </summary>
    /// <param name="di">Pending change data item</param>
    /// <param name="e">"Item change" event arguments</param>
    private static void locationLabelChangeRequest(Pro64ANetUtil.IDataItem di, Pro64ANetUtil.IDataItemChangeEventArgs e)
    {
      string pendingValue = (string)e.PendingValue;
      DeviceData dev = (DeviceData)di.Parent.Device;

      // Check user change processing (disable during file load operations)...
      if (dev.AllowUserChangeProcessing.CurrentValue)
      {
        // Request modifications using bus message...
        AppDeviceLabelsMsg cbm = new AppDeviceLabelsMsg(CtrlBusMsgCmdId.CMD_ID_APP_WRITE);

        cbm.SrcDestId = dev.Standard.NetworkId.CurrentValue;
        // Same trimming, truncation and null handling as LABEL_ID_USER; only LabelId differs.
        cbm.LabelId = DeviceLabelId.LABEL_ID_DEVICE_LOCATION;

        if (pendingValue != null)
        {
          pendingValue = pendingValue.Trim();
          pendingValue = ByteArrayUtil.Truncate(pendingValue, 16);
        }
        else
        {
          pendingValue = "";
        }
        cbm.LabelText = ByteArrayUtil.UnicodeToByteArray(pendingValue);
        ((RootDataStore)di.Parent.Root).Local.TxCtrlBusMsg.CurrentValue = cbm;
      }
    }

    /// <summary>
    /// Processes change to RciMonitorOutputSlot request.
    /// </summary>
    /// <param name="di">Pending change data item</param>
    /// <param name="e">"Item change" event arguments</param>
    private static void rciMonitorOutputSlotChangeRequest(Pro64ANetUtil.IDataItem di, Pro64ANetUtil.IDataItemChangeEventArgs e)
    {
      byte pendingValue = (byte)e.PendingValue;
      DeviceData dev = (DeviceData)di.Parent.Device;

      // Check user change processing (disable during file load operations)...
      if (dev.AllowUserChangeProcessing.CurrentValue)
      {
        byte newSlot = pendingValue;

        // Verify change is allowed...
        if (dev.Standard.McsSyncModeFlag.CurrentValue)
        {
          // The check reads the stored McsSyncModeFlag, not a pending one. While it is true, any
          // manual slot request is refused with API_ERROR_CHANGE_DENIED.
          di.OnError(ApiErrorId.API_ERROR_CHANGE_DENIED);
          return;
        }

        // Check valid slot range...
        if (newSlot >= SlotUtil.getAudioSlotCount((RootDataStore)di.Parent.Root) && newSlot != byte.MaxValue)
        {
          // Valid slots are 0 up to one less than SlotUtil.getAudioSlotCount, plus 255. For
          // example, with a count of 64, slot 63 passes and slot 64 gets API_ERROR_INVALID_SLOT, a
          // different code from the sync-mode refusal.
          di.OnError(ApiErrorId.API_ERROR_INVALID_SLOT);
          return;
        }

        // Request modifications using bus message...
        AppDeviceRciMonitorOutputSlotMsg cbm = new AppDeviceRciMonitorOutputSlotMsg(CtrlBusMsgCmdId.CMD_ID_APP_WRITE);

        cbm.SrcDestId = dev.Standard.NetworkId.CurrentValue;
        cbm.RciMonitorOutputSlot = newSlot;
        // Because this message carries both fields, every slot request also writes McsSyncModeFlag
        // as false.
        cbm.McsSyncModeFlag = false;
        ((RootDataStore)di.Parent.Root).Local.TxCtrlBusMsg.CurrentValue = cbm;
      }
    }

    /// <summary>
    /// Processes change to McsSyncModeFlag request.
    /// </summary>
    /// <param name="di">Pending change data item</param>
    /// <param name="e">"Item change" event arguments</param>
    private static void mcsSyncModeFlagChangeRequest(Pro64ANetUtil.IDataItem di, Pro64ANetUtil.IDataItemChangeEventArgs e)
    {
      bool pendingValue = (bool)e.PendingValue;
      DeviceData dev = (DeviceData)di.Parent.Device;

      // Check user change processing (disable during file load operations)...
      if (dev.AllowUserChangeProcessing.CurrentValue)
      {
        bool newFlag = pendingValue;

        // Request modifications using bus message...
        AppDeviceRciMonitorOutputSlotMsg cbm = new AppDeviceRciMonitorOutputSlotMsg(CtrlBusMsgCmdId.CMD_ID_APP_WRITE);

        cbm.SrcDestId = dev.Standard.NetworkId.CurrentValue;
        // The message is built before the comparison, but it is dropped if the flag is unchanged.
        cbm.McsSyncModeFlag = newFlag;
        
        // Update TX RCI output slot only if the MCS-sync mode has changed...
        if (newFlag != dev.Standard.McsSyncModeFlag.CurrentValue)
        {
          // The message goes out only when the requested flag differs from the stored one, with
          // the slot field set to 254. Requesting the current value sends nothing and reports no
          // error.
          cbm.RciMonitorOutputSlot = 254;
          ((RootDataStore)di.Parent.Root).Local.TxCtrlBusMsg.CurrentValue = cbm;
        }
      }
    }

    /// <summary>
    /// Processes change to RemoteCtrlGroup request.
    /// </summary>
    /// <param name="di">Pending change data item</param>
    /// <param name="e">"Item change" event arguments</param>
    private static void remoteCtrlGroupChangeRequest(Pro64ANetUtil.IDataItem di, Pro64ANetUtil.IDataItemChangeEventArgs e)
    {
      RemoteCtrlGroupId pendingValue = (RemoteCtrlGroupId)e.PendingValue;
      DeviceData dev = (DeviceData)di.Parent.Device;

      // Check user change processing (disable during file load operations)...
      if (dev.AllowUserChangeProcessing.CurrentValue)
      {
        RemoteCtrlGroupId newRemoteGrp = pendingValue;

        // Request modifications using bus message...
        AppMicPreRemoteCtrlGroupMsg cbm = new AppMicPreRemoteCtrlGroupMsg(CtrlBusMsgCmdId.CMD_ID_APP_WRITE);

        // Sent as a mic-pre message, with the group taken directly from the request.
        cbm.SrcDestId = dev.Standard.NetworkId.CurrentValue;
        cbm.RemoteCtrlGroup = newRemoteGrp;

        // Send to device...
        ((RootDataStore)di.Parent.Root).Local.TxCtrlBusMsg.CurrentValue = cbm;
      }
    }

    /// <summary>
    /// Processes change to RestoreFactoryDefaultFlag request.
    /// </summary>
    /// <param name="di">Pending change data item</param>
    /// <param name="e">"Item change" event arguments</param>
    private static void restoreFactoryDefaultFlagChangeRequest(Pro64ANetUtil.IDataItem di, Pro64ANetUtil.IDataItemChangeEventArgs e)
    {
      bool pendingValue = (bool)e.PendingValue;
      DeviceData dev = (DeviceData)di.Parent.Device;

      // Check user change processing (disable during file load operations)...
      if (dev.AllowUserChangeProcessing.CurrentValue)
      {
        // Only a true request acts. Setting the flag to false sends nothing and reports nothing.
        if (pendingValue)
        {
          // Request factory default restoration using bus message...
          AppDeviceRestoreFactoryDefaultsMsg cbm = new AppDeviceRestoreFactoryDefaultsMsg(CtrlBusMsgCmdId.CMD_ID_APP_WRITE);
          // The restore message carries only the destination id.
          cbm.SrcDestId = dev.Standard.NetworkId.CurrentValue;
          ((RootDataStore)di.Parent.Root).Local.TxCtrlBusMsg.CurrentValue = cbm;
        }
      }
    }

    /// <summary>
    /// Processes change to PresetId request.
    /// </summary>
    /// <param name="di">Pending change data item</param>
    /// <param name="e">"Item change" event arguments</param>
    private static void presetIdChangeRequest(Pro64ANetUtil.IDataItem di, Pro64ANetUtil.IDataItemChangeEventArgs e)
    {
      // Unlike the other handlers, this one neither checks AllowUserChangeProcessing nor sends a
      // message. It only stores the preset number, which PresetRecall and PresetSave read later.
      byte pendingValue = (byte)e.PendingValue;
      DeviceData dev = (DeviceData)di.Parent.Device;
      // Only DEVICE_TYPE_MIC_IN_0 devices store the id; for any other device type the request is
      // dropped without an error.
      if (dev.Standard.TypeId.CurrentValue == DeviceTypeId.DEVICE_TYPE_MIC_IN_0)
      {
        // Reject invalid preset ID...
        if (pendingValue >= 16)
        {
          // Presets 0 through 15 are accepted. A value of 16 or more gives API_ERROR_CHANGE_DENIED,
          // and the stored id stays as it was.
          di.OnError(ApiErrorId.API_ERROR_CHANGE_DENIED);
          return;
        }
        dev.Standard.PresetId.CurrentValue = pendingValue;
      }
    }

    /// <summary>
    /// Processes change to PresetRecall request.
    /// </summary>
    /// <param name="di">Pending change data item</param>
    /// <param name="e">"Item change" event arguments</param>
    private static void presetRecallRequest(Pro64ANetUtil.IDataItem di, Pro64ANetUtil.IDataItemChangeEventArgs e)
    {
      bool pendingValue = (bool)e.PendingValue;
      DeviceData dev = (DeviceData)di.Parent.Device;

      // Check user change processing (disable during file load operations)...
      if (dev.AllowUserChangeProcessing.CurrentValue)
      {
        // It acts on true only, so the item works as a one-shot trigger that is reset below.
        if (pendingValue)
        {
          // Request preset recall using bus message...
          AppMicPreAudioPresetRecallMsg cbm = new AppMicPreAudioPresetRecallMsg(CtrlBusMsgCmdId.CMD_ID_APP_WRITE);
          cbm.SrcDestId = dev.Standard.NetworkId.CurrentValue;
          // The remote group is fixed at REMOTE_GROUP_OFF; the device's RemoteCtrlGroup setting is
          // not read.
          cbm.RemoteGroup = RemoteCtrlGroupId.REMOTE_GROUP_OFF;
          // The preset number comes from the stored PresetId, so PresetId has to be set before a
          // recall is triggered.
          cbm.Preset = dev.Standard.PresetId.CurrentValue;
          ((RootDataStore)di.Parent.Root).Local.TxCtrlBusMsg.CurrentValue = cbm;

          // Clear request trigger...
          dev.Standard.PresetRecall.CurrentValue = false;
        }
      }
    }

    /// <summary>
    /// Processes change to PresetSave request.
    /// </summary>
    /// <param name="di">Pending change data item</param>
    /// <param name="e">"Item change" event arguments</param>
    private static void presetSaveRequest(Pro64ANetUtil.IDataItem di, Pro64ANetUtil.IDataItemChangeEventArgs e)
    {
      bool pendingValue = (bool)e.PendingValue;
      DeviceData dev = (DeviceData)di.Parent.Device;

      // Check user change processing (disable during file load operations)...
      if (dev.AllowUserChangeProcessing.CurrentValue)
      {
        // Like recall, only true acts, and the trigger is set back to false after the message is
        // handed off.
        if (pendingValue)
        {
          // Request preset save using bus message...
          AppMicPreAudioPresetSaveMsg cbm = new AppMicPreAudioPresetSaveMsg(CtrlBusMsgCmdId.CMD_ID_APP_WRITE);
          cbm.SrcDestId = dev.Standard.NetworkId.CurrentValue;
          cbm.RemoteGroup = RemoteCtrlGroupId.REMOTE_GROUP_OFF;
          // The stored PresetId picks which preset the device saves into, with the same fixed
          // REMOTE_GROUP_OFF group as recall.
          cbm.Preset = dev.Standard.PresetId.CurrentValue;
          ((RootDataStore)di.Parent.Root).Local.TxCtrlBusMsg.CurrentValue = cbm;

          // Also clear request trigger...
          dev.Standard.PresetSave.CurrentValue = false;
        }
      }
    }

    /// <summary>
    /// Processes change to Y2DB9CtrlFlag request.
    /// </summary>
    /// <param name="di">Pending change data item</param>
    /// <param name="e">"Item change" event arguments</param>
    private static void y2DB9CtrlFlagChangeRequest(Pro64ANetUtil.IDataItem di, Pro64ANetUtil.IDataItemChangeEventArgs e)
    {
      bool pendingValue = (bool)e.PendingValue;
      DeviceData dev = (DeviceData)di.Parent.Device;

      // Check user change processing (disable during file load operations)...
      if (dev.AllowUserChangeProcessing.CurrentValue)
      {
        bool newFlag = pendingValue;

        // Request modifications using bus message...
        AppDeviceY2SettingsMsg cbm = new AppDeviceY2SettingsMsg(CtrlBusMsgCmdId.CMD_ID_APP_WRITE);

        cbm.SrcDestId = dev.Standard.NetworkId.CurrentValue;

        // All write flags are cleared first, so only the bit set next is marked for writing and
        // one request changes one Y2 setting. Bit 0 belongs to the DB9 control flag.
        cbm.Y2SettingWriteFlags.SetAll(false);
        cbm.Y2SettingWriteFlags.Set(0, true);
        // The value bit uses the same index as the write bit; other value bits are not marked for
        // writing.
        cbm.Y2SettingValueFlags.Set(0, newFlag);

        ((RootDataStore)di.Parent.Root).Local.TxCtrlBusMsg.CurrentValue = cbm;
      }
    }

    /// <summary>
    /// Processes change to Y2Ctrl01To16Flag request.
    /// </summary>
    /// <param name="di">Pending change data item</param>
    /// <param name="e">"Item change" event arguments</param>
    private static void y2Ctrl01To16FlagChangeRequest(Pro64ANetUtil.IDataItem di, Pro64ANetUtil.IDataItemChangeEventArgs e)
    {
      bool pendingValue = (bool)e.PendingValue;
      DeviceData dev = (DeviceData)di.Parent.Device;

      // Check user change processing (disable during file load operations)...
      if (dev.AllowUserChangeProcessing.CurrentValue)
      {
        bool newFlag = pendingValue;

        // Request modifications using bus message...
        AppDeviceY2SettingsMsg cbm = new AppDeviceY2SettingsMsg(CtrlBusMsgCmdId.CMD_ID_APP_WRITE);

        cbm.SrcDestId = dev.Standard.NetworkId.CurrentValue;

        cbm.Y2SettingWriteFlags.SetAll(false);
        // Bit 1 is the index for the 01-to-16 control flag, in both the write and value flags.
        cbm.Y2SettingWriteFlags.Set(1, true);
        cbm.Y2SettingValueFlags.Set(1, newFlag);

        ((RootDataStore)di.Parent.Root).Local.TxCtrlBusMsg.CurrentValue = cbm;
      }
    }

    /// <summary>
    /// Processes change to Y2Ctrl17To32Flag request.
    /// </summary>
    /// <param name="di">Pending change data item</param>
    /// <param name="e">"Item change" event arguments</param>
    private static void y2Ctrl17To32FlagChangeRequest(Pro64ANetUtil.IDataItem di, Pro64ANetUtil.IDataItemChangeEventArgs e)
    {
      bool pendingValue = (bool)e.PendingValue;
      DeviceData dev = (DeviceData)di.Parent.Device;

      // Check user change processing (disable during file load operations)...
      if (dev.AllowUserChangeProcessing.CurrentValue)
      {
        bool newFlag = pendingValue;

        // Request modifications using bus message...
        AppDeviceY2SettingsMsg cbm = new AppDeviceY2SettingsMsg(CtrlBusMsgCmdId.CMD_ID_APP_WRITE);
        
        cbm.SrcDestId = dev.Standard.NetworkId.CurrentValue;

        cbm.Y2SettingWriteFlags.SetAll(false);
        // Bit 2 is used for the 17-to-32 control flag.
        cbm.Y2SettingWriteFlags.Set(2, true);
        cbm.Y2SettingValueFlags.Set(2, newFlag);

        ((RootDataStore)di.Parent.Root).Local.TxCtrlBusMsg.CurrentValue = cbm;
      }
    }

    /// <summary>
    /// Processes change to Y2Ctrl33To48Flag request.
    /// </summary>
    /// <param name="di">Pending change data item</param>
    /// <param name="e">"Item change" event arguments</param>
    private static void y2Ctrl33To48FlagChangeRequest(Pro64ANetUtil.IDataItem di, Pro64ANetUtil.IDataItemChangeEventArgs e)
    {
      bool pendingValue = (bool)e.PendingValue;
      DeviceData dev = (DeviceData)di.Parent.Device;

      // Check user change processing (disable during file load operations)...
      if (dev.AllowUserChangeProcessing.CurrentValue)
      {
        bool newFlag = pendingValue;

        // Request modifications using bus message...
        AppDeviceY2SettingsMsg cbm = new AppDeviceY2SettingsMsg(CtrlBusMsgCmdId.CMD_ID_APP_WRITE);

        cbm.SrcDestId = dev.Standard.NetworkId.CurrentValue;

        cbm.Y2SettingWriteFlags.SetAll(false);
        // Bit 3 is used for the 33-to-48 control flag.
        cbm.Y2SettingWriteFlags.Set(3, true);
        cbm.Y2SettingValueFlags.Set(3, newFlag);

        ((RootDataStore)di.Parent.Root).Local.TxCtrlBusMsg.CurrentValue = cbm;
      }
    }

    /// <summary>
    /// Processes change to Y2Ctrl49To64Flag request.
    /// </summary>
    /// <param name="di">Pending change data item</param>
    /// <param name="e">"Item change" event arguments</param>
    private static void y2Ctrl49To64FlagChangeRequest(Pro64ANetUtil.IDataItem di, Pro64ANetUtil.IDataItemChangeEventArgs e)
    {
      bool pendingValue = (bool)e.PendingValue;
      DeviceData dev = (DeviceData)di.Parent.Device;

      // Check user change processing (disable during file load operations)...
      if (dev.AllowUserChangeProcessing.CurrentValue)
      {
        bool newFlag = pendingValue;

        // Request modifications using bus message...
        AppDeviceY2SettingsMsg cbm = new AppDeviceY2SettingsMsg(CtrlBusMsgCmdId.CMD_ID_APP_WRITE);

        cbm.SrcDestId = dev.Standard.NetworkId.CurrentValue;

        cbm.Y2SettingWriteFlags.SetAll(false);
        // Bit 4 is used for the 49-to-64 control flag.
        cbm.Y2SettingWriteFlags.Set(4, true);
        cbm.Y2SettingValueFlags.Set(4, newFlag);

        ((RootDataStore)di.Parent.Root).Local.TxCtrlBusMsg.CurrentValue = cbm;
      }
    }

    /// <summary>
    /// Processes change to Y2PadDefeatFlag request.
    /// </summary>
    /// <param name="di">Pending change data item</param>
    /// <param name="e">"Item change" event arguments</param>
    private static void y2PadDefeatFlagChangeRequest(Pro64ANetUtil.IDataItem di, Pro64ANetUtil.IDataItemChangeEventArgs e)
    {
      bool pendingValue = (bool)e.PendingValue;
      DeviceData dev = (DeviceData)di.Parent.Device;

      // Check user change processing (disable during file load operations)...
      if (dev.AllowUserChangeProcessing.CurrentValue)
      {
        // Pad defeat is sent only to application firmware at revision 4.32 or above; for example,
        // 4.31 takes the else branch.
        if (dev.Standard.GetFirmwareRev(FirmwareRevId.APP_FIRMWARE_REV) >= 4.32f)
        {
          bool newFlag = pendingValue;

          // Request modifications using bus message...
          AppDeviceY2SettingsMsg cbm = new AppDeviceY2SettingsMsg(CtrlBusMsgCmdId.CMD_ID_APP_WRITE);

          cbm.SrcDestId = dev.Standard.NetworkId.CurrentValue;

          cbm.Y2SettingWriteFlags.SetAll(false);
          // This handler uses bit 7; no handler in this class sets bits 5 or 6.
          cbm.Y2SettingWriteFlags.Set(7, true);
          cbm.Y2SettingValueFlags.Set(7, newFlag);

          ((RootDataStore)di.Parent.Root).Local.TxCtrlBusMsg.CurrentValue = cbm;
        }
        else
        {
          // On older firmware, a request to turn pad defeat on is refused with
          // API_ERROR_CHANGE_DENIED, reported on the device's Y2PadDefeatFlag item rather than on
          // di. A request to turn it off is ignored without an error.
          if (pendingValue)
          {
            dev.Standard.Y2PadDefeatFlag.OnError(ApiErrorId.API_ERROR_CHANGE_DENIED);
          }
        }
      }
    }

    /// <summary>
    /// Processes change to ClkMasterFlag request.
    /// </summary>
    /// <param name="di">Pending change data item</param>
    /// <param name="e">"Item change" event arguments</param>
    private static void clkMasterFlagChangeRequest(Pro64ANetUtil.IDataItem di, Pro64ANetUtil.IDataItemChangeEventArgs e)
    {
      bool pendingValue = (bool)e.PendingValue;
      DeviceData dev = (DeviceData)di.Parent.Device;

      // Check user change processing (disable during file load operations)...
      if (dev.AllowUserChangeProcessing.CurrentValue)
      {
        // newFlag and sendCmd start false, so any path that neither sets them nor raises an error
        // sends nothing.
        bool newFlag = false;
        bool sendCmd = false;
        DeviceData ctrlMstDev;

        if (pendingValue)
        {
          // A device that is already control master can always become clock master.
          if (dev.Standard.CtrlMasterFlag.CurrentValue)
          {
            newFlag = true;
            sendCmd = true;
          }
          else if (dev.Clock.ClkMasterAllowedFlag.CurrentValue)
          {
            // Otherwise ClkMasterAllowedFlag must be set, and the network's control master must not
            // be an accessory point box or an internet gateway device; those two types give
            // API_ERROR_CHANGE_DENIED. If neither flag is set, nothing is sent and no error is
            // raised.
            ctrlMstDev = ((RootDataStore)di.Parent.Root).Network.ControlMasterDev.CurrentValue;
            if ((ctrlMstDev.Standard.TypeId.CurrentValue == DeviceTypeId.DEVICE_TYPE_MERGER_0)
              || (ctrlMstDev.Standard.TypeId.CurrentValue == DeviceTypeId.DEVICE_TYPE_MERGER_1))
            {
              di.OnError(ApiErrorId.API_ERROR_CHANGE_DENIED);
            }
            else
            {
              newFlag = true;
              sendCmd = true;
            }
          }
        }
        else if (dev != ((RootDataStore)di.Parent.Root).Network.ControlMasterDev.CurrentValue)
        {
          // Giving up clock master is allowed on any device other than the network's
          // ControlMasterDev.
          newFlag = false;
          sendCmd = true;
        }
        else
        {
          // The control master device itself cannot give up clock master, so a false request on it
          // is refused.
          di.OnError(ApiErrorId.API_ERROR_CHANGE_DENIED);
        }

        if (sendCmd)
        {
          // Request modifications using bus message...
          AppDeviceClkMasterFlagMsg cbm = new AppDeviceClkMasterFlagMsg(CtrlBusMsgCmdId.CMD_ID_APP_WRITE);

          // Whenever sendCmd is true, the newFlag written here equals the requested pendingValue.
          cbm.SrcDestId = dev.Standard.NetworkId.CurrentValue;
          cbm.ClkMasterFlag = newFlag;

          ((RootDataStore)di.Parent.Root).Local.TxCtrlBusMsg.CurrentValue = cbm;
        }
      }
    }

    /// <summary>
    /// Processes change to DesiredClkSource request.
    /// </summary>
    /// <param name="di">Pending change data item</param>
    /// <param name="e">"Item change" event arguments</param>
    private static void desiredClkSourceChangeRequest(Pro64ANetUtil.IDataItem di, Pro64ANetUtil.IDataItemChangeEventArgs e)
    {
      DeviceClkSource pendingValue = (DeviceClkSource)e.PendingValue;
      DeviceData dev = (DeviceData)di.Parent.Device;

      // Check user change processing (disable during file load operations)...
      if (dev.AllowUserChangeProcessing.CurrentValue)
      {
        DeviceClkSource newClkSrc = pendingValue;

        // Starts false, so a source that matches no rule ends in API_ERROR_CHANGE_DENIED.
        bool allowedSrc = false;

        // Request modifications using bus message...
        if (dev != null)
        {
          // Special edge case for PTP clock
          if (dev.Standard.TypeId.CurrentValue == DeviceTypeId.DEVICE_TYPE_ALLFRAME_0)
          {
            // Internal clock source
            if (newClkSrc == DeviceClkSource.CLK_SRC_PRO64)
            {
              // For DEVICE_TYPE_ALLFRAME_0 devices, CLK_SRC_PRO64 is always accepted, whatever
              // modules are fitted.
              allowedSrc = true;
            }
            // PTP AoIP source
            else if ((DeviceClkSource.CLK_SRC_WCLK_MODULE_00 <= newClkSrc)
                     && (int)newClkSrc < (int)DeviceClkSource.CLK_SRC_WCLK_MODULE_00 + dev.Standard.AllFrameModuleSlotList.Count
                     && ((AllFrameModuleSlotData)dev.Standard.AllFrameModuleSlotList[(byte)(newClkSrc - (byte)DeviceClkSource.CLK_SRC_WCLK_MODULE_00)]).ModuleType.CurrentValue == ModuleTypeId.MODULE_DIGITAL_INPUT_OUTPUT)
            {
              // A slot source is accepted when it lies from CLK_SRC_WCLK_MODULE_00 to
              // CLK_SRC_WCLK_MODULE_00 plus the slot count minus one, and the module at that index
              // is MODULE_DIGITAL_INPUT_OUTPUT. For example, with 4 slots, CLK_SRC_WCLK_MODULE_00+2
              // checks slot index 2. The range tests come first, so the list is indexed only after
              // the bounds hold.
              allowedSrc = true;
            }
            else if ((DeviceClkSource.CLK_SRC_AES3_CH_01_02 <= newClkSrc)
                     && (int)newClkSrc < (int)DeviceClkSource.CLK_SRC_AES3_CH_01_02 + dev.Standard.AllFrameModuleSlotList.Count
                     && ((AllFrameModuleSlotData)dev.Standard.AllFrameModuleSlotList[(byte)(newClkSrc - (byte)DeviceClkSource.CLK_SRC_AES3_CH_01_02)]).ModuleType.CurrentValue == ModuleTypeId.MODULE_DIGITAL_INPUT_OUTPUT)
            {
              // The CLK_SRC_AES3_CH_01_02 range follows the same rule from its own base:
              // CLK_SRC_AES3_CH_01_02+n maps to slot index n.
              allowedSrc = true;
            }
          }
          else
          {
            // Other device types accept a source when the bit at the source's numeric value is set
            // in ClkSourceCapableFlags.
            allowedSrc = dev.Clock.ClkSourceCapableFlags.Get((int)newClkSrc);
          }

          if (allowedSrc)
          {
            AppDeviceClkSourceMsg cbm = new AppDeviceClkSourceMsg(CtrlBusMsgCmdId.CMD_ID_APP_WRITE);

            cbm.SrcDestId = dev.Standard.NetworkId.CurrentValue;
            // The requested source is written as ActualClkSource in the outgoing message.
            cbm.ActualClkSource = newClkSrc;

            ((RootDataStore)di.Parent.Root).Local.TxCtrlBusMsg.CurrentValue = cbm;
          }
          else
          {
            // A source that fails its rule is refused with API_ERROR_CHANGE_DENIED.
            di.OnError(ApiErrorId.API_ERROR_CHANGE_DENIED);
          }
        }
      }
    }
  }
}
