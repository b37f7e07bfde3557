/*
 * Serial slot owner list message. A status request sends one slot start byte. The reply carries
 * that byte followed by a fixed list of 16 two-byte device IDs. Only requests can be serialized
 * and only replies deserialized. The constructor sizes the message and, for replies, allocates the
 * owner array that DeSerialize fills.
 */
using System;
using Pro64ANetUtil;

namespace Pro64ANetCom.CtrlBusMsg
{
    public class AppSerialSlotOwnerListMsg : AppCtrlBusMsg
    {
        //
        // Serial Slot Owner List message offsets and fieldsizes
        //
        public const ushort SLOT_START_LENGTH = 1;

        public const ushort SLOT_START_OFFSET = APP_PARAM_DATA_OFFSET;

        /// <summary>
        /// The list begins one byte after the ids; device i is read at this offset plus 2*i, so i =
        /// 3 is at +6.
        /// </summary>
        public const ushort SERIAL_OWNER_LIST_OFFSET = APP_PARAM_DATA_OFFSET + SLOT_START_LENGTH;

        // The device IDs are two bytes in length. The max length published in the packet length field is 32 (0x20) so all reads/writes must use this.
              
        // This value can not change. Given in the message for their own use only.
        public const ushort DEVICE_ID_LENGTH = 2;

        //
        // Constant(s)
        //
        public const ushort DEVICE_ID_MAX_COUNT = 16;

        //
        // Instance variables
        //
        private ushort[] serialSlotOwner;

        //
        // Constructor(s)
        //
        public AppSerialSlotOwnerListMsg(CtrlBusMsgCmdId cmdId) :
            base(cmdId, AppCtrlBusMsgParamId.PARAM_ID_APP_SERIAL_SLOT_OWNER_LIST)
        {
            switch (cmdId)
            {
                case CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REQ:
                    // The request body is only the slot start byte.
                    Length = APP_PARAM_ID_LENGTH + SLOT_START_LENGTH;
                    break;

                case CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REP:
                    // The reply is sized for all 16 entries: ids + 1 + 32 bytes.
                    Length = (UInt16)(APP_PARAM_ID_LENGTH + SLOT_START_LENGTH + DEVICE_ID_LENGTH * DEVICE_ID_MAX_COUNT);
                    serialSlotOwner = new ushort[DEVICE_ID_MAX_COUNT];
                    break;

                default:
                    // Other commands leave Length and the owner array unset.
                    break;
            }
        }

        //
        // CtrlBusMsgBase virtual method overrides
        //
        public override void Process(AppCtrlBusMsgProcessor processor)
        {
            processor.ProcessAppSerialSlotOwnerListMsg(this);
        }

        // Method to Serialize message.
        public override void Serialize(Byte[] buffer, int offset)
        {
            base.Serialize(buffer, offset);

            if (CmdId == CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REQ)
            {
                // Slot start is always sent as 0.
                buffer[SLOT_START_OFFSET + offset] = 0;
            }
            else
            {
                throw new Exception("App msg cmd is not valid");
            }
        }

        //Method to deserialize message
        public override void DeSerialize(byte[] data, int length, int offset)
        {
            base.DeSerialize(data, length, offset);

            if (CmdId == CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REP)
            {
                // Always reads all 16 entries, so data must hold offset + SERIAL_OWNER_LIST_OFFSET
                // + 32 bytes, and the array must come from the reply constructor.
                for (int i = 0; i < DEVICE_ID_MAX_COUNT; i++)
                {
                    // all of these numbers (16,2,6, etc) are the received in the message
                    // so they shouldnt really be changed. it may throw messages around with the HE
                    serialSlotOwner[i] = ByteArrayUtil.Get2ByteInt(data, ((i * DEVICE_ID_LENGTH) + SERIAL_OWNER_LIST_OFFSET + offset));
                }
            }
            else
            {
                throw new Exception("App msg cmd is not valid");
            }
        }

        //
        // Instance variable accessor functions
        //
        public UInt16[] SerialSlotOwner
        {
            get { return serialSlotOwner; }
            set { serialSlotOwner = value; }
        }
    }
}
