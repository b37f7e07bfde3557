/*
 * App message carrying a one-byte device type and, except in requests, a 32-byte label text field.
 * The constructor sets Length to 1 + 2 for a request and 1 + 32 + 2 = 35 otherwise. Serialize
 * writes the type byte for every command and pads or cuts the label to 32 bytes. DeSerialize reads
 * the type and, for anything but a request, keeps label bytes up to the first terminator. Neither
 * method throws on an unexpected command.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Pro64ANetUtil;

namespace Pro64ANetCom.CtrlBusMsg
{
    /// <summary>
    /// App ctrl bus message carrying the device type and its label text.
    /// </summary>
    public class AppDeviceTypeMsg : AppCtrlBusMsg
    {
        /// <summary>
        /// Fixed field lengths
        /// </summary>
        public const UInt16 DEVICE_TYPE_LENGTH = 1;
        public const UInt16 DEVICE_TYPE_OFFSET = APP_PARAM_DATA_OFFSET;

        public const UInt16 LABEL_TEXT_LENGTH  = 32;
        /// <summary>
        /// The label text starts right after the single type byte.
        /// </summary>
        public const UInt16 LABEL_TEXT_OFFSET  = DEVICE_TYPE_OFFSET + DEVICE_TYPE_LENGTH;

        

        Pro64ANetUtil.DeviceTypeId type;
        public Pro64ANetUtil.DeviceTypeId Type
        {
            get { return type; }
            set { type = value; }
        }

        byte[] labelText;
        public byte[] LabelText
        {
            get { return labelText; }
            set { labelText = value; }
        }

        /// <summary>
        /// Constructs an message instance of a specified type
        /// </summary>
        /// <param name="cmdId">message command ID type</param>
        public AppDeviceTypeMsg(CtrlBusMsgCmdId cmdId) :
            base(cmdId, AppCtrlBusMsgParamId.PARAM_ID_APP_DEVICE_TYPE)
        {
            switch (cmdId)
            {
                case CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REQ:
                    // A request holds the type byte and the two command bytes, so 1 + 2 = 3.
                    Length = DEVICE_TYPE_LENGTH + 2;
                    break;

                default:
                    // Writes and replies hold type, label field and command bytes, so 1 + 32 + 2 =
                    // 35.
                    Length = DEVICE_TYPE_LENGTH + LABEL_TEXT_LENGTH + 2;
                    break;
            }
        }

        /// <summary>
        /// Process this instance in the same protocol as any other instance.
        /// </summary>
        /// <param name="processor">object to perform type-specific callback</param>
        public override void Process(AppCtrlBusMsgProcessor processor)
        {
            processor.ProcessAppDeviceTypeMsg(this);
        }

        /// <summary>
        /// Writes message instance data into a buffer
        /// </summary>
        /// <param name="buffer">buffer into which to write message data</param>
        /// <param name="offset">offset at which to begin</param>
        public override void Serialize(byte[] buffer, int offset)
        {
            base.Serialize(buffer, offset);
            // The type goes at APP_PARAM_DATA_OFFSET, which is the same place as DEVICE_TYPE_OFFSET.
            Pro64ANetUtil.ByteArrayUtil.Set1ByteInt(buffer, APP_PARAM_DATA_OFFSET + offset, (byte)Type);
            if (CmdId != CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REQ)
            {
                // Exactly 32 label bytes are always written. A 10-byte label gives 10 text bytes
                // and then 22 terminators. A 40-byte label is cut to 32. A label of exactly 32
                // bytes has no terminator.
                for (int i = 0; i < LABEL_TEXT_LENGTH; i++)
                {
                    // LabelText must be non-null for any command other than a request.
                    if (i < LabelText.Length)
                    {
                        buffer[LABEL_TEXT_OFFSET + offset + i] = LabelText[i];
                    }
                    else
                    {
                        buffer[LABEL_TEXT_OFFSET + offset + i] = TERMINATE_STRING_VALUE;
                    }
                }
            }

        }

        /// <summary>
        /// Update object from buffer
        /// </summary>
        /// <param name="data">byte buffer containing data to update this object instance</param>
        /// <param name="length">length param</param>
        /// <param name="offset">offset at which to begin</param>
        public override void DeSerialize(byte[] data, int length, int offset)
        {
            base.DeSerialize(data, length, offset);
            // The type byte is read for every command, including requests.
            Type = (Pro64ANetUtil.DeviceTypeId)Pro64ANetUtil.ByteArrayUtil.Get1ByteInt(data, APP_PARAM_DATA_OFFSET + offset);
            if (CmdId != CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REQ)
            {
                List<Byte> labelBytes = new List<byte>();
                // Scanning starts at relative index 6. It stops at Length + CTRL_BUS_MSG_HDR_SIZE or at
                // the first terminator, whichever comes first; on a terminator the index jumps to
                // the end bound.
                for (int i = 6; i < (int)Length + (int)CTRL_BUS_MSG_HDR_SIZE; i++)
                {
                    if (data[i + offset] != TERMINATE_STRING_VALUE)
                        labelBytes.Add(data[i + offset]);
                    else
                        i = (int)Length + (int)CTRL_BUS_MSG_HDR_SIZE;
                }
                // If the first byte is a terminator, this is an empty array.
                LabelText = labelBytes.ToArray();
            }

        }
    }
}
