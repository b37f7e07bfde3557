/*
 * Handles pending user changes to a device's audio output data items and turns each accepted
 * change into one control bus set request for that device. Initialize maps each item name to a
 * static handler, and every handler follows the same path. It first checks the owning device's
 * AllowUserChangeProcessing flag and runs the matching DeviceAudioOutputChangeValidation method.
 * If the item is still pending after that, it builds a message addressed to the device's NetworkId
 * and assigns it to the root store's Local.TxCtrlBusMsg. Validation can leave the change pending,
 * cancel it or throw, and only a change still pending after validation is sent.
 */
namespace Pro64AnetNim.NetworkMode
{
    #region Using Directives


    using Pro64ANetCom;
    using Pro64ANetUtil;
    using Pro64ANetCom.CtrlBusMsg;

    #endregion


    /// <summary>
    /// This classs is used to process value change requests from a user interface. Device Data Item value changes
    /// are processed by calling the appropriate validation function. The validation functions make
    /// any item specific value checks/chages before the value change is finalized by exiting the validation
    /// function. If all validation functions are executed without throwing an exception, the device audio output 
    /// user request function initiates a device request based on type of value that was changed.
    /// </summary>
    public class DeviceAudioOutputUserRequestMgr : DeviceDataStoreChangeProcessor
    {
        /// <summary>
        /// Sets the "/AudioOut/" filter and the table that maps each data item name to its handler,
        /// then calls base.Initialize last so both are already filled when the base finishes its
        /// setup. The handlers are static and hold no state of their own. Everything they need
        /// comes from the data item, its parents and the root store reached through it.
        /// </summary>
        public override void Initialize(Pro64AnetNimApi apiObj)
        {
            _includeAnyFilter = new string [] { "/AudioOut/" };

            // Register the function that should be executed when the 'BaseSlot' data item change is pending.
            _pendingChangeHandler.Add("BaseSlot", baseSlotChangeRequest);

            // Register the function that should be executed when the 'ManualAnetRxCfg' data item change is pending.
            _pendingChangeHandler.Add("ManualAnetRxCfg", manualAnetRxCfgChangeRequest);

            // Register the function that should be executed when the 'ActiveFlag' data item change is pending.
            _pendingChangeHandler.Add("ActiveFlag", activeFlagChangeRequest);

            // Register the function that should be executed when the 'AnetSlot' data item change is pending.
            _pendingChangeHandler.Add("AnetSlot", anetSlotChangeRequest);

            // Register the function that should be executed when the 'GainLevelVal' data item change is pending.
            _pendingChangeHandler.Add("GainLevelVal", gainLevelValChangeRequest);

            // Register the function that should be executed when the 'AttenVal' data item change is pending.
            _pendingChangeHandler.Add("AttenVal", attenValChangeRequest);

            // Call the base's initialize function to complete initialization.
            base.Initialize(apiObj);
        }

