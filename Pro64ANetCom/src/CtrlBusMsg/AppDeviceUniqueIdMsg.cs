/*
 * Carries a device's 16-byte GUID and an 8-byte timestamp on the control bus. A status request
 * sends only the command and parameter id. Every other command sends both fields, with the
 * timestamp as DateTime ticks written low byte first. DeSerialize decodes both fields only from a
 * status reply and, for any other command, leaves them unchanged without raising an error. Callers
 * set UniqueId and TimeStamp before serializing a write.
 */
using System;
using Pro64ANetUtil;
using System.Diagnostics;

namespace Pro64ANetCom.CtrlBusMsg
{
    public class AppDeviceUniqueIdMsg : AppCtrlBusMsg
    {
        public const UInt16 UNIQUE_ID_LENGTH = 16;
        public const UInt16 UNIQUE_ID_OFFSET = APP_PARAM_DATA_OFFSET;

        public const UInt16 TIMESTAMP_LENGTH = 8;
        /// <summary>
        /// This offset is fixed at 21 rather than derived from UNIQUE_ID_OFFSET, so the timestamp
        /// position does not follow a change to the header constants.
        /// </summary>
        public const UInt16 TIMESTAMP_OFFSET = 5+16;

        private Guid uniqueId;

        public Guid UniqueId
        {
            get { return uniqueId; }
            set { uniqueId = value; }
        }

        private DateTime timeStamp;

        public DateTime TimeStamp
        {
            get { return timeStamp; }
            set { timeStamp = value; }
        }

        #region Constructors

        public AppDeviceUniqueIdMsg(CtrlBusMsgCmdId cmdId)
            : base(cmdId, AppCtrlBusMsgParamId.PARAM_ID_APP_DEVICE_UNIQUE_ID)
        {
            switch (cmdId)
            {
                case CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REQ:                   
                    this.Length = 2; // just the command and the message param id - no data
                    break;
                default:
                    // That is 2 + 16 + 8 = 26 bytes.
                    this.Length = 2 + UNIQUE_ID_LENGTH + TIMESTAMP_LENGTH;
                    break;
            }
        }
        #endregion

        public override void Process(AppCtrlBusMsgProcessor processor)
        {
            processor.ProcessAppDeviceUniqueIdMsg(this);
        }

        public override void Serialize(byte[] buffer, int offset)
        {
            base.Serialize(buffer, offset);

            if (CmdId != CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REQ)
            {
                // Guid.ToByteArray and the Guid(byte[]) constructor used in DeSerialize share one
                // byte order, so the identifier round-trips unchanged.
                byte[] guidBytes = this.UniqueId.ToByteArray();
                // Only Ticks is sent, so the DateTime Kind is lost and the decoded value has Kind
                // Unspecified.
                long timeData  = this.TimeStamp.Ticks;

                Array.Copy(guidBytes, 0, buffer, UNIQUE_ID_OFFSET + offset, guidBytes.Length);
                // The ticks go out little-endian: 0x0102 is sent as 02 01 followed by six zero
                // bytes.
                buffer[TIMESTAMP_OFFSET + offset]     = (byte)((timeData >> 0) & 0xff);
                buffer[TIMESTAMP_OFFSET + offset + 1] = (byte)((timeData >> 8) & 0xff);
                buffer[TIMESTAMP_OFFSET + offset + 2] = (byte)((timeData >> 16) & 0xff);
                buffer[TIMESTAMP_OFFSET + offset + 3] = (byte)((timeData >> 24) & 0xff);
                buffer[TIMESTAMP_OFFSET + offset + 4] = (byte)((timeData >> 32) & 0xff);
                buffer[TIMESTAMP_OFFSET + offset + 5] = (byte)((timeData >> 40) & 0xff);
                buffer[TIMESTAMP_OFFSET + offset + 6] = (byte)((timeData >> 48) & 0xff);
                buffer[TIMESTAMP_OFFSET + offset + 7] = (byte)((timeData >> 56) & 0xff);
            }
        }

        public override void DeSerialize(byte[] data, int length, int offset)
        {
            base.DeSerialize(data, length, offset);

            if (CmdId == CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REP)
            {
                byte[] buffer = new byte[UNIQUE_ID_LENGTH];
                long timestampTicks = 0;
                // temp is a long so that shifts of 32 and more keep their bits; an int shift count
                // would be taken modulo 32.
                long temp = 0;

                Array.Copy(data, (UNIQUE_ID_OFFSET + offset), buffer, 0, buffer.Length);
                this.UniqueId = new Guid(buffer);

                temp = data[TIMESTAMP_OFFSET + offset];
                timestampTicks += temp << 0;
                temp = data[TIMESTAMP_OFFSET + offset + 1]; 
                temp <<= 8;     
                timestampTicks += temp;
                temp = data[TIMESTAMP_OFFSET + offset + 2]; 
                temp <<= 16;     
                timestampTicks += temp;
                temp = data[TIMESTAMP_OFFSET + offset + 3]; 
                temp <<= 24;     
                timestampTicks += temp;
                temp = data[TIMESTAMP_OFFSET + offset + 4]; 
                temp <<= 32;     
                timestampTicks += temp;
                temp = data[TIMESTAMP_OFFSET + offset + 5]; 
                temp <<= 40;     
                timestampTicks += temp;
                temp = data[TIMESTAMP_OFFSET + offset + 6]; 
                temp <<= 48;     
                timestampTicks += temp;
                temp = data[TIMESTAMP_OFFSET + offset + 7]; 
                temp <<= 56;     
                timestampTicks += temp;
                Debug.WriteLine(timestampTicks);
                // DateTime rejects ticks outside 0 to DateTime.MaxValue.Ticks, so out-of-range
                // values fall back to tick 0. This includes any value with the top bit of byte 7
                // set, which comes out negative.
                if ((timestampTicks >= 0) && (timestampTicks <= DateTime.MaxValue.Ticks))
                    this.TimeStamp = new DateTime(timestampTicks);
                else
                    this.TimeStamp = new DateTime(0);
            }
        }
    }
}
