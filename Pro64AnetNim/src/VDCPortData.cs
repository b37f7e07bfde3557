/*
 * Holds one virtual data channel port and keeps the network's serial slot records in step with it.
 * Init builds the port's items. OnDataItemChanged then reacts to current-value changes of
 * RxActiveFlag, TxActiveFlag, RxSlot and TxSlot. The handlers register or remove this port as a slot's
 * transmitter or as one of its receivers in the root's Network.SerialSlotList, indexed by slot
 * number, and mirror receive slots into the owning device's Vdc.RxSerialSlotList. After a change,
 * refreshSerialSlotInfoListPortStatusProps recomputes the Rx and Tx status of every port on every
 * slot. Only slot numbers below 14 are ever linked.
 */
using System;
using System.Collections.Generic;
using Pro64ANetUtil;

namespace Pro64AnetNim
{
    /// <summary>
    /// A VDC port data structure to hold the virtual data channel port data for a single port.
    /// </summary>
    /// 
    /// <acronyms>
    /// VDC - Virtual Data Channel
    /// </acronyms>
    public partial class VDCPortData : DataStore
    {
        /// <summary>
        /// Constructor
        /// </summary>
        public VDCPortData(VDCPortId portId) :
            base(	"VdcPorts", (int)portId)
        {
            // The port id also serves as this store's index under the name "VdcPorts", passed to
            // the base constructor.
            id = portId;
        }
        
        /// <summary>
        /// Overriden Init() function. Called after device has been added to the device list.
        /// </summary>
        public override void Init(IDataStore parent)
        {
            // Both slot items start at 255 and both statuses start at Free. Because the handlers
            // link only slots below 14, a fresh port is tied to no serial slot.
            label = new DataItem<string>    ("Label",
                                               this, "");
            managedAppCapableFlag  = new ReadOnlyDataItem<bool>    ("ManagedAppCapableFlag",
                                               this, false);
            portType            = new ReadOnlyDataItem<VDCDataType>    ("PortType",
                                               this, VDCDataType.UNDEFINED_SERIAL_PORT_TYPE);
            rxActiveFlag        = new DataItem<bool>    ("RxActiveFlag",
                                               this, false);
            rxSlot              = new DataItem<byte>   ("RxSlot",
                                               this, 255);
            rxStatus            = new ReadOnlyDataItem<VdcPortStatusType>    ("RxStatus",
                                               this, VdcPortStatusType.VDC_STATUS_INACTIVE);
            txActiveFlag        = new DataItem<bool>    ("TxActiveFlag",
                                               this, false);
            txSlot              = new DataItem<byte>   ("TxSlot",
                                               this, 255);
            txStatus            = new DataItem<VdcPortStatusType>    ("TxStatus",
                                               this, VdcPortStatusType.VDC_STATUS_INACTIVE);
            uartBaud            = new DataItem<UartBaudRateId>    ("UartBaud",
                                               this, UartBaudRateId.UNDEFINED_BAUD_RATE);
            uartDataBits        = new DataItem<byte>   ("UartDataBits",
                                               this, 0);
            uartParity          = new DataItem<UartParityId>    ("UartParity",
                                               this, UartParityId.UNDEFINED_PARITY);
            uartStopBits        = new DataItem<byte>   ("UartStopBits",
                                               this, 0);

            base.Init(parent);
        }

        /// <summary>
        /// Overriden InitComplete() function. Called after all data types have been initialized.
        /// </summary>
        public override void InitComplete()
        {
            base.InitComplete();
        }

        /// <summary>
        /// Overriden OnDataItemChanged() function. If we get a current update event for one of the
        /// VDC port items we are managing, we will synch chosen VDC port item data store with device
        /// VDC port item data store.
        /// </summary>
        public override void OnDataItemChanged(IDataItem di, IDataItemChangeEventArgs e)
        {
            // Only committed value changes are handled; pending and validation notifications go
            // straight to the base. The RxSlot branch casts the event's previous and current
            // values to byte, matching the item's type.
            if (e.ChangeType == DataItemChangeTypeId.CURRENT_CHANGED)
            {
                if (e.Name == "RxActiveFlag")
                {
                    rxActiveFlagChanged();
                }
                else if (e.Name == "TxActiveFlag")
                {
                    txActiveFlagChanged();
                }
                else if (e.Name == "RxSlot")
                {
                    rxSlotChanged((byte)e.PreviousValue, (byte)e.CurrentValue);
                }
                else if (e.Name == "TxSlot")
                {
                    txSlotChanged((byte)e.PreviousValue, (byte)e.CurrentValue);
                }
            }
            // The base always receives the event, after the slot bookkeeping above.
            base.OnDataItemChanged(di, e);
        }
        #region private functions
        private void txActiveFlagChanged()
        {
            // With transmit on and a slot below 14, this port becomes that slot's single TxPort,
            // replacing any earlier one, and is marked Used. With a slot of 14 or more, such as
            // the default 255, nothing is linked. Turning transmit off clears this port from every
            // slot that names it, not just txSlot, and marks it Free.
            if (TxActiveFlag.CurrentValue == true)
            {
                if (txSlot.CurrentValue < SerialSlotDataConst.MAX_USER_SELECTABLE_SERIAL_SLOTS)
                {
                    ((SerialSlotInfo)((RootDataStore)Root).Network.SerialSlotList[txSlot.CurrentValue]).TxPort.CurrentValue = this;
                    txStatus.CurrentValue = VdcPortStatusType.VDC_STATUS_ACTIVE;
                }
            }
            else
            {
                foreach (SerialSlotInfo slotInfo in ((RootDataStore)Root).Network.SerialSlotList)
                {
                    if (slotInfo.TxPort.CurrentValue == this)
                    {
                        slotInfo.TxPort.CurrentValue = null;
                    }
                }
                txStatus.CurrentValue = VdcPortStatusType.VDC_STATUS_INACTIVE;
            }
            // Runs in both branches, so receivers on every slot are rechecked against the new
            // transmitter or the lack of one.
            refreshSerialSlotInfoListPortStatusProps();
        }

