/*
 * Reads the AES clock slip error status the device reports: four flag bytes after the header,
 * wrapped in a bit array. The message can be serialized only as a header-only status request and
 * deserialized only from a status reply; any other command throws. The constructor sizes the
 * request at the header and the reply at header plus four bytes. Process routes the message to the
 * processor's clock slip handler.
 */
using System;
using Pro64ANetUtil;

namespace Pro64ANetCom.CtrlBusMsg
{
    public class AppDeviceAesClockSlipErrorStatusMsg : AppCtrlBusMsg
    {
        public const UInt16 CLOCK_SLIP_ERROR_FLAG_LENGTH = 4;
        public const UInt16 CLOCK_SLIP_ERROR_FLAG_OFFSET = APP_PARAM_DATA_OFFSET;

        private CustomBitArray clockSlipErrorFlags;

        public AppDeviceAesClockSlipErrorStatusMsg(CtrlBusMsgCmdId cmdId) 
            : base(cmdId, AppCtrlBusMsgParamId.PARAM_ID_APP_DEVICE_AES_CLOCK_SLIP_ERROR_STATUS)
        {
            switch (cmdId)
            {
                case CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REQ:
                    Length = APP_PARAM_ID_LENGTH;
                    break;

                case CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REP:
                    Length = (UInt16)(APP_PARAM_ID_LENGTH + CLOCK_SLIP_ERROR_FLAG_LENGTH);
                    break;

                default:
                    break;
            }
        }

        public override void Process(AppCtrlBusMsgProcessor processor)
        {
            processor.ProcessAppDeviceAesClockSlipErrorStatusMsg(this);
        }

        public override void Serialize(byte[] buffer, int offset)
        {
            base.Serialize(buffer, offset);  // Always do this first

            // Serialize writes only the base header, which is all a request needs. Any other
            // command is rejected after those header bytes are already in buffer.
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
                Byte[] clockSlipErrorFlagsArray = new byte[CLOCK_SLIP_ERROR_FLAG_LENGTH];

                Array.Copy(data, CLOCK_SLIP_ERROR_FLAG_OFFSET + offset, clockSlipErrorFlagsArray, 0, CLOCK_SLIP_ERROR_FLAG_LENGTH);

                ClockSlipErrorFlags = new CustomBitArray(clockSlipErrorFlagsArray);
            }
            else
            {
                throw new Exception("App msg cmd is not valid");
            }
        }        

        public CustomBitArray ClockSlipErrorFlags
        {
            get { return clockSlipErrorFlags; }
            set { clockSlipErrorFlags = value; }
        }
    }
}
