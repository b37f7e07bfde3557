/*
 * Reads the meter report the device sends as a status reply: a four-byte delay time after the
 * header, then a fixed 128-byte block of raw meter bytes. The message can be serialized only as a
 * header-only status request and deserialized only from a status reply; other commands throw. The
 * METER_STRUCT_POS constants give byte positions inside the 128-byte block and are not used in
 * this class.
 */
using System;
using System.Linq;
using Pro64ANetUtil;


namespace Pro64ANetCom.CtrlBusMsg
{
    public class AppDeviceMeterDataMsg : AppCtrlBusMsg
    {
        /// <summary>
        /// This is the size of DeviceMeterData. Every METER_STRUCT_POS value, the highest being 74,
        /// lies inside it.
        /// </summary>
        public const UInt16 METER_DATA_BYTE_LENGTH = 128;
        
        /// <summary>
        /// The four gang positions step by 4 bytes, while the channel positions from 16 to 74 step
        /// by 2.
        /// </summary>
        public const int METER_STRUCT_POS_GANG_INPUT_L = 0;
        public const int METER_STRUCT_POS_GANG_INPUT_R = 4;
        public const int METER_STRUCT_POS_GANG_OUTPUT_L = 8;
        public const int METER_STRUCT_POS_GANG_OUTPUT_R = 12;

        public const int METER_STRUCT_POS_INPUT_1 = 16;
        public const int METER_STRUCT_POS_INPUT_2 = 18;
        public const int METER_STRUCT_POS_INPUT_3 = 20;
        public const int METER_STRUCT_POS_INPUT_4 = 22;
        public const int METER_STRUCT_POS_INPUT_5 = 24;
        public const int METER_STRUCT_POS_INPUT_6 = 26;
        public const int METER_STRUCT_POS_INPUT_7 = 28;
        public const int METER_STRUCT_POS_INPUT_8 = 30;
        public const int METER_STRUCT_POS_AES_L = 32;
        public const int METER_STRUCT_POS_AES_R = 34;

        public const int METER_STRUCT_POS_OUTPUT_1 = 36;
        public const int METER_STRUCT_POS_OUTPUT_2 = 38;
        public const int METER_STRUCT_POS_OUTPUT_3 = 40;
        public const int METER_STRUCT_POS_OUTPUT_4 = 42;
        public const int METER_STRUCT_POS_OUTPUT_5 = 44;
        public const int METER_STRUCT_POS_OUTPUT_6 = 46;
        public const int METER_STRUCT_POS_OUTPUT_7 = 48;
        public const int METER_STRUCT_POS_OUTPUT_8 = 50;
        public const int METER_STRUCT_POS_MAIN_L = 52;
        public const int METER_STRUCT_POS_MAIN_R = 54;

        public const int METER_STRUCT_POS_MEDIA_MON_L = 56;
        public const int METER_STRUCT_POS_MEDIA_MON_R = 58;

        public const int METER_STRUCT_POS_CUE_SPKR_L = 60;
        public const int METER_STRUCT_POS_CUE_SPKR_R = 62;

        public const int METER_STRUCT_POS_CHASH_SPKR_L = 64;
        public const int METER_STRUCT_POS_CHASH_SPKR_R = 66;

        public const int METER_STRUCT_POS_MEDIA_MIX_L = 68;
        public const int METER_STRUCT_POS_MEDIA_MIX_R = 70;

        public const int METER_STRUCT_POS_HPHONE_L = 72;
        public const int METER_STRUCT_POS_HPHONE_R = 74;

        public const UInt16 METER_TYPE_REPORT_DELAY_TIME_LENGTH = 4;
        public const UInt16 METER_TYPE_REPORT_DELAY_TIME_OFFSET = APP_PARAM_DATA_OFFSET;

        /// <summary>
        /// The meter bytes begin right after the delay time, at APP_PARAM_DATA_OFFSET + 4.
        /// </summary>
        public const UInt16 METER_DATA_STREAM_OFFSET = METER_TYPE_REPORT_DELAY_TIME_OFFSET + METER_TYPE_REPORT_DELAY_TIME_LENGTH;

        private Byte[] deviceMeterData;
        private UInt32 delayTime;

        public AppDeviceMeterDataMsg(CtrlBusMsgCmdId cmdId)
            : base(cmdId, AppCtrlBusMsgParamId.PARAM_ID_APP_DEVICE_METER_VALUES)
        {
            switch (cmdId)
            {
                case CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REQ:
                    Length = APP_PARAM_ID_LENGTH;
                    break;

                case CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REP:
                    // A reply is APP_PARAM_DATA_OFFSET + 4 + 128 bytes long.
                    Length = METER_TYPE_REPORT_DELAY_TIME_OFFSET + METER_TYPE_REPORT_DELAY_TIME_LENGTH + METER_DATA_BYTE_LENGTH;
                    break;

                default:
                    break;
            }
        }

        public override void Process(AppCtrlBusMsgProcessor processor)
        {
            // The processor has no method for this message, and the factory never builds it.
        }
      
        public override void Serialize(byte[] buffer, int offset)
        {
            base.Serialize(buffer, offset);  // Always do this first

            // Only the header is written; any command other than a status request throws after the
            // header is already in buffer.
            if (CmdId != CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REQ)
            {
                throw new Exception("App msg cmd is not valid");
            }
        }

        public override void DeSerialize(byte[] data, int length, int offset)
        {
            base.DeSerialize(data, length, offset); // Always do this first

            if (CmdId == CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REP)
            {
                // The delay time is read at APP_PARAM_DATA_OFFSET + offset, in whatever byte order
                // ByteArrayUtil.Get4ByteInt uses.
                DelayTime = ByteArrayUtil.Get4ByteInt(data, METER_TYPE_REPORT_DELAY_TIME_OFFSET + offset);

                // Extract the current device meter data from the message, and cast into floats
                DeviceMeterData = new Byte[METER_DATA_BYTE_LENGTH];

                // The bytes are copied unchanged into a fresh array, and nothing here converts
                // them. data must hold at least METER_DATA_STREAM_OFFSET + offset + 128 bytes, or
                // Array.Copy throws.
                Array.Copy(data, METER_DATA_STREAM_OFFSET + offset, DeviceMeterData, 0, METER_DATA_BYTE_LENGTH);
            }
            else
            {
                throw new Exception("App msg cmd is not valid");
            }
        }        

        /// <summary>
        /// Null until a status reply has been deserialized or a caller sets it.
        /// </summary>
        public Byte[] DeviceMeterData
        {
            get { return deviceMeterData; }
            set { deviceMeterData = value; }
        }

        public UInt32 DelayTime
        {
            get { return delayTime; }
            set { delayTime = value; }
        }
    }
}
