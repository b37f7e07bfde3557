/*
 * Carries the device clock-master flag as a single byte at header + 2, after the parameter id. A
 * status request sends only the parameter id, and other outgoing commands add the flag as 1 or 0.
 * Only a status reply is parsed, and ByteArrayUtil.GetFlag reads the flag back from that byte.
 * Process passes the message to the processor's device clock-master handler.
 */
namespace Pro64ANetCom.CtrlBusMsg
{
    public class AppDeviceClkMasterFlagMsg : AppCtrlBusMsg
    {
        public const ushort CLK_MASTER_FLAG_LENGTH = 1;
        public const ushort CLK_MASTER_FLAG_OFFSET = CTRL_BUS_MSG_HDR_SIZE + 2;
        bool clkMasterFlag;


        public AppDeviceClkMasterFlagMsg(CtrlBusMsgCmdId cmdId)
            : base(cmdId, AppCtrlBusMsgParamId.PARAM_ID_APP_DEVICE_CLK_MASTER_FLAG)
        {
            // Length is 2 for a request and 3 once the flag byte at header + 2 is included.
            switch (cmdId)
            {
                case CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REQ:
                    this.Length = 2;
                    break;
                default:
                    this.Length = 3;
                    break;
            }
        }

        public override void Process(AppCtrlBusMsgProcessor processor)
        {
            processor.ProcessAppDeviceClkMasterFlagMsg(this);
        }

        public override void Serialize(byte[] buffer, int offset)
        {
            base.Serialize(buffer, offset);

            switch (CmdId)
            {
                case CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REQ:
                    break;
                default:
                    // true is sent as 1 and false as 0, filling the whole byte.
                    Pro64ANetUtil.ByteArrayUtil.Set1ByteInt(buffer, offset + CLK_MASTER_FLAG_OFFSET, (byte)(this.ClkMasterFlag ? 1 : 0));
                    break;
            }
        }

        public override void DeSerialize(byte[] data, int length, int offset)
        {
            base.DeSerialize(data, length, offset);

            switch (CmdId)
            {
                case CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REP:
                    this.ClkMasterFlag = Pro64ANetUtil.ByteArrayUtil.GetFlag(data, CLK_MASTER_FLAG_OFFSET + offset, 0);
                    break;
                default:
                    throw new System.Exception("App msg cmd is not valid");
            }
        }

        public bool ClkMasterFlag
        {
            get { return this.clkMasterFlag; }
            set { this.clkMasterFlag = value; }
        }
    }
}
