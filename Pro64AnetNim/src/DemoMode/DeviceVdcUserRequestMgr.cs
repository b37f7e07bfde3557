/*
 * Handles pending changes to a device's VDC port items in demo mode, writing each one straight to
 * the current value after checks. Initialize limits handling to item paths containing "/Vdc/" and
 * maps item names to handlers before handing over to the base processor. Transmit changes also
 * update the network-wide serial slot list, so a port's TxSlot and TxActiveFlag must stay in step
 * with that list's DataType, TxDevice and TxPort. Accepted slots are 0 to 13, and a TxSlot of 255
 * takes the port off its transmit slot.
 */
using System;
using System.Linq;
using Pro64ANetUtil;
using Pro64AnetNim;

namespace Pro64AnetNim.DemoMode
{
    /// <summary>
    /// Manages pending changes made to Device VDC parameters
    /// </summary>
    public class DeviceVdcUserRequestMgr : DeviceDataStoreChangeProcessor
    {
        #region Overrides

        public override void Initialize(Pro64AnetNimApi apiObj)
        {
            this._includeAnyFilter = new string[] { "/Vdc/" };
            // Keys are data item names; each handler receives the item and the change arguments
            // that carry PendingValue.
            this._pendingChangeHandler.Add("Label", new DataItemBaseChangeEventHandler.OnDataItemBaseChangedDelegate(labelChangeRequest));
            this._pendingChangeHandler.Add("RxSlot", new DataItemBaseChangeEventHandler.OnDataItemBaseChangedDelegate(rxSlotChangeRequest));
            this._pendingChangeHandler.Add("TxSlot", new DataItemBaseChangeEventHandler.OnDataItemBaseChangedDelegate(txSlotChangeRequest));
            this._pendingChangeHandler.Add("RxActiveFlag", new DataItemBaseChangeEventHandler.OnDataItemBaseChangedDelegate(rxActiveFlagChangeRequest));
            this._pendingChangeHandler.Add("TxActiveFlag", new DataItemBaseChangeEventHandler.OnDataItemBaseChangedDelegate(txActiveFlagChangeRequest));
            base.Initialize(apiObj);
        }

        #endregion
        
        #region Specific Property Change Processors

        /// <summary>
        /// Trims the requested label and cuts it to 16 with ByteArrayUtil.Truncate; a null request
        /// stores an empty label.
        /// </summary>
        private static void labelChangeRequest(IDataItem di, IDataItemChangeEventArgs e)
        {
            String val = (String)e.PendingValue;
            VDCPortData port = (VDCPortData)di.Parent;
            if (val != null)
            {
                val = val.Trim();
                val = ByteArrayUtil.Truncate(val, 16);
            }
            else
            {
                val = "";
            }
            port.Label.CurrentValue = val;
        }
        
        /// <summary>
        /// Rejects a port the device cannot use or a slot above 13; the receive side never touches
        /// the serial slot list.
        /// </summary>
        private static void rxSlotChangeRequest(IDataItem di, IDataItemChangeEventArgs e)
        {
            byte newSlot = (byte)e.PendingValue;
            VDCPortData port = (VDCPortData)di.Parent;
            DeviceData device = (DeviceData)di.Parent.Device;
            if (!SlotUtil.IsVdcPortCapable(device, port.Id))
            {
                di.OnError(ApiErrorId.API_ERROR_CHANGE_DENIED);
                return;
            }
            if (newSlot >= SerialSlotDataConst.MAX_USER_SELECTABLE_SERIAL_SLOTS)
            {
                di.OnError(ApiErrorId.API_ERROR_CHANGE_DENIED);
                return;
            }
            
            port.RxSlot.CurrentValue = newSlot;
        }