        private void rxActiveFlagChanged()
        {
            // With receive on and a slot below 14, this port joins that slot's RxPortList (once)
            // and RxSerialSlotList records it there. Turning receive off removes this port from
            // every slot's RxPortList, clears its RxSerialSlotList entry and marks it Free.
            if (RxActiveFlag.CurrentValue == true)
            {
                if (rxSlot.CurrentValue < SerialSlotDataConst.MAX_USER_SELECTABLE_SERIAL_SLOTS)
                {
                    SerialSlotInfo slotInfo = (SerialSlotInfo)((RootDataStore)Root).Network.SerialSlotList[rxSlot.CurrentValue];
                    if (slotInfo.RxPortList.Contains(this) == false)
                    {
                        slotInfo.RxPortList.Add(this);
                    }
                    ((DeviceData)Device).Vdc.RxSerialSlotList[rxSlot.CurrentValue] = Id;
                }
            }
            else
            {
                foreach (SerialSlotInfo slotInfo in ((RootDataStore)Root).Network.SerialSlotList)
                {
                    slotInfo.RxPortList.Remove(this);
                }
                if (rxSlot.CurrentValue < SerialSlotDataConst.MAX_USER_SELECTABLE_SERIAL_SLOTS)
                {
                    ((DeviceData)Device).Vdc.RxSerialSlotList[rxSlot.CurrentValue] = VDCPortId.UNDEFINED_VDC_SERIAL_PORT;
                }
                rxStatus.CurrentValue = VdcPortStatusType.VDC_STATUS_INACTIVE;
            }
            refreshSerialSlotInfoListPortStatusProps();
        }

        private void txSlotChanged(byte prevValue, byte curValue)
        {
            // Transmit slot moves are tracked only while transmit is active.
            if (TxActiveFlag.CurrentValue == true)
            {
                if (prevValue < SerialSlotDataConst.MAX_USER_SELECTABLE_SERIAL_SLOTS && ((SerialSlotInfo)((RootDataStore)Root).Network.SerialSlotList[prevValue]).TxPort.CurrentValue == this)
                {
                    ((SerialSlotInfo)((RootDataStore)Root).Network.SerialSlotList[prevValue]).TxPort.CurrentValue = null;
                }
                if (curValue < SerialSlotDataConst.MAX_USER_SELECTABLE_SERIAL_SLOTS)
                {
                    ((SerialSlotInfo)((RootDataStore)Root).Network.SerialSlotList[curValue]).TxPort.CurrentValue = this;
                    txStatus.CurrentValue = VdcPortStatusType.VDC_STATUS_ACTIVE;
                }
                else
                {
                    txStatus.CurrentValue = VdcPortStatusType.VDC_STATUS_INACTIVE;
                }
                refreshSerialSlotInfoListPortStatusProps();
            }
        }

        private void rxSlotChanged(byte prevValue, byte curValue)
        {
            // Receive slot moves are tracked only while receive is active. For example, a move
            // from slot 3 to slot 7 adds this port to slot 7's RxPortList (skipping it if already
            // there) and sets RxSerialSlotList[7] to this Id. It then removes the port from slot 3
            // and sets RxSerialSlotList[3] to Invalid. A move from or to 255 skips the side that
            // is out of range.
            if (RxActiveFlag.CurrentValue == true)
            {
                if (curValue < SerialSlotDataConst.MAX_USER_SELECTABLE_SERIAL_SLOTS)
                {
                    if (((SerialSlotInfo)((RootDataStore)Root).Network.SerialSlotList[curValue]).RxPortList.Contains(this) == false)
                    {
                        ((SerialSlotInfo)((RootDataStore)Root).Network.SerialSlotList[curValue]).RxPortList.Add(this);
                    }
                    ((DeviceData)Device).Vdc.RxSerialSlotList[curValue] = Id;
                }
                if (prevValue < SerialSlotDataConst.MAX_USER_SELECTABLE_SERIAL_SLOTS)
                {
                    ((SerialSlotInfo)((RootDataStore)Root).Network.SerialSlotList[prevValue]).RxPortList.Remove(this);
                    ((DeviceData)Device).Vdc.RxSerialSlotList[prevValue] = VDCPortId.UNDEFINED_VDC_SERIAL_PORT;
                }
                refreshSerialSlotInfoListPortStatusProps();
            }
        }

