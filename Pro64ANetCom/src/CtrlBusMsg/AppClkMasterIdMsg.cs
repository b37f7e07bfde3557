/*
 * Represents the application-layer message that requests, writes or reports the 16-bit ID of the
 * clock master. The constructor picks Length from the command ID, and Serialize writes the ID for a
 * write or a status reply. DeSerialize fills ClkMasterId from any message that is not a status
 * request. Process routes the message to AppCtrlBusMsgProcessor.
 */
using System;
using Pro64ANetUtil;

namespace Pro64ANetCom.CtrlBusMsg
{
    /// <summary>
    /// AppClkMasterIdMsg represents a application layer clock master ID message.
    /// </summary>
    public class AppClkMasterIdMsg : AppCtrlBusMsg
    {
        /// <summary>
        /// Constants associated with the Clock Master ID transaction. Defined offsets are from the start of the message (i.e. zero offest is the start of the message).
        /// </summary>
        public const ushort CLK_MASTER_ID_LENGTH = 2;   // bytes
          public const ushort CLK_MASTER_ID_OFFSET = 5;

        /// <summary>
        /// Class attribute that stores the clock master ID.
        /// </summary>
        UInt16 clkMasterId;

        /// <summary>
        /// Constructor - just determines the length of a request/response
        /// </summary>
        public AppClkMasterIdMsg(CtrlBusMsgCmdId cmdId) : base(cmdId, AppCtrlBusMsgParamId.PARAM_ID_APP_CLK_MASTER_ID)
        {
            switch (cmdId)
            {
                case CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REQ:
                    // A status request has no payload, so Length is the first payload offset minus
                    // 3: 5 - 3 = 2.
                    Length = CLK_MASTER_ID_OFFSET - 3;
                    break;
                default:
                    // Every other command ID includes the 2-byte ID, giving 5 + 2 - 3 = 4.
                    Length = CLK_MASTER_ID_OFFSET + (CLK_MASTER_ID_LENGTH) - 3;
                    break;
            }
        }

        /// <summary>
        /// Get/Set the clock master Id
        /// </summary>
        public UInt16 ClkMasterId
        {
            get { return clkMasterId; }
            set { clkMasterId = value; }
        }

        /// <summary>
        /// Process a message and set the data fields.
        /// </summary>
        /// <param name="processor">Processor that will process this message.</param>
        public override void Process(AppCtrlBusMsgProcessor processor)
        {
            // Process calls the processor method made for this exact type, so the processor
            // receives the message without a type test or cast.
            processor.ProcessAppClkMasterIdMsg(this);
        }

        /// <summary>
        /// Serialize the byte array with content in this object
        /// </summary>
        /// <param name="buffer">The buffer to write into, will always be at least as big as the size of this message</param>
        /// <param name="offset">The amount to offset the byte array by for serialization</param>
        public override void Serialize(byte[] buffer, int offset)
        {
            base.Serialize(buffer, offset);

            switch (CmdId)
            {
                case CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REP:
                case CtrlBusMsgCmdId.CMD_ID_APP_WRITE:
                    ByteArrayUtil.Set2ByteInt(buffer, CLK_MASTER_ID_OFFSET + offset, ClkMasterId);
                    break;
                case CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REQ:
                default:
                    // No data needed in message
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

            // Requests carry no ID bytes, so reading is skipped for them. Replies and writes read
            // two bytes starting at offset+5, and no command ID makes this method throw.
            if (CmdId != CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REQ)
            {
                ClkMasterId = ByteArrayUtil.Get2ByteInt(data, CLK_MASTER_ID_OFFSET + offset);
            }
        }
    }
}