        /// <summary>
        /// Handles a pending BaseSlot change. When user change processing is allowed, it sends a
        /// base slot set request. When it is not allowed, it sends nothing and instead spreads the
        /// pending base slot across the device's output channels. The byte is read from
        /// e.PendingValue at the start because both branches use it. Both branches use the value as
        /// it was before any validation runs.
        /// </summary>
        private static void baseSlotChangeRequest (IDataItem di, IDataItemChangeEventArgs e)
        {
            // Extract the pending value from the DataItemChangeEventArgs object that contains the pending value.
            byte baseSlot = (byte) e.PendingValue;
            // Device object that the data item that is about to changed belongs to.   
            DeviceData devObj = (DeviceData)di.Parent.Device;
            // If the device object is in an operational state and allows user change processing...
            if (devObj.AllowUserChangeProcessing.CurrentValue == true)
            {
                // Invoke the appropriate validation function to make value checks and/or change the device item value if required.
                DeviceAudioOutputChangeValidation.ValidateBaseSlot(di, e);
                // If validation complete and change still pending send message to device to process request.
                if (di.IsChangePending == true)
                {
                    // Create a device base slot change message.
                    AppDeviceBaseAudioSlotMsg msg = new AppDeviceBaseAudioSlotMsg (CtrlBusMsgCmdId.CMD_ID_APP_WRITE);
                    // Set the message's destination id.
                    msg.SrcDestId = devObj.Standard.NetworkId.CurrentValue;
                    // Set the input slot to the invalid value of 0xff since it is not needed.
                    msg.InputSlot = 0xff;
                    // Set the output slot of the message.
                    msg.OutputSlot = baseSlot;
                    // If the device is an Ethernet based device...
                    if (devObj.Standard.TypeId.CurrentValue == DeviceTypeId.DEVICE_TYPE_ASI_0)
                    {
                        // Set the extended output slot.
                        msg.OutputSlotExtenstion = devObj.Asi.EncodedOutputBaseSlotExtension;
                    }
                    // Place the message in the root level transmit control bus message buffer to initiate the change.
                    ((RootDataStore)di.Parent.Root).Local.TxCtrlBusMsg.CurrentValue = msg;
                }
            }
            else
            {
                // If an allocated value is pending for the base slot...
                if (baseSlot != 254)
                {
                    // Start with the pending base slot value and...
                    byte nextBaseSlot = baseSlot;
                    // assign consecutive slot values to all of this devices output channels.
                    foreach (AudioOutputChanData chanObj in devObj.AudioOutput.Channels)
                    {
                        // Each channel gets the next consecutive slot, in the order the Channels
                        // collection lists them. For example, base slot 10 on a four-channel
                        // device gives AnetSlot pending values 10, 11, 12 and 13. The
                        // post-increment is on a byte, so a base near 255 wraps past 255 to 0
                        // unless overflow checking is turned on, in which case it throws. Handlers
                        // registered for these AnetSlot items send nothing while
                        // AllowUserChangeProcessing is false, because anetSlotChangeRequest checks
                        // the same flag.
                        chanObj.AnetSlot.PendingValue = nextBaseSlot++;
                    }
                }
            }
        }

        /// <summary>
        /// Handles a pending ManualAnetRxCfg change by sending a manual mode Rx/Tx request that
        /// carries only the receive port setting. The pending value is cast to AnetPortConfigId
        /// only after validation, so any change the validator makes to it is what gets sent.
        /// TxPortCfg is set to AnetPortConfigId.ANET_PORT_CFG_INVALID so that the one message type
        /// can carry an Rx-only update. Nothing is sent if the flag is false or validation clears
        /// the pending change.
        /// </summary>
        private static void manualAnetRxCfgChangeRequest (IDataItem di, IDataItemChangeEventArgs e)
        {
            // Device object that the data item that is about to changed belongs to.   
            DeviceData devObj = (DeviceData)di.Parent.Device;
            // If the device object is in an operational state and allows user change processing...
            if (devObj.AllowUserChangeProcessing.CurrentValue == true)
            {
                // Invoke the appropriate validation function to make value checks and/or change the device item value if required.
                DeviceAudioOutputChangeValidation.ValidateManualAnetRxCfg(di, e);
                // If validation complete and change still pending send message to device to process request.
                if (di.IsChangePending == true)
                {
                    // Extract the pending value from the DataItemChangeEventArgs object that contains the pending value.
                    AnetPortConfigId adRxTxSetting = (AnetPortConfigId) e.PendingValue;
                    // Create a device manual mode settings change message.
                    AppDeviceManualModeRxTxMsg msg = new AppDeviceManualModeRxTxMsg(CtrlBusMsgCmdId.CMD_ID_APP_WRITE);
                    // Set the message's destination id.
                    msg.SrcDestId = devObj.Standard.NetworkId.CurrentValue;
                    // Set the Rx port configuration to the pending value.
                    msg.RxPortCfg = adRxTxSetting;
                    // Set the Tx port configuration to the invalid value because its is not required.
                    msg.TxPortCfg = AnetPortConfigId.ANET_PORT_CFG_INVALID;
                    // Place the message in the root level transmit control bus message buffer to initiate the change.
                    ((RootDataStore)di.Parent.Root).Local.TxCtrlBusMsg.CurrentValue = msg;
                }
            }
        }

