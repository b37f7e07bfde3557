/*
 * Builds and reads the control-bus message for the network merger port setting, a single
 * MergerPortCfgId byte at payload offset 5. A status request sends no value; other commands write
 * it. Deserializing accepts only a status reply and throws for anything else.
 */
using System;
using Pro64ANetUtil;

namespace Pro64ANetCom.CtrlBusMsg
{
    public class AppAnetMergerPortConfigMsg : AppCtrlBusMsg
    {
        public const UInt16 MERGER_PORT_CFG_LENGTH = 1;

        public const UInt16 MERGER_PORT_CFG_OFFSET = 5;

        public AppAnetMergerPortConfigMsg(CtrlBusMsgCmdId cmdId)
            : base(cmdId, AppCtrlBusMsgParamId.PARAM_ID_APP_ANET_MERGER_PORT_CFG)
        {
            // A request has Length 2, and any other command has Length 3: the same 2 plus the one
            // configuration byte.
            switch (cmdId)
            {
                case CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REQ:
                    Length = 2;
                    break;

                default:
                    Length = 3;
                    break;
            }
        }

        public MergerPortCfgId MergerPortCfg
        {
            get { return this.mergerPortCfg; }
            set { mergerPortCfg = value; }
        }
        private MergerPortCfgId mergerPortCfg;

        public override void Process(AppCtrlBusMsgProcessor processor)
        {
            processor.ProcessAppAnetMergerPortConfigMsg(this);
        }

        public override void Serialize(byte[] buffer, int offset)
        {
            base.Serialize(buffer, offset);

            if (CmdId != CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REQ)
            {
                // The enum is narrowed to one byte, so only values 0–255 survive the write.
                ByteArrayUtil.Set1ByteInt(buffer, (int)MERGER_PORT_CFG_OFFSET + offset, (byte) mergerPortCfg);
            }
        }

        public override void DeSerialize(byte[] data, int length, int offset)
        {
            base.DeSerialize(data, length, offset);

            switch (CmdId)
            {
                case CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REP:
                    // The raw byte is cast to MergerPortCfgId without a range check, so an unknown
                    // value passes through as an unnamed enum value.
                    mergerPortCfg = (MergerPortCfgId)ByteArrayUtil.Get1ByteInt(data, (int)MERGER_PORT_CFG_OFFSET + offset);
                    break;

                default:
                    throw new Exception("App msg cmd is not valid");
            }
        }
    }
}
