/*
 * Uses the same layout and rules as AppDeviceClkMasterFlagMsg, a single flag byte at header + 2
 * after the parameter id. It is tagged PARAM_ID_APP_CLK_MASTER_FLAG and passed to the processor's
 * ProcessAppClkMasterFlagMsg handler. A status request sends only the parameter id, other outgoing
 * commands send the flag as 1 or 0, and only a status reply is parsed.
 */
namespace Pro64ANetCom.CtrlBusMsg
{
    public class AppClkMasterFlagMsg : AppCtrlBusMsg
    {
        public const ushort CLK_MASTER_FLAG_LENGTH = 1;
        public const ushort CLK_MASTER_FLAG_OFFSET = CTRL_BUS_MSG_HDR_SIZE + 2;
        bool clkMasterFlag;


        public AppClkMasterFlagMsg(CtrlBusMsgCmdId cmdId)
            : base(cmdId, AppCtrlBusMsgParamId.PARAM_ID_APP_CLK_MASTER_FLAG)
        {
            // A request's Length of 2 covers the parameter id; 3 adds the flag byte.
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
            processor.ProcessAppClkMasterFlagMsg(this);
        }

        public override void Serialize(byte[] buffer, int offset)
        {
            base.Serialize(buffer, offset);

            switch (CmdId)
            {
                case CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REQ:
                    break;
                default:
                    Pro64ANetUtil.ByteArrayUtil.Set1ByteInt(buffer, offset + CLK_MASTER_FLAG_OFFSET, (byte)(this.ClkMasterFlag ? 1 : 0));
                    break;
            }
        }

        public override void DeSerialize(byte[] data, int length, int offset)
        {
            base.DeSerialize(data, length, offset);

            // Any command other than a status reply throws, so this class cannot parse a write or
            // a request.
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
