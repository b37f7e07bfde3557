/*
 * Encodes and decodes the app ctrl bus message that reads or writes one device label: a one-byte
 * label ID followed by a fixed 16-byte text field. The constructor sets Length by command. A
 * status request carries only the label ID, while other commands carry the ID plus the padded
 * text. Serialize writes the ID for any command and the text only for a write. DeSerialize accepts
 * only status replies and keeps text bytes up to the first terminator. IsMatchingResponse adds a
 * label ID check to the base match, so a reply pairs only with the request for the same label.
 */
using System;
using System.Collections.Generic;

namespace Pro64ANetCom.CtrlBusMsg
{
    public class AppDeviceLabelsMsg : AppCtrlBusMsg
    {
        public const UInt16 LABEL_ID_LENGTH         = 1;
        /// <summary>
        /// The label ID is the first payload byte, and the text starts right after it at
        /// LABEL_TEXT_OFFSET.
        /// </summary>
        public const UInt16 LABEL_ID_OFFSET         = APP_PARAM_DATA_OFFSET;

        public const UInt16 LABEL_TEXT_LENGTH_SHORT = 16;
        public const UInt16 LABEL_TEXT_OFFSET       = LABEL_ID_OFFSET + LABEL_ID_LENGTH;
        

        DeviceLabelId labelId;
        public DeviceLabelId LabelId
        {
            get { return labelId; }
            set { labelId = value; }
        }

        // Short label for now
        byte[] labelText;
        public byte[] LabelText
        {
            get { return labelText; }
            set { labelText = value; }
        }

        public AppDeviceLabelsMsg(CtrlBusMsgCmdId cmdId) :
            base(cmdId, AppCtrlBusMsgParamId.PARAM_ID_APP_DEVICE_LABELS)
        {
            switch (cmdId)
            {
                case CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REQ:
                    // A request holds the label ID plus the two command bytes, so 1 + 2 = 3.
                    Length = LABEL_ID_LENGTH + 2;
                    break;

                default:
                    // Writes and replies both hold ID, text field and command bytes, so 1 + 16 + 2
                    // = 19.
                    Length = LABEL_ID_LENGTH + LABEL_TEXT_LENGTH_SHORT + 2;
                    break;
            }
        }

        public override void Process(AppCtrlBusMsgProcessor processor)
        {
            processor.ProcessAppDeviceLabelsMsg(this);
        }

        /// <summary>
        /// Writes message instance data into a buffer
        /// </summary>
        /// <param name="buffer">buffer into which to write message data</param>
        /// <param name="offset">offset at which to begin</param>
        public override void Serialize(byte[] buffer, int offset)
        {
            base.Serialize(buffer, offset);

            // The label ID is written before the command switch, so a request also names the label
            // it asks about.
            Pro64ANetUtil.ByteArrayUtil.Set1ByteInt(buffer, LABEL_ID_OFFSET + offset, (byte)LabelId);
            switch (CmdId)
            {
                case CtrlBusMsgCmdId.CMD_ID_APP_WRITE:
                    // Exactly 16 text bytes are always written. A 5-byte label gives 5 text bytes
                    // and then 11 TERMINATE_STRING_VALUE bytes. A label of 16 bytes or more is cut
                    // to its first 16 and carries no terminator.
                    for (int i = 0; i < LABEL_TEXT_LENGTH_SHORT; i++)
                    {
                        // LabelText must be set before a write is serialized.
                        if (i < LabelText.Length)
                        {
                            buffer[LABEL_TEXT_OFFSET + offset + i] = LabelText[i];
                        }
                        else
                        {
                            buffer[LABEL_TEXT_OFFSET + offset + i] = TERMINATE_STRING_VALUE;
                        }
                    }
                    break;
                case CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REQ:
                    break;
                default:
                    // Any other command, including a status reply, throws, so this message only
                    // goes out as a write or a request.
                    throw new System.Exception("App msg cmd is not valid");
            }


        }

        /// <summary>
        /// Update object from buffer
        /// </summary>
        /// <param name="data">byte buffer containing data to update this object instance</param>
        /// <param name="offset">offset at which to begin</param>
        public override void DeSerialize(byte[] data, int length, int offset)
        {
            base.DeSerialize(data, length, offset);
            switch (CmdId)
            {
                case CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REP:
                    // The label ID is read from the same offset Serialize writes it to.
                    LabelId = (DeviceLabelId)Pro64ANetUtil.ByteArrayUtil.Get1ByteInt(data, LABEL_ID_OFFSET + offset);

                    List<Byte> labelBytes = new List<byte>();
                    // The scan is bounded by Length + CTRL_BUS_MSG_HDR_SIZE, using Length as it stands
                    // after base.DeSerialize. Offsets are relative, and offset is added for each
                    // byte read.
                    for (int i = LABEL_TEXT_OFFSET; i < (int)Length + (int)CTRL_BUS_MSG_HDR_SIZE; i++)
                    {
                        // On the first terminator the index jumps to the end bound, which stops
                        // the loop, so any bytes after it are ignored. Text with no terminator is
                        // read to the end of the message.
                        if (data[i + offset] != TERMINATE_STRING_VALUE)
                            labelBytes.Add(data[i + offset]);
                        else
                            i = (int)Length + (int)CTRL_BUS_MSG_HDR_SIZE;
                    }
                    // If the first text byte is the terminator, LabelText is an empty array rather
                    // than null.
                    LabelText = labelBytes.ToArray();
                    break;
                default:
                    throw new System.Exception("App msg cmd is not valid");
            }


        }

        /// <summary>
        /// Compare a message instance to a candidate to see whether the the candidate is a 
        /// response to this message instance
        /// </summary>
        /// <param name="respCandidate">candidate to test if it is a response to this message instance</param>
        /// <returns>true if respCandidate response to this message instance</returns>
        public override bool IsMatchingResponse(CtrlBusMsgBase respCandidate)
        {
            bool result = base.IsMatchingResponse(respCandidate);
            if (result)
            {
                // base method concluded match, so check subclass members
                AppDeviceLabelsMsg typedRespCandidate = (AppDeviceLabelsMsg)respCandidate;
                // Even after a base match, a different label ID rejects the candidate.
                if (!this.LabelId.Equals(typedRespCandidate.LabelId))
                {
                    result = false;
                }
            }
            return result;
        }
    }
}