        private void refreshSerialSlotInfoListPortStatusProps()
        {
            // Recomputes status for all slots, not just this port's. On a slot with a transmitter,
            // each receiver whose PortType equals the transmitter's becomes Connected and any
            // other becomes Conflict. The transmitter is Connected if at least one receiver
            // matched, otherwise Used. For example, a Tx of type X with receivers of types X and Y
            // gives Connected, Conflict and a Connected Tx. Receivers on a slot with no
            // transmitter are set to Used.
            foreach(SerialSlotInfo slotInfo in ((RootDataStore)Root).Network.SerialSlotList)
            {
                if (slotInfo.TxPort.CurrentValue != null)
                {
                    bool groupMatch = false;
                    foreach (VDCPortData rxPortInfo in slotInfo.RxPortList)
                    {
                        if (rxPortInfo.PortType.CurrentValue == slotInfo.TxPort.CurrentValue.PortType.CurrentValue)
                        {
                            groupMatch = true;
                            rxPortInfo.RxStatus.CurrentValue = VdcPortStatusType.VDC_STATUS_ACTIVE_WITH_MATE;
                        }
                        else
                        {
                            rxPortInfo.RxStatus.CurrentValue = VdcPortStatusType.VDC_STATUS_ERROR;
                        }
                    }
                    if (groupMatch == true)
                    {
                        slotInfo.TxPort.CurrentValue.TxStatus.CurrentValue = VdcPortStatusType.VDC_STATUS_ACTIVE_WITH_MATE;
                    }
                    else
                    {
                        slotInfo.TxPort.CurrentValue.TxStatus.CurrentValue = VdcPortStatusType.VDC_STATUS_ACTIVE;
                    }
                }
                else
                {
                    foreach (VDCPortData rxPortInfo in slotInfo.RxPortList)
                    {
                        rxPortInfo.RxStatus.CurrentValue = VdcPortStatusType.VDC_STATUS_ACTIVE;
                    }
                }
            }
        }
        #endregion
        #region private data members
        /// <summary>
        /// id is fixed at construction; every other item is created in Init, so the properties
        /// below return null until Init has run.
        /// </summary>
        private VDCPortId           id;
        private DataItem<string>    label;
        private ReadOnlyDataItem<bool>    managedAppCapableFlag;
        private ReadOnlyDataItem<VDCDataType>    portType;
        private DataItem<bool>     rxActiveFlag;
        private DataItem<byte>    rxSlot;
        private ReadOnlyDataItem<VdcPortStatusType>     rxStatus;
        private DataItem<bool>     txActiveFlag;
        private DataItem<byte>    txSlot;
        private DataItem<VdcPortStatusType>     txStatus;
        private DataItem<UartBaudRateId>    uartBaud;
        private DataItem<byte>    uartDataBits;
        private DataItem<UartParityId>    uartParity;
        private DataItem<byte>    uartStopBits;
        #endregion
        #region public properties
        public VDCPortId Id
        {
            get { return id; }
        }
        public DataItem<string>    Label
        {
            get { return label; }
        }
        public ReadOnlyDataItem<bool>    ManagedAppCapableFlag   
        {
            get { return managedAppCapableFlag; }
        }
        public ReadOnlyDataItem<VDCDataType>    PortType
        {
            get { return portType; }
        }
        public DataItem<bool>     RxActiveFlag
        {
            get { return rxActiveFlag; }
        }
        public DataItem<byte>    RxSlot
        {
            get { return rxSlot; }
        }
        public ReadOnlyDataItem<VdcPortStatusType>     RxStatus
        {
            get { return rxStatus; }
        }
        public DataItem<bool>     TxActiveFlag
        {
            get { return txActiveFlag; }
        }
        public DataItem<byte>    TxSlot
        {
            get { return txSlot; }
        }
        public DataItem<VdcPortStatusType>     TxStatus
        {
            get { return txStatus; }
        }
        public DataItem<UartBaudRateId>    UartBaud
        {
            get { return uartBaud; }
        }
        public DataItem<byte>    UartDataBits
        {
            get { return uartDataBits; }
        }
        public DataItem<UartParityId>    UartParity
        {
            get { return uartParity; }
        }
        public DataItem<byte>    UartStopBits
        {
            get { return uartStopBits; }
        }
        #endregion
    } // class VDCPortData
}
