/*
 * Carries the device's auto mode flag as one byte after the header. A status request is
 * header-only, while every other command is sized for one extra byte, which Serialize fills with 1
 * for true and 0 for false. DeSerialize accepts only a status reply and reads the flag through
 * ByteArrayUtil.GetFlag with index 0; any other command throws.
 */
using System;
using Pro64ANetUtil;

namespace Pro64ANetCom.CtrlBusMsg
{
    public class AppDeviceAutoModeFlagMsg : AppCtrlBusMsg
    {
        public const UInt16 AUTO_MODE_FLAG_LENGTH = 1;
        public const UInt16 AUTO_MODE_FLAG_OFFSET = APP_PARAM_DATA_OFFSET;

        private bool autoModeFlag;

        public AppDeviceAutoModeFlagMsg(CtrlBusMsgCmdId cmdId) 
            : base(cmdId, AppCtrlBusMsgParamId.PARAM_ID_APP_DEVICE_AUTO_MODE_FLAG)
        {
            switch (cmdId)
            {
                case CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REQ:
                    Length = APP_PARAM_ID_LENGTH;
                    break;

                default:
                    // Any command that is not a request, such as a reply or a write, carries the
                    // single flag byte.
                    Length = APP_PARAM_ID_LENGTH + 1;
                    break;
            }
        }

        public override void Process(AppCtrlBusMsgProcessor processor)
        {
            processor.ProcessAppDeviceAutoModeFlagMsg(this);
        }

        public override void Serialize(byte[] buffer, int offset)
        {
            base.Serialize(buffer, offset);  // Always do this first

            if (CmdId != CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REQ)
            {
                ByteArrayUtil.Set1ByteInt(buffer, AUTO_MODE_FLAG_OFFSET + offset, (byte)(autoModeFlag ? 1 : 0));
            }
        }

        public override void DeSerialize(byte[] data, int length, int offset)
        {
            base.DeSerialize(data, length, offset); // Always do this first

            if (CmdId == CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REP)
            {
                AutoModeFlag = ByteArrayUtil.GetFlag(data, AUTO_MODE_FLAG_OFFSET + offset, 0);
            }
            else
            {
                throw new Exception("App msg cmd is not valid");
            }
        }

        public bool AutoModeFlag
        {
            get { return autoModeFlag; }
            set { autoModeFlag = value; }
        }
    }
}