        /// <summary>
        /// Handles a pending ActiveFlag change on one output channel. The data item's direct parent
        /// must be an AudioOutputChanData, because the channel number in the message comes from
        /// that parent's Id, cast to a byte. An Id above 255 would lose its high bits in that cast.
        /// The flag is read after validation, so the message carries the validated value, true for
        /// on and false for off.
        /// </summary>
        private static void activeFlagChangeRequest(IDataItem di, IDataItemChangeEventArgs e)
        {
            // Device object that the data item that is about to changed belongs to.   
            DeviceData devObj = (DeviceData)di.Parent.Device;
            // If the device object is in an operational state and allows user change processing...
            if (devObj.AllowUserChangeProcessing.CurrentValue == true)
            {
                // Invoke the appropriate validation function to make value checks and/or change the device item value if required.
                DeviceAudioOutputChangeValidation.ValidateActiveFlag(di, e);
                // If validation complete and change still pending send message to device to process request.
                if (di.IsChangePending == true)
                {
                    // Extract the pending value from the DataItemChangeEventArgs object that contains the pending value.
                    bool activeFlag = (bool) e.PendingValue;
                    // The ancestor device channel item.
                    AudioOutputChanData chanObj = (AudioOutputChanData) di.Parent;
                    // Create a channel status change message.
                    AppDeviceActiveAudioOutputChanMsg msg = new AppDeviceActiveAudioOutputChanMsg(CtrlBusMsgCmdId.CMD_ID_APP_WRITE);
                    // Set the message's destination id.
                    msg.SrcDestId = devObj.Standard.NetworkId.CurrentValue;
                    // Set the message's channel field.
                    msg.Channel = (byte) chanObj.Id;
                    // Set the message's state field to true for on or false for off.
                    msg.ActiveFlag = activeFlag;
                    // Place the message in the root level transmit control bus message buffer to initiate the change.
                    ((RootDataStore)di.Parent.Root).Local.TxCtrlBusMsg.CurrentValue = msg;
                }
            }
        }

        /// <summary>
        /// Handles a pending AnetSlot change for one channel by sending that channel's new slot.
        /// The channel number comes from the parent channel's Id, and the slot is the pending byte
        /// read after validation. Unlike BaseSlot, this handler has no fallback when user change
        /// processing is off: it simply does nothing. The values that baseSlotChangeRequest spreads
        /// across the channels in that state therefore produce no per-channel messages from here.
        /// </summary>
        private static void anetSlotChangeRequest (IDataItem di, IDataItemChangeEventArgs e)
        {
            // Device object that the data item that is about to changed belongs to.   
            DeviceData devObj = (DeviceData)di.Parent.Device;
            // If the device object is in an operational state and allows user change processing...
            if (devObj.AllowUserChangeProcessing.CurrentValue == true)
            {
                // Invoke the appropriate validation function to make value checks and/or change the device item value if required.
                DeviceAudioOutputChangeValidation.ValidateAnetSlot(di, e);
                // If validation complete and change still pending send message to device to process request.
                if (di.IsChangePending == true)
                {
                    // The ancestor device channel item.
                    AudioOutputChanData chanObj = (AudioOutputChanData) di.Parent;
                    // Extract the pending value from the DataItemChangeEventArgs object that contains the pending value.
                    byte slot = (byte) e.PendingValue;
                    // Create a channel slot change message.
                    AppDeviceAudioOutputChanMsg msg = new AppDeviceAudioOutputChanMsg(CtrlBusMsgCmdId.CMD_ID_APP_WRITE);
                    // Set the message's destination id.
                    msg.SrcDestId = devObj.Standard.NetworkId.CurrentValue;
                    // Set the message's channel field.
                    msg.Channel = (byte) chanObj.Id;
                    // Set the new slot assignment for this channel.
                    msg.Slot = slot;
                    // Place the message in the root level transmit control bus message buffer to initiate the change.
                    ((RootDataStore)di.Parent.Root).Local.TxCtrlBusMsg.CurrentValue = msg;
                }
            }
        }

