/*
 * Reads or writes a device's network mute state as one byte after the header. Requests are 2 bytes
 * long, and every other command is 3 bytes with the mute byte added. Serialize writes that byte as
 * 1 or 0 for any command except a request. DeSerialize accepts only status replies.
 */
using System;

namespace Pro64ANetCom.CtrlBusMsg
{
    public class AppUserNetworkMuteFlagMsg : AppCtrlBusMsg
    {
        public const UInt16 NETWORK_MUTE_FLAG_LENGTH = 1;
        public const UInt16 NETWORK_MUTE_FLAG_OFFSET = APP_PARAM_DATA_OFFSET;

        bool networkMute;
        public bool NetworkMute
        {
            get { return networkMute; }
            set { networkMute = value; }
        }

        public AppUserNetworkMuteFlagMsg(CtrlBusMsgCmdId cmdId)
            : base(cmdId, AppCtrlBusMsgParamId.PARAM_ID_APP_USER_NETWORK_MUTE)
        {
            switch (cmdId)
            {
                case CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REQ:
                    // A request is just the two command bytes, with no mute byte.
                    Length = 2; // Sub-commad and command, nothing more.
                    break;
                default:
                    Length = 3; //Sub-command, command, and mute
                    break;
            }

        }

        public override void Process(AppCtrlBusMsgProcessor processor)
        {
            processor.ProcessAppUserNetworkMuteFlagMsg(this);
        }

        public override void Serialize(byte[] buffer, int offset)
        {
            base.Serialize(buffer, offset);

            if (this.CmdId != CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REQ)
            {
                // True becomes 1 and false becomes 0. This is written for writes and replies
                // alike.
                Pro64ANetUtil.ByteArrayUtil.Set1ByteInt(buffer, NETWORK_MUTE_FLAG_OFFSET + offset, NetworkMute ? (byte)1 : (byte)0);
            }
        }

        public override void DeSerialize(byte[] data, int length, int offset)
        {
            base.DeSerialize(data, length, offset);
            switch (this.CmdId)
            {
                case CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REP:
                    // The flag is read from the same byte Serialize writes, using GetFlag with
                    // index 0.
                    NetworkMute = Pro64ANetUtil.ByteArrayUtil.GetFlag(data, NETWORK_MUTE_FLAG_OFFSET + offset, 0);
                    break;
                default:
                    // Any command other than a status reply throws.
                    throw new System.Exception("App msg cmd is not valid");
            }
        }
    }
}
