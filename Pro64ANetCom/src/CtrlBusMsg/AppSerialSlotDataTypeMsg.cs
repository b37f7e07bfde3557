/*
 * Describes the application-layer serial slot data type message, whose payload is 16 bytes at
 * absolute offset 5. It defines only the sizing and the processor hook, and encoding and decoding
 * come from the AppCtrlBusMsg base. Nothing in this class fills SerialDataType.
 */
using System;
using Pro64ANetUtil;

namespace Pro64ANetCom.CtrlBusMsg
{
    /// <summary>
    /// AppSerialSlotDataTypeMsg represents a application layer serial slot data type message. These are messages that manage 
    /// application layer serial slot data types.
    /// </summary>
    public class AppSerialSlotDataTypeMsg : AppCtrlBusMsg
    {
        /// <summary>
        /// Constants associated with the serial slot data type transaction. Defined offsets are from the start of the 
        /// message (i.e. zero offest is the start of the message).
        /// </summary>
        public const ushort SERIAL_DATA_TYPE_LENGTH = 16;
        public const ushort SERIAL_DATA_TYPE_OFFSET = 5;

        /// <summary>
        /// Attribute to store a serial slot data type.
        /// </summary>
        VDCDataType[] serialDataType;

        /// <summary>
        /// Constructor - just determines the length of a request/response
        /// </summary>
        public AppSerialSlotDataTypeMsg(CtrlBusMsgCmdId cmdId)
            : base(cmdId, AppCtrlBusMsgParamId.PARAM_ID_APP_SERIAL_SLOT_DATA_TYPE)
        {
            // A status request is 5 - 3 = 2 long; every other command ID is 5 + 16 - 3 = 18 long.
            Length = (ushort)(( cmdId == CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REQ ) ? 
                SERIAL_DATA_TYPE_OFFSET - 3 :
                SERIAL_DATA_TYPE_OFFSET + SERIAL_DATA_TYPE_LENGTH - 3);

        }
        /// <summary>
        /// Property used to set/get the data type.
        /// </summary>
        public VDCDataType[] SerialDataType
        {
            // The array is held by reference. The getter hands out the stored array and the setter
            // keeps the caller's array, so changes on either side are shared.
            get { return serialDataType; }
            set { serialDataType = value; }
        }

        /// <summary>
        /// Process a message and set the data fields.
        /// </summary>
        /// <param name="processor">Processor that will process this message.</param>
        public override void Process(AppCtrlBusMsgProcessor processor)
        {
            processor.ProcessAppSerialSlotDataTypeMsg(this);
        }
    }
}
