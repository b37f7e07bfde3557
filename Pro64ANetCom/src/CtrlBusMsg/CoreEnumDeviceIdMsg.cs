/*
 * Builds and reads the core control bus message used during enumeration. It carries a 16-bit
 * device ID assigned at the master and the sender's one-byte local TX clock. The message is
 * created with PARAM_ID_CORE_BASE as its parameter ID, and the constructor sizes it by command ID.
 * Serialize and DeSerialize handle both fields for every command except a status request. Process
 * routes the message to CoreCtrlBusMsgProcessor.
 */
using System;
using Pro64ANetUtil;

namespace Pro64ANetCom.CtrlBusMsg
{
    /// <summary>
    /// CoreEnumDeviceIdMsg class represents the core control bus msg used in enum 
    /// process to request a new device ID off a device.
    /// </summary>
    public class CoreEnumDeviceIdMsg : CoreCtrlBusMsg
    {
        /// <summary>
        /// Constants associated with the device ID transaction. Defined offsets are from the start of the message (i.e.
        /// zero offest is the start of the message).
        /// </summary>
        public const ushort ENUM_DEVICE_ID_LENGTH = 2;
        public const ushort ENUM_DEVICE_ID_OFFSET = 5;       
        public const ushort LOCAL_TX_CLK_LENGTH = 1;
        /// <summary>
        /// The device ID fills bytes 5 and 6, so the TX clock follows at byte 7 with no gap.
        /// </summary>
        public const ushort LOCAL_TX_CLK_OFFSET = 7;        

        /// <summary>
        /// Class attribute that stores the enumerated device ID (set at the master).
        /// </summary>
        UInt16 enumDeviceId;

        /// <summary>
        /// Clas attribute that stores the sender's local TX clock.
        /// </summary>
        byte localTxClk;

        /// <summary>
        /// Constructor for CoreEnumDeviceIdMst.
        /// </summary>
        /// <param name="cmdId">The command ID for the message.</param>
         public CoreEnumDeviceIdMsg(
                CtrlBusMsgCmdId cmdId )
            : base( cmdId, CoreCtrlBusMsgParamId.PARAM_ID_CORE_BASE )
        {
            switch ( cmdId )
            {
                case CtrlBusMsgCmdId.CMD_ID_CORE_STATUS_REQ:
                    // No parameter is needed in a request, just need command ID, which is in 
                    // the base class.
                    Length = ENUM_DEVICE_ID_OFFSET - 3; 
                    break;

                case CtrlBusMsgCmdId.CMD_ID_CORE_STATUS_REP:
                case CtrlBusMsgCmdId.CMD_ID_CORE_WRITE:
                default:
                    // Replies, writes and unlisted command IDs end after the TX clock byte: 7 + 1
                    // - 3 = 5, against 2 for a request.
                    Length = LOCAL_TX_CLK_OFFSET + LOCAL_TX_CLK_LENGTH - 3;  
                    break;
            }
        }

        /// <summary>
        /// Interface to set the device ID assigned to the device being asked.
        /// </summary>
        public UInt16 EnumDeviceId
        {
            get { return enumDeviceId; }
            set { enumDeviceId = value; }
        }

        /// <summary>
        /// Interface to set/get the sender's local TX clock field.
        /// </summary>
        public byte LocalTxClk
        {
            get { return localTxClk; }
            set { localTxClk = value; }
        }

        /// <summary>
        /// Method to process a request/response
        /// </summary>
        /// <param name="processor">Processor that will process this message.</param>
        public override void Process(CoreCtrlBusMsgProcessor processor)
        {
            // Process lets the processor choose its handler by this type without casting.
            processor.ProcessCoreEnumDeviceIdMsg( this );
        }

        /// <summary>
        /// Serialize the byte array with content in this object  
        /// </summary>
        /// <param name="buffer">The buffer to write into, will always be at least as big as the size of this message</param>
        /// <param name="offset">The amount to offset the byte array by for serialization</param>
        public override void Serialize(byte[] buffer, int offset)
        {
            // The base header is written first; the switch below then adds the payload only when
            // the command carries one.
            base.Serialize(buffer, offset);

            switch (CmdId)
            {
                case CtrlBusMsgCmdId.CMD_ID_CORE_STATUS_REQ:
                    // No data for requests
                    break;

                case CtrlBusMsgCmdId.CMD_ID_CORE_WRITE:
                case CtrlBusMsgCmdId.CMD_ID_CORE_STATUS_REP:
                default:
                    // It is assumed that buf.Length >= Length
                    Pro64ANetUtil.ByteArrayUtil.Set2ByteInt(buffer, (ENUM_DEVICE_ID_OFFSET + offset), enumDeviceId);
                    // For example, EnumDeviceId 258 and LocalTxClk 4 serialized at offset 0 fill
                    // bytes 5 and 6 with the ID's two bytes and byte 7 with 4.
                    Pro64ANetUtil.ByteArrayUtil.Set1ByteInt(buffer, (LOCAL_TX_CLK_OFFSET + offset), localTxClk);
                    break;
            }
        }

        /// <summary>
        /// De-serialize the msg 
        /// </summary>
        /// <param name="buffer">buffer to de-serialize from</param>
        public override void DeSerialize(byte[] data, int length, int offset)
        {
            base.DeSerialize(data, length, offset);

            // Any command other than a status request is decoded here, writes as well as replies,
            // and no command ID throws. A request leaves both fields at their previous values.
            if (CmdId != CtrlBusMsgCmdId.CMD_ID_CORE_STATUS_REQ)
            {
            	// The backing fields are assigned directly, which skips the property setters;
            	// those setters only store the value.
            	enumDeviceId = Pro64ANetUtil.ByteArrayUtil.Get2ByteInt(data, (ENUM_DEVICE_ID_OFFSET + offset));
            	localTxClk = Pro64ANetUtil.ByteArrayUtil.Get1ByteInt(data, (LOCAL_TX_CLK_OFFSET + offset));
            }
        }
    }
}
