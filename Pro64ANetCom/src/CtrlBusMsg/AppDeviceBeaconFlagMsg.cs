/*
 * Builds and reads the application-layer message that turns a device's beacon indicator on or off,
 * or reports its state, as one flag byte at absolute offset 5. The constructor sizes the message
 * by command ID. Serialize writes the flag for writes and replies, DeSerialize accepts only status
 * replies, and Process forwards the message to AppCtrlBusMsgProcessor.
 */
using System;
using Pro64ANetUtil;

namespace Pro64ANetCom.CtrlBusMsg
{
    /// <summary>
    /// AppDeviceBeaconFlagMsg represents an application level message responsible for turning the beacon 
    /// indicator 'on' or 'off'.
    /// </summary>
    public class AppDeviceBeaconFlagMsg : AppCtrlBusMsg
    {
        /// <summary>
        /// Constants associated with the command ID transaction. Defined offsets are from the start of the message
        /// (i.e. zero offest is the start of the message).
        /// </summary>
        public const ushort BEACON_FLAG_LENGTH = 1;
        public const ushort BEACON_FLAG_OFFSET = 5;


        /// <summary>
        /// Class attributes for the message fields
        /// </summary>
        bool beaconFlag;

        /// <summary>
        /// Constructor
        /// </summary>
        public AppDeviceBeaconFlagMsg(CtrlBusMsgCmdId cmdId) : 
                base(cmdId, AppCtrlBusMsgParamId.PARAM_ID_APP_BEACON)
        {
            switch (cmdId)
            {
                case CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REQ:
                    // A status request carries no flag byte: 5 - 3 = 2.
                    Length = BEACON_FLAG_OFFSET - 3;
                    break;

                default:
                    // Writes and replies add the one flag byte: 5 + 1 - 3 = 3.
                    Length = BEACON_FLAG_OFFSET + (BEACON_FLAG_LENGTH) - 3;
                    break;
            }
        }

        /// <summary>
        /// Process a message and set the data fields.
        /// </summary>
        /// <param name="processor">Processor that will process this message.</param>
        public override void Process(AppCtrlBusMsgProcessor processor)
        {
            processor.ProcessAppDeviceBeaconFlagMsg(this);
        }

        /// <summary>
        /// Serialize the byte array with content in this object
        /// </summary>
        /// <param name="buffer">The buffer to write into, will always be at least as big as the size of this message</param>
        /// <param name="offset">The amount to offset the byte array by for serialization</param>
        public override void Serialize(byte[] buffer, int offset)
        {
            // The header goes in first; the payload byte is then set at offset+5 for every command
            // except a request.
            base.Serialize(buffer, offset);
            switch (CmdId)
            {
                case CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REQ:
                    //Do nothing, no data needed for request of beacon flag
                    break;

                // Writes, replies and any unlisted command ID take this branch, encoding true as 1
                // and false as 0.
                case CtrlBusMsgCmdId.CMD_ID_APP_WRITE:
                case CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REP:
                default:
                    // It is assumed that buf.Length >= Length
                    ByteArrayUtil.Set1ByteInt(buffer, (BEACON_FLAG_OFFSET + offset), (byte)(BeaconFlag ? 1 : 0));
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

            // Decoding is limited to status replies. Any other command, a received write included,
            // throws after the base has parsed the header.
            if (CmdId == CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REP)
            {
                BeaconFlag = ByteArrayUtil.GetFlag(data, BEACON_FLAG_OFFSET + offset, 0);
            }
            else
            {
                throw new Exception("App msg cmd is not valid");
            }
        }

        /// <summary>
        /// Set/Get the beacon flag
        /// </summary>
        public bool BeaconFlag
        {
            // BeaconFlag holds both the value to send on a write and the value decoded from a
            // reply; the two uses share this one field.
            get { return beaconFlag; }
            set { beaconFlag = value; }
        }
    }
}
