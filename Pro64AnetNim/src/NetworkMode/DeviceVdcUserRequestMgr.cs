/*
 * Turns user edits of VDC port items into control bus request messages for the device that owns
 * the port. Initialize limits processing to items whose path contains "/Vdc/" and registers one
 * handler per item name in _pendingChangeHandler. Each handler reads the pending value from the
 * change event and does nothing unless the device allows user changes. It reports a rejection
 * through the item's OnError, and otherwise queues a message by assigning it to the root's
 * Local.TxCtrlBusMsg item.
 */
using Pro64ANetCom.CtrlBusMsg;
using Pro64ANetUtil;

namespace Pro64AnetNim.NetworkMode
{
    /// <summary>
    /// Helper class used to manager user requests to alter device audio slot 
    /// configurations.
    /// </summary>
    public class DeviceVdcUserRequestMgr : DeviceDataStoreChangeProcessor
    {
        public override void Initialize(Pro64AnetNimApi apiObj)
        {
            // The filter and handler table are filled in before base.Initialize runs.
            _includeAnyFilter = new[] { "/Vdc/" };
            _pendingChangeHandler.Add("Label", labelChangeRequest);
            _pendingChangeHandler.Add("RxSlot", rxSlotChangeRequest);
            _pendingChangeHandler.Add("TxSlot", txSlotChangeRequest);
            _pendingChangeHandler.Add("RxActiveFlag", rxActiveFlagChangeRequest);
            _pendingChangeHandler.Add("TxActiveFlag", txActiveFlagChangeRequest);
            base.Initialize(apiObj);
        }

        /// <summary>
        /// Method used to send a user label change request out to an external 
        /// network device.
        /// </summary>
        /// <param name="di">The DataItem container for this value change.</param>
        /// <param name="e">The event arguments containing state changes for this event.</param>
        private static void labelChangeRequest(IDataItem di, IDataItemChangeEventArgs e)
        {
            // The cast requires the pending value to be a string or null; a null value is sent as
            // an empty label below.
            var label = (string)e.PendingValue;
            var dev = (DeviceData)di.Parent.Device;

            // is this allowed
            if (dev.AllowUserChangeProcessing.CurrentValue)
            {
                // The item's parent must be a VDC port. Its Id selects the label id, and any id
                // other than A, B or C gives INVALID_LABEL_ID and an API_ERROR_CHANGE_DENIED
                // without sending anything.
                var port = (VDCPortData)di.Parent;
                var outMsg = new AppDeviceLabelsMsg(CtrlBusMsgCmdId.CMD_ID_APP_WRITE);

                // decode port number to label id
                switch (port.Id)
                {
                    case VDCPortId.VDC_UART_0:
                        outMsg.LabelId = DeviceLabelId.LABEL_ID_UART0_INPUT_PORT;
                        break;
                    case VDCPortId.VDC_UART_1:
                        outMsg.LabelId = DeviceLabelId.LABEL_ID_UART1_INPUT_PORT;
                        break;
                    case VDCPortId.VDC_GPIO:
                        outMsg.LabelId = DeviceLabelId.LABEL_ID_GPI_INPUT_PORT;
                        break;
                    default:
                        outMsg.LabelId = DeviceLabelId.INVALID_LABEL_ID;
                        break;
                }

                if (outMsg.LabelId == DeviceLabelId.INVALID_LABEL_ID)
                {
                    di.OnError(ApiErrorId.API_ERROR_CHANGE_DENIED);
                    return;
                }

                // assemble default outgoing message properties
                outMsg.SrcDestId = dev.Standard.NetworkId.CurrentValue;

                // assemble new label data
                if (label != null)
                {
                    // Surrounding whitespace is trimmed before ByteArrayUtil.Truncate is applied
                    // with the limit 16, so leading and trailing spaces do not count against that
                    // limit.
                    label = label.Trim();
                    label = ByteArrayUtil.Truncate(label, 16);
                }
                else
                {
                    label = "";
                }

                outMsg.LabelText = ByteArrayUtil.UnicodeToByteArray(label);

                // queue message
                ((RootDataStore)di.Parent.Root).Local.TxCtrlBusMsg.CurrentValue = outMsg;
            }
        }