        /// <summary>
        /// Handles a pending GainLevelVal change for one channel. It builds an output gain settings
        /// message for that channel and fills only index 0 of OutputGainSettings. Gain level and
        /// attenuation share this message type, so attenVal is set to 0xff to leave attenuation out
        /// of this update. attenValChangeRequest mirrors this handler with the two fields swapped,
        /// so each user change sends exactly one of the two values.
        /// </summary>
        private static void gainLevelValChangeRequest (IDataItem di, IDataItemChangeEventArgs e)
        {
            // Device object that the data item that is about to changed belongs to.   
            DeviceData devObj = (DeviceData)di.Parent.Device;
            // If the device object is in an operational state and allows user change processing...
            if (devObj.AllowUserChangeProcessing.CurrentValue == true)
            {
                // Invoke the appropriate validation function to make value checks and/or change the device item value if required.
                DeviceAudioOutputChangeValidation.ValidateGainLevelVal(di, e);
                // If validation complete and change still pending send message to device to process request.
                if (di.IsChangePending == true)
                {
                    // The ancestor device channel item.
                    AudioOutputChanData chanObj = (AudioOutputChanData) di.Parent;
                    // Extract the pending value from the DataItemChangeEventArgs object that contains the pending value.
                    byte levelVal = (byte) e.PendingValue;
                    // Create a output gain level/attenuation setting change message.
                    AppDeviceOutputGainSettingsMsg msg = new AppDeviceOutputGainSettingsMsg(CtrlBusMsgCmdId.CMD_ID_APP_WRITE, 1, (byte)chanObj.Id);
                    // Set the message's destination id.
                    msg.SrcDestId = devObj.Standard.NetworkId.CurrentValue;
                    // Set the message's level value to the pending value.
                    msg.OutputGainSettings[0].levelVal = levelVal;
                    // Set the message's attenuation to the invalid value because its is not required.
                    msg.OutputGainSettings[0].attenVal = 0xff;
                    // Place the message in the root level transmit control bus message buffer to initiate the change.
                    ((RootDataStore)di.Parent.Root).Local.TxCtrlBusMsg.CurrentValue = msg;
                }
            }
        }

        /// <summary>
        /// Handles a pending AttenVal change for one channel using the same message type as
        /// gainLevelValChangeRequest. Here levelVal is set to 0xff and attenVal holds the validated
        /// pending byte, so the device gets an attenuation-only update. Like the other handlers, it
        /// sends nothing unless AllowUserChangeProcessing is true and the item is still pending
        /// after ValidateAttenVal. An exception thrown by the validator leaves this method before
        /// any message is built.
        /// </summary>
        private static void attenValChangeRequest (IDataItem di, IDataItemChangeEventArgs e)
        {
            // Device object that the data item that is about to changed belongs to.   
            DeviceData devObj = (DeviceData)di.Parent.Device;
            // If the device object is in an operational state and allows user change processing...
            if (devObj.AllowUserChangeProcessing.CurrentValue == true)
            {
                // Invoke the appropriate validation function to make value checks and/or change the device item value if required.
                DeviceAudioOutputChangeValidation.ValidateAttenVal(di, e);
                // If validation complete and change still pending send message to device to process request.
                if (di.IsChangePending == true)
                {
                    // The ancestor device channel item.
                    AudioOutputChanData chanObj = (AudioOutputChanData) di.Parent;
                    // Extract the pending value from the DataItemChangeEventArgs object that contains the pending value.
                    byte attenVal = (byte) e.PendingValue;
                    // Create a output gain level/attenuation setting change message.
                    AppDeviceOutputGainSettingsMsg msg = new AppDeviceOutputGainSettingsMsg(CtrlBusMsgCmdId.CMD_ID_APP_WRITE, 1, (byte)chanObj.Id);
                    // Set the message's destination id.
                    msg.SrcDestId = devObj.Standard.NetworkId.CurrentValue;
                    // Set the message's level value to the invalid value because its is not required.
                    msg.OutputGainSettings[0].levelVal = 0xff;
                    // Set the message's attenuation to the pending value.
                    msg.OutputGainSettings[0].attenVal = attenVal;
                    // Place the message in the root level transmit control bus message buffer to initiate the change.
                    ((RootDataStore)di.Parent.Root).Local.TxCtrlBusMsg.CurrentValue = msg;
                }
            }
        }
    }
}