        /// <summary>
        /// The order of steps matters: capability check, then removal on 255, then range and
        /// ownership checks, then the move of an active transmission. Example: an active port on
        /// slot 3 that asks for unowned slot 7 frees slot 3 (UNDEFINED_SERIAL_PORT_TYPE, no device
        /// or port) and fills slot 7 with its PortType, device and port before TxSlot becomes 7.
        /// </summary>
        private static void txSlotChangeRequest(IDataItem di, IDataItemChangeEventArgs e)
        {
            byte newSlot = (byte)e.PendingValue;
            VDCPortData port = (VDCPortData)di.Parent;
            DeviceData device = (DeviceData)di.Parent.Device;

            if (!SlotUtil.IsVdcPortCapable(device, port.Id))
            {
                di.OnError(ApiErrorId.API_ERROR_CHANGE_DENIED);
                return;
            }

            //Remove
            if (port.TxActiveFlag.CurrentValue && newSlot == 255)
            {
                // Removal frees the serial slot at the current TxSlot and sets TxActiveFlag false
                // only as a pending value, so that change goes through its own handling.
                SerialSlotInfo ssd = (SerialSlotInfo)((RootDataStore)di.Parent.Root).Network.SerialSlotList[port.TxSlot.CurrentValue];
                ssd.DataType.CurrentValue = VDCDataType.UNDEFINED_SERIAL_PORT_TYPE;
                ssd.TxDevice.CurrentValue = null;
                port.TxActiveFlag.PendingValue = false;
                port.TxSlot.CurrentValue = newSlot;
                return;
            }

            // An active port may only move to a free slot from 0 to 13.
            if (port.TxActiveFlag.CurrentValue)
            {
                if (newSlot >= SerialSlotDataConst.MAX_USER_SELECTABLE_SERIAL_SLOTS || SlotUtil.IsVdcSlotOwned((RootDataStore)di.Parent.Root, newSlot))
                {
                    di.OnError(ApiErrorId.API_ERROR_CHANGE_DENIED);
                    return;
                }
            }
            // For an inactive port, any slot from 0 to 13, or 255, is stored without touching the
            // serial slot list; ownership is checked later, when transmission is enabled.
            if (newSlot >= SerialSlotDataConst.MAX_USER_SELECTABLE_SERIAL_SLOTS && newSlot != SerialSlotDataConst.INVALID_SERIAL_SLOT)
            {
               di.OnError(ApiErrorId.API_ERROR_CHANGE_DENIED);
               return;
            }

            SerialSlotInfoList list = ((RootDataStore)di.Parent.Root).Network.SerialSlotList;
            //If the transmit port is curently enabled, need to remove it from before, and distribute across new slots
            if (port.TxActiveFlag.CurrentValue && port.TxSlot.CurrentValue < SerialSlotDataConst.MAX_USER_SELECTABLE_SERIAL_SLOTS)
            {
                ((SerialSlotInfo)list[port.TxSlot.CurrentValue]).DataType.CurrentValue = VDCDataType.UNDEFINED_SERIAL_PORT_TYPE;
                ((SerialSlotInfo)list[port.TxSlot.CurrentValue]).TxDevice.CurrentValue = null;
                ((SerialSlotInfo)list[port.TxSlot.CurrentValue]).TxPort.CurrentValue = null;

                //then add
                ((SerialSlotInfo)list[newSlot]).DataType.CurrentValue = port.PortType.CurrentValue;
                ((SerialSlotInfo)list[newSlot]).TxDevice.CurrentValue = device;
                ((SerialSlotInfo)list[newSlot]).TxPort.CurrentValue = port;

            }
            port.TxSlot.CurrentValue = newSlot;
        }

        private static void rxActiveFlagChangeRequest(IDataItem di, IDataItemChangeEventArgs e)
        {
            Boolean newActiveFlag = (Boolean)e.PendingValue;
            VDCPortData port = (VDCPortData)di.Parent;
            DeviceData device = (DeviceData)di.Parent.Device;

            if (!SlotUtil.IsVdcPortCapable(device, port.Id))
            {
                di.OnError(ApiErrorId.API_ERROR_CHANGE_DENIED);
                return;
            }
            port.RxActiveFlag.CurrentValue = newActiveFlag;
        }

        /// <summary>
        /// Enabling requires the stored TxSlot to be unowned. Nothing happens if the flag already
        /// has the requested value. Otherwise the serial slot at TxSlot is either claimed with
        /// PortType and this device, or set back to UNDEFINED_SERIAL_PORT_TYPE with no device.
        /// </summary>
        private static void txActiveFlagChangeRequest(IDataItem di, IDataItemChangeEventArgs e)
        {
            Boolean newActiveFlag = (Boolean)e.PendingValue;
            VDCPortData port = (VDCPortData)di.Parent;
            DeviceData device =(DeviceData)di.Parent.Device;

            if (!SlotUtil.IsVdcPortCapable(device, port.Id))
            {
                di.OnError(ApiErrorId.API_ERROR_CHANGE_DENIED);
                return;
            }
            //for enabling, need to make sure the designated txslot is valid and not in use already 
            if (newActiveFlag && SlotUtil.IsVdcSlotOwned((RootDataStore)di.Parent.Root, port.TxSlot.CurrentValue))
            {
                di.OnError(ApiErrorId.API_ERROR_CHANGE_DENIED);
                return;

            }
            if (port.TxActiveFlag.CurrentValue != newActiveFlag)
            {
                port.TxActiveFlag.CurrentValue = newActiveFlag;

                if (newActiveFlag)
                {
                    ((SerialSlotInfo)((RootDataStore)di.Parent.Root).Network.SerialSlotList[port.TxSlot.CurrentValue]).DataType.CurrentValue = port.PortType.CurrentValue;
                    ((SerialSlotInfo)((RootDataStore)di.Parent.Root).Network.SerialSlotList[port.TxSlot.CurrentValue]).TxDevice.CurrentValue = device;
                }
                else
                {
                    //still need to operate on slots:
                    ((SerialSlotInfo)((RootDataStore)di.Parent.Root).Network.SerialSlotList[port.TxSlot.CurrentValue]).DataType.CurrentValue = VDCDataType.UNDEFINED_SERIAL_PORT_TYPE;
                    ((SerialSlotInfo)((RootDataStore)di.Parent.Root).Network.SerialSlotList[port.TxSlot.CurrentValue]).TxDevice.CurrentValue = null;
                }
            }
        }
        #endregion
    }
}
