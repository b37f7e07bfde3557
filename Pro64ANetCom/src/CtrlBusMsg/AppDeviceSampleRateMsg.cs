/*
 * Encodes and decodes the sample-rate parameter as a one-byte rate id, placed right after the
 * two-byte parameter id that follows the header. A status request carries no value and is sent
 * with the sample-rate parameter id instead of the device one. Other outgoing commands carry the
 * rate, and only a status reply can be parsed. Process passes the message to the processor's
 * sample-rate handler, so the handler receives the concrete type.
 */
namespace Pro64ANetCom.CtrlBusMsg
{
    public class AppDeviceSampleRateMsg : AppCtrlBusMsg
    {
        public const ushort SAMPLE_RATE_ID_LENGTH = 1;
        public const ushort SAMPLE_RATE_ID_OFFSET = CTRL_BUS_MSG_HDR_SIZE + 2;
        Pro64ANetUtil.SampleRateId sampleRate;

        public Pro64ANetUtil.SampleRateId SampleRate
        {
            get { return this.sampleRate; }
            set { this.sampleRate = value; }
        }

        public AppDeviceSampleRateMsg(CtrlBusMsgCmdId cmdId)
            : base(cmdId, AppCtrlBusMsgParamId.PARAM_ID_APP_DEVICE_SAMPLE_RATE)
        {
            // Length counts the bytes after the header: 2 for the parameter id alone, and 3 once
            // the rate byte at header + 2 is added.
            switch (cmdId)
            {
                case CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REQ:
                    this.AppParamId = AppCtrlBusMsgParamId.PARAM_ID_APP_SAMPLE_RATE;
                    this.Length = 2;
                    break;
                default:
                    this.Length = 3;
                    break;
            }
        }

        public override void Process(AppCtrlBusMsgProcessor processor)
        {
            processor.ProcessAppDeviceSampleRateMsg(this);
        }

        public override void Serialize(byte[] buffer, int offset)
        {
            base.Serialize(buffer, offset);

            switch (CmdId)
            {
                case CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REQ:
                    break;
                default:
                    Pro64ANetUtil.ByteArrayUtil.Set1ByteInt(buffer, offset + SAMPLE_RATE_ID_OFFSET, (byte)this.SampleRate);
                    break;
            }
        }

        public override void DeSerialize(byte[] data, int length, int offset)
        {
            // The parameter id is read before the base parse, which then accepts a reply tagged
            // with either id. A reply tagged with the device id is relabelled
            // PARAM_ID_APP_SAMPLE_RATE, the same id a request is sent with.
            ushort paramId = Pro64ANetUtil.ByteArrayUtil.Get2ByteInt(data, CTRL_BUS_MSG_HDR_SIZE + offset);
            this.AppParamId = (AppCtrlBusMsgParamId)paramId;

            base.DeSerialize(data, length, offset);

            if (paramId == (ushort)AppCtrlBusMsgParamId.PARAM_ID_APP_DEVICE_SAMPLE_RATE)
                this.AppParamId = AppCtrlBusMsgParamId.PARAM_ID_APP_SAMPLE_RATE;

            switch (CmdId)
            {
                case CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REP:
                    // The byte is cast straight to SampleRateId, so a value with no enum name
                    // becomes an unnamed enum value rather than an error.
                    this.SampleRate = (Pro64ANetUtil.SampleRateId)Pro64ANetUtil.ByteArrayUtil.Get1ByteInt(data, SAMPLE_RATE_ID_OFFSET + offset);
                    break;
                default:
                    throw new System.Exception("App msg cmd is not valid");
            }
        }
    }
}
