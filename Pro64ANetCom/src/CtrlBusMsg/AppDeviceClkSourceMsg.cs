/*
 * Encodes and decodes the clock-source parameter. A write sends one byte, the actual source, at
 * header + 2, and a status request sends only the parameter id. A status reply brings two bytes:
 * the actual source, then the desired source. Serialize accepts only a write or a request,
 * DeSerialize accepts only a reply, and any other command throws. Process passes the message to
 * the processor's clock-source handler.
 */
namespace Pro64ANetCom.CtrlBusMsg
{
    public class AppDeviceClkSourceMsg : AppCtrlBusMsg
    {
        public const ushort CLK_SOURCE_CFG_LENGTH = 1;
        public const ushort CLK_SOURCE_CFG_OFFSET = CTRL_BUS_MSG_HDR_SIZE + 2;
        public const ushort DESIRED_CLK_SOURCE_CFG_OFFSET = CTRL_BUS_MSG_HDR_SIZE + 3;
        Pro64ANetUtil.DeviceClkSource actualClkSource;
        Pro64ANetUtil.DeviceClkSource desiredClkSource;

        public Pro64ANetUtil.DeviceClkSource ActualClkSource
        {
            get { return this.actualClkSource; }
            set { this.actualClkSource = value; }
        }
        public Pro64ANetUtil.DeviceClkSource DesiredClkSource
        {
            get { return this.desiredClkSource; }
            set { this.desiredClkSource = value; }
        }
        public AppDeviceClkSourceMsg(CtrlBusMsgCmdId cmdId)
            : base(cmdId, AppCtrlBusMsgParamId.PARAM_ID_APP_DEVICE_CLK_SOURCE)
        {
            // Length is the byte count after the header: 2 for a request (parameter id only), 3
            // for a write (plus the actual source) and 4 for a reply (plus the desired source at
            // header + 3).
            switch (cmdId)
            {
                case CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REQ:
                    this.Length = 2;
                    break;
                case CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REP:
                    this.Length = 4;
                    break;
                default:
                    this.Length = 3;
                    break;
            }
        }

        public override void Process(AppCtrlBusMsgProcessor processor)
        {
            processor.ProcessAppDeviceClkSourceMsg(this);
        }

        public override void Serialize(byte[] buffer, int offset)
        {
            base.Serialize(buffer, offset);

            switch (CmdId)
            {
                case CtrlBusMsgCmdId.CMD_ID_APP_WRITE:
                    // Only the actual source is sent; DesiredClkSource is filled only from a reply
                    // and never written here.
                    Pro64ANetUtil.ByteArrayUtil.Set1ByteInt(buffer, offset + CLK_SOURCE_CFG_OFFSET, (byte)this.ActualClkSource);
                    break;
                case CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REQ:
                    break;
                default:
                    throw new System.Exception("App msg cmd is not valid");
            }
        }

        public override void DeSerialize(byte[] data, int length, int offset)
        {
            base.DeSerialize(data, length, offset);

            switch (CmdId)
            {
                case CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REP:
                    // The two reply bytes sit back to back and are cast straight to
                    // DeviceClkSource, so a byte that matches no enum name still gives a value
                    // rather than an error.
                    this.ActualClkSource = (Pro64ANetUtil.DeviceClkSource)Pro64ANetUtil.ByteArrayUtil.Get1ByteInt(data, CLK_SOURCE_CFG_OFFSET + offset);
                    this.DesiredClkSource = (Pro64ANetUtil.DeviceClkSource)Pro64ANetUtil.ByteArrayUtil.Get1ByteInt(data, DESIRED_CLK_SOURCE_CFG_OFFSET + offset);
                    break;
                default:
                    throw new System.Exception("App msg cmd is not valid");
            }
        }
    }
}
