/*
 * Decodes the application-layer reply that reports which device data fields have changed for one
 * enumerated device ID, as a bit array. The constructor sizes the message by command ID.
 * DeSerialize accepts only status replies and throws on anything else. Process forwards the parsed
 * message to AppCtrlBusMsgProcessor.
 */
using System;
using Pro64ANetUtil;

namespace Pro64ANetCom.CtrlBusMsg
{
    /// <summary>
    /// Added to the communications library to manage data updated in the A-Net control bus 
    /// </summary>
    public class AppDeviceDataChangedFlagsMsg : AppCtrlBusMsg
    {
        /// <summary>
        /// Constants associated with the Command ID transaction. Defined offsets are from the start of the message (i.e. zero offest is the start of the message).
        /// </summary>
        public const ushort ENUM_ID_LENGTH = 2;
        public const ushort ENUM_ID_OFFSET = 5;

        public const ushort FLAGS_LENGTH = 6;
        public const ushort FLAGS_OFFSET = 7;

        /// <summary>
        /// Class attributes for the message fields
        /// </summary>
        UInt16 enumId;
        CustomBitArray dataChangedFlags;


        public AppDeviceDataChangedFlagsMsg(CtrlBusMsgCmdId cmdId) : base(cmdId, AppCtrlBusMsgParamId.PARAM_ID_APP_DEVICE_DATA_CHANGED_FLAGS)
        {
            switch (cmdId)
            {
                case CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REQ:
                    Length = ENUM_ID_LENGTH;
                    break;
                default:
                    // Replies get Length 7 + (6 - 2 - 1) = 10, while status requests get Length 2
                    // from the line above.
                    Length = (FLAGS_OFFSET) + (FLAGS_LENGTH - ENUM_ID_LENGTH - 1);
                    break;
            }
        }

        /// <summary>
        /// Set/Get the device id
        /// </summary>
        public UInt16 EnumId
        {
            get { return enumId; }
            set { enumId = value; }
        }

        /// <summary>
        /// Get/Set the bit flags indicating which device data fields have been changed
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
            processor.ProcessDeviceDataChangedFlagsMsg(this);
        }

        /// <summary>
        /// De-serialize the msg 
        /// </summary>
        /// <param name="buffer">buffer to de-serialize from</param>
        public override void DeSerialize(byte[] data, int length, int offset)
        {
            base.DeSerialize(data, length, offset);  // does all the boring stuff

            if (CmdId == CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REP)
            {
                EnumId = ByteArrayUtil.Get2ByteInt(data, ENUM_ID_OFFSET + offset);
                byte[] aByteArray = new byte[FLAGS_LENGTH];
                // The number of flag bytes copied is Length minus 4. A Length of 10 copies all 6
                // bytes from offset+7. A shorter reply copies fewer bytes and leaves the rest of
                // the 6-byte buffer zero. A Length above 10 makes Array.Copy throw, because the
                // destination holds only 6 bytes.
                Array.Copy(data, FLAGS_OFFSET + offset, aByteArray, 0, Length - ENUM_ID_LENGTH - 2);
                dataChangedFlags = new CustomBitArray(43);
                // A new bit array replaces the earlier one on each call, so DataChangedFlags never
                // mixes bits from two replies.
                dataChangedFlags.CopyFromBitArray(aByteArray, 0, FLAGS_LENGTH);
            }
            else
            {
                throw new Exception("App msg cmd is not valid");
            }
        }
    }
}
