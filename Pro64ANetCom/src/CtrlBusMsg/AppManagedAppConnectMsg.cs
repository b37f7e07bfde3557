/*
 * Builds and reads the application-layer message that sets up or tears down the connection
 * environment for a managed application. It carries a single publish-changes flag byte at absolute
 * offset 5. The constructor sizes the message by command ID, and Serialize writes the flag for
 * every command except a status request. DeSerialize accepts only status replies, and Process
 * forwards the message to AppCtrlBusMsgProcessor.
 */
using System;
using Pro64ANetUtil;

namespace Pro64ANetCom.CtrlBusMsg
{
    /// <summary>
    /// AppManagedAppConnectMsg represents an application level message responsible for setting up/tearing down
    /// a connection environment for a managed application.
    /// </summary>
    public class AppManagedAppConnectMsg : AppCtrlBusMsg
    {
        /// <summary>
        /// Constants associated with the command ID transaction. Defined offsets are from the start of the message
        /// (i.e. zero offest is the start of the message).
        /// </summary>
        public const ushort PUBLISH_CHANGES_FLAG_LENGTH = 1;
        public const ushort PUBLISH_CHANGES_FLAG_OFFSET = 5;


        /// <summary>
        /// Class attributes for the message fields
        /// </summary>
        bool publishChangesFlag;

        /// <summary>
        /// Constructor
        /// </summary>
        public AppManagedAppConnectMsg(CtrlBusMsgCmdId cmdId)
            : base(cmdId, AppCtrlBusMsgParamId.PARAM_ID_APP_MANAGED_APP_CONNECT)
        {
            switch (cmdId)
            {
                case CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REQ:
                    // A status request carries no flag: 5 - 3 = 2.
                    Length = PUBLISH_CHANGES_FLAG_OFFSET - 3;
                    break;

                default:
                    // Writes and replies include the flag byte: 5 + 1 - 3 = 3.
                    Length = PUBLISH_CHANGES_FLAG_OFFSET + (PUBLISH_CHANGES_FLAG_LENGTH) - 3;
                    break;
            }
        }

        /// <summary>
        /// Process a message and set the data fields.
        /// </summary>
        /// <param name="processor">Processor that will process this message.</param>
        public override void Process(AppCtrlBusMsgProcessor processor)
        {
            processor.ProcessAppManagedAppConnectMsg(this);
        }

        /// <summary>
        /// Serialize the byte array with content in this object
        /// </summary>
        /// <param name="buffer">The buffer to write into, will always be at least as big as the size of this message</param>
        /// <param name="offset">The amount to offset the byte array by for serialization</param>
        public override void Serialize(byte[] buffer, int offset)
        {
            // The header is written first; the flag byte is then set at offset+5 only when the
            // command carries one.
            base.Serialize(buffer, offset);
            switch (CmdId)
            {
                case CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REQ:
                    //Do nothing, no data needed for request of publish changes flag
                    break;

                // Writes, replies and unlisted command IDs share this branch, encoding true as 1
                // and false as 0 from the backing field.
                case CtrlBusMsgCmdId.CMD_ID_APP_WRITE:
                case CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REP:
                default:
                    // It is assumed that buf.Length >= Length
                    ByteArrayUtil.Set1ByteInt(buffer, (PUBLISH_CHANGES_FLAG_OFFSET + offset), (byte)(publishChangesFlag ? 1 : 0));
                    break;

            }
        }

        /// <summary>
        /// De-serialize the msg 
        /// </summary>
        /// <param name="buffer">buffer to de-serialize from</param>
        public override void DeSerialize(byte[] data, int length, int offset)
        {
            base.DeSerialize(data, length, offset);  // does all the boring stuff

            // Only a status reply is decoded; a write or request received here throws after the
            // base has parsed the header.
            if (CmdId == CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REP)
            {
                // GetFlag with argument 0 reads the byte that Serialize fills with 1 or 0.
                publishChangesFlag = ByteArrayUtil.GetFlag(data, PUBLISH_CHANGES_FLAG_OFFSET + offset, 0);
            }
            else
            {
                throw new Exception("App msg cmd is not valid");
            }
        }

        /// <summary>
        /// Set/Get the publish changes flag
        /// </summary>
        public bool PublishChangesFlag
        {
            // The same field holds the value to send on a write and the value decoded from a
            // reply.
            get { return publishChangesFlag; }
            set { publishChangesFlag = value; }
        }
    }
}