        /// <summary>
        /// Method used to send a user Rx Slot value change request out to an external 
        /// network device.
        /// </summary>
        /// <param name="di">The DataItem container for this value change.</param>
        /// <param name="e">The event arguments containing state changes for this event.</param>
        private static void rxSlotChangeRequest(IDataItem di, IDataItemChangeEventArgs e)
        {
            var dev = (DeviceData)di.Parent.Device;

            // is this allowed
            if (dev.AllowUserChangeProcessing.CurrentValue)
            {
                var port = (VDCPortData)di.Parent;
                // The unboxing cast requires the pending value to be a byte.
                var slot = (byte)e.PendingValue;

                // port supported by target?
                if (!SlotUtil.IsVdcPortCapable(dev, port.Id))
                {
                    di.OnError(ApiErrorId.API_ERROR_DEVICE_NOT_CAPABLE);
                    return;
                }

                // specified slot running on target?
                if (slot >= SerialSlotDataConst.MAX_USER_SELECTABLE_SERIAL_SLOTS)
                {
                    // Slots 14 and above are rejected without sending a message; for example, 13
                    // passes and 14 fails.
                    di.OnError(ApiErrorId.API_ERROR_CHANGE_DENIED);
                    return;
                }

                // assemble and route message
                var outMsg = new AppDeviceVDCPortConfigMsg(CtrlBusMsgCmdId.CMD_ID_APP_WRITE);

                // assemble default outgoing message properties
                outMsg.SrcDestId = dev.Standard.NetworkId.CurrentValue;
                outMsg.PortId = port.Id;
                outMsg.PortOperation = VdcPortOperationId.RX_OPERATION;
                // The port's current Rx active flag is sent unchanged, so this request alters only
                // the slot.
                outMsg.PortActiveFlag = port.RxActiveFlag.CurrentValue;
                outMsg.Slot = slot;

                // queue message
                ((RootDataStore)di.Parent.Root).Local.TxCtrlBusMsg.CurrentValue = outMsg;
            }
        }

        /// <summary>
        /// Method used to send a user Tx Slot value change request out to an external 
        /// network device.
        /// </summary>
        /// <param name="di">The DataItem container for this value change.</param>
        /// <param name="e">The event arguments containing state changes for this event.</param>
        private static void txSlotChangeRequest(IDataItem di, IDataItemChangeEventArgs e)
        {
            var dev = (DeviceData)di.Parent.Device;

            // is this allowed
            if (dev.AllowUserChangeProcessing.CurrentValue)
            {
                var port = (VDCPortData)di.Parent;
                var slot = (byte)e.PendingValue;

                // port supported by target?
                if (!SlotUtil.IsVdcPortCapable(dev, port.Id))
                {
                    di.OnError(ApiErrorId.API_ERROR_DEVICE_NOT_CAPABLE);
                    return;
                }

                // specified slot running on target?
                if (port.TxActiveFlag.CurrentValue && SlotUtil.IsVdcSlotOwned((RootDataStore)di.Parent.Root, slot))
                {
                    // The ownership check applies only while the Tx side is active, so an inactive
                    // port may be moved onto a slot that SlotUtil.IsVdcSlotOwned reports as owned.
                    // This check runs before the range check, so an out-of-range slot may be
                    // rejected by either one.
                    di.OnError(ApiErrorId.API_ERROR_CHANGE_DENIED);
                    return;
                }

                // specified slot running on target?
                if (slot >= SerialSlotDataConst.MAX_USER_SELECTABLE_SERIAL_SLOTS)
                {
                    di.OnError(ApiErrorId.API_ERROR_CHANGE_DENIED);
                    return;
                }

                // assemble and route message
                var outMsg = new AppDeviceVDCPortConfigMsg(CtrlBusMsgCmdId.CMD_ID_APP_WRITE);

                // assemble default outgoing message properties
                outMsg.SrcDestId = dev.Standard.NetworkId.CurrentValue;
                outMsg.PortId = port.Id;
                outMsg.PortOperation = VdcPortOperationId.TX_OPERATION;
                // The current Tx active flag is sent unchanged, so only the slot changes.
                outMsg.PortActiveFlag = port.TxActiveFlag.CurrentValue;
                outMsg.Slot = slot;

                // queue message
                ((RootDataStore)di.Parent.Root).Local.TxCtrlBusMsg.CurrentValue = outMsg;
            }
        }

