/*
 * Decodes the application-layer reply that reports, as a 13-bit array, which network data fields
 * have changed. The constructor sizes the message by command ID. DeSerialize accepts only status
 * replies and throws otherwise, and Process hands the result to AppCtrlBusMsgProcessor.
 */
using System;
using Pro64ANetUtil;

namespace Pro64ANetCom.CtrlBusMsg
{
    /// <summary>
    /// Added to the communications library to manage data updated in the A-Net control bus 
    /// </summary>
    public class AppNetworkDataChangedFlagsMsg : AppCtrlBusMsg
    {
        /// <summary>
        /// Constants associated with the Command ID transaction. Defined offsets are from the start of the message (i.e. zero offest is the start of the message).
        /// </summary>
        public const ushort FLAGS_LENGTH = 2;
        public const ushort FLAGS_OFFSET = 5;

        /// <summary>
        /// Class attributes for the message fields
        /// </summary>
        CustomBitArray dataChangedFlags;


        public AppNetworkDataChangedFlagsMsg(CtrlBusMsgCmdId cmdId)
            : base(cmdId, AppCtrlBusMsgParamId.PARAM_ID_APP_NETWORK_DATA_CHANGED_FLAGS)
        {
            switch (cmdId)
            {
                case CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REQ:
                    Length = 2;
                    break;
                default:
                    // A reply carries up to two flag bytes: 5 + 2 - 3 = 4.
                    Length = FLAGS_OFFSET + FLAGS_LENGTH - 3;
                    break;
            }
        }

     
        /// <summary>
        /// Get/Set the bit flags indicating which network data fields have been changed
        /// </summary>
        public CustomBitArray DataChangedFlags
        {
            get { return dataChangedFlags; }
            set { dataChangedFlags = value; }
        }

        /// <summary>
        /// Process a message and set the data fields.
        /// </summary>
        /// <param name="processor">Processor that will process this message.</param>
        public override void Process(AppCtrlBusMsgProcessor processor)
        {
            processor.ProcessNetworkDataChangedFlagsMsg(this);
        }

        /// <summary>
        /// De-serialize the msg 
        /// </summary>
        /// <param name="data">buffer to de-serialize from</param>
        public override void DeSerialize(byte[] data, int length, int offset)
        {
            base.DeSerialize(data, length, offset);  // does all the boring stuff

            if (CmdId == CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REP)
            {
                // A reply of Length 2 has no flag bytes. Instead of reading the buffer, a fixed
                // pattern is built with every bit false except bits 2 and 3.
                if (Length == 2)
                {
                    dataChangedFlags = new CustomBitArray(13);
                    dataChangedFlags.SetAll(false);
                    dataChangedFlags[2] = true;
                    dataChangedFlags[3] = true;
                }
                else
                {
                    byte[] aByteArray = new byte[FLAGS_LENGTH];
                    // Length minus 2 bytes are copied from offset+5. Length 4 copies both bytes,
                    // and Length 3 copies one and leaves the second zero. A Length above 4 makes
                    // Array.Copy throw, because the buffer holds only 2 bytes.
                    Array.Copy(data, FLAGS_OFFSET + offset, aByteArray, 0, Length - 2);
                    dataChangedFlags = new CustomBitArray(13);
                    // A new array replaces the earlier one on every reply.
                    dataChangedFlags.CopyFromBitArray(aByteArray, 0, FLAGS_LENGTH);
                }
            }
            else
            {
                throw new Exception("App msg cmd is not valid");
            }
        }

    }
}
