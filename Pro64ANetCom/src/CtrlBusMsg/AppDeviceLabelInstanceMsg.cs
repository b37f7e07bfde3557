/*
 * Reads or writes a device label instance number as one byte after the header. Writes and replies
 * have Length = label ID length + instance length + command and parameter fields. Requests have
 * only the command and parameter fields. Serialize writes the instance byte for everything except
 * a request. DeSerialize reads it only for replies and does not throw on other commands. Process
 * does nothing, as the processor has no method for it.
 */
using System;
using Pro64ANetUtil;

namespace Pro64ANetCom.CtrlBusMsg
{
    /// <summary>
    /// This module implements commands sent and received on the ctrl bus core interface. It calls for implementation of
    /// Core and App versions of this base class for handling messages in the two ctrl bus spaces.
    /// </summary>
    public class AppDeviceLabelInstanceMsg : AppCtrlBusMsg
    {
        /// <summary>
        /// Fixed field lengths
        /// </summary>
        public const UInt16 LABEL_ID_LENGTH   = 1;
        public const UInt16 LABEL_INST_LENGTH = 1;
        /// <summary>
        /// The instance byte is the first payload byte.
        /// </summary>
        public const UInt16 LABEL_INST_OFFSET = APP_PARAM_DATA_OFFSET;

        DeviceLabelId labelId;
        public DeviceLabelId LabelId
        {
            get { return labelId; }
            set { labelId = value; }
        }

        UInt16 labelInst;
        /// <summary>
        /// The value is held as UInt16, but it travels as a single byte, so only its low 8 bits are
        /// sent.
        /// </summary>
        public UInt16 LabelInst
        {
            get { return labelInst; }
            set { labelInst = value; }
        }
        

        /// <summary>
        /// Constructs an message instance of a specified type
        /// </summary>
        /// <param name="cmdId">message command ID type</param>
        /// <param name="paramId">message parameter ID type</param>
        public AppDeviceLabelInstanceMsg(CtrlBusMsgCmdId cmdId) :
            base(cmdId, AppCtrlBusMsgParamId.PARAM_ID_APP_DEVICE_LABEL_INSTANCE)
        {
            switch (cmdId)
            {
                case CtrlBusMsgCmdId.CMD_ID_APP_WRITE:
                case CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REP:
                    // 1 label ID byte + 1 instance byte + the command ID and parameter ID fields.
                    Length = LABEL_ID_LENGTH + LABEL_INST_LENGTH + APP_PARAM_ID_LENGTH;
                    break;
                case CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REQ:
                    // A request holds only the command ID and parameter ID fields.
                    Length = APP_PARAM_ID_LENGTH;
                    break;
                // Any other command leaves Length unset here.
                default:
                    // Not a valid msg command.
                    break;
            }

        }

        /// <summary>
        /// Process this instance in the same protocol as any other CoreCtrlBusMsg instance.
        /// </summary>
        /// <param name="processor">object to perform type-specific callback</param>
        public override void Process(AppCtrlBusMsgProcessor processor)
        {
            // The processor has no method for this message, and the factory never builds it.
        }

        /// <summary>
        /// Writes message instance data into a buffer
        /// </summary>
        /// <param name="buffer">buffer into which to write message data</param>
        /// <param name="offset">offset at which to begin</param>
        public override void Serialize(byte[] buffer, int offset)
        {
            base.Serialize(buffer, offset);
            // A request ends right after the base fields.
            if (CmdId == CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REQ)
            {
                // Nothing more to write.
                return;
            }

            // Label ID and type
            ByteArrayUtil.Set1ByteInt(buffer, offset + LABEL_INST_OFFSET, (byte)labelInst);
        }

        /// <summary>
        /// Update object from buffer
        /// </summary>
        /// <param name="buffer">byte buffer containing data to update this object instance</param>
        /// <param name="offset">offset at which to begin</param>
        public override void DeSerialize(byte[] data, int length, int offset)
        {
            base.DeSerialize(data, length, offset);
            // For any command other than a reply, LabelInst keeps its earlier value.
            if (CmdId == CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REP)
            {
                // Read in label ID and label instance value and update this instance
                LabelInst = (UInt16)ByteArrayUtil.Get1ByteInt(data, offset + LABEL_INST_OFFSET); 
            }

        }
    }
}