        /// <summary>
        /// Method used to send a user Rx Active Flag value change request out to an 
        /// external network device.
        /// </summary>
        /// <param name="di">The DataItem container for this value change.</param>
        /// <param name="e">The event arguments containing state changes for this event.</param>
        private static void rxActiveFlagChangeRequest(IDataItem di, IDataItemChangeEventArgs e)
        {
            var pendingVal = (bool)e.PendingValue;
            var dev = (DeviceData)di.Parent.Device;

            // is this allowed
            if (dev.AllowUserChangeProcessing.CurrentValue)
            {
                var port = (VDCPortData)di.Parent;

                // port supported by target?
                if (!SlotUtil.IsVdcPortCapable(dev, port.Id))
                {
                    di.OnError(ApiErrorId.API_ERROR_DEVICE_NOT_CAPABLE);
                    return;
                }

                // assemble and route message
                var outMsg = new AppDeviceVDCPortConfigMsg(CtrlBusMsgCmdId.CMD_ID_APP_WRITE);

                // assemble default outgoing message properties
                outMsg.SrcDestId = dev.Standard.NetworkId.CurrentValue;
                outMsg.PortId = port.Id;
                outMsg.PortOperation = VdcPortOperationId.RX_OPERATION;
                // The new flag is paired with the port's current RxSlot; unlike the slot handlers,
                // this handler applies no range check to that slot.
                outMsg.PortActiveFlag = pendingVal;
                outMsg.Slot = port.RxSlot.CurrentValue;

                // queue message
                ((RootDataStore)di.Parent.Root).Local.TxCtrlBusMsg.CurrentValue = outMsg;
            }
        }                                   

        /// <summary>
        /// Method used to send a user Tx Active Flag value change request out to an 
        /// external network device.
        /// </summary>
        /// <param name="di">The DataItem container for this value change.</param>
        /// <param name="e">The event arguments containing state changes for this event.</param>
        private static void txActiveFlagChangeRequest(IDataItem di, IDataItemChangeEventArgs e)
        {
            var dev = (DeviceData)di.Parent.Device;

            // is this allowed
            if (dev.AllowUserChangeProcessing.CurrentValue)
            {
                var port = (VDCPortData)di.Parent;
                var pendingVal = (bool)e.PendingValue;

                // port supported by target?
                if (!SlotUtil.IsVdcPortCapable(dev, port.Id))
                {
                    di.OnError(ApiErrorId.API_ERROR_DEVICE_NOT_CAPABLE);
                    return;
                }

                // specified slot running on target?
                if (port.TxSlot.CurrentValue >= SerialSlotDataConst.MAX_USER_SELECTABLE_SERIAL_SLOTS)
                {
                    // Any flag change requires the stored Tx slot to be below 14, even when the
                    // flag is being cleared.
                    di.OnError(ApiErrorId.API_ERROR_CHANGE_DENIED);
                    return;
                }

                // specified slot running on target?
                if (pendingVal && SlotUtil.IsVdcSlotOwned((RootDataStore)di.Parent.Root, port.TxSlot.CurrentValue))
                {
                    // Only turning the flag on is checked against ownership; for example, clearing
                    // the flag on an owned slot 3 is still sent.
                    di.OnError(ApiErrorId.API_ERROR_CHANGE_DENIED);
                    return;
                }

                // assemble and route message
                var outMsg = new AppDeviceVDCPortConfigMsg(CtrlBusMsgCmdId.CMD_ID_APP_WRITE);

                // assemble default outgoing message properties
                outMsg.SrcDestId = dev.Standard.NetworkId.CurrentValue;
                outMsg.PortId = port.Id;
                outMsg.PortOperation = VdcPortOperationId.TX_OPERATION;
                outMsg.PortActiveFlag = pendingVal;
                // The new flag is paired with the current TxSlot, so the slot itself is unchanged.
                outMsg.Slot = port.TxSlot.CurrentValue;

                // queue message
                ((RootDataStore)di.Parent.Root).Local.TxCtrlBusMsg.CurrentValue = outMsg;
            }
        }
    }
}
