/*
 * Remote audio meter configuration message with two flags, input metering and slot metering, each
 * sent as one byte after the command and parameter ids. A status request carries no body and other
 * commands carry both flags. Only a status reply can be deserialized.
 */
using System;
using Pro64ANetUtil;

namespace Pro64ANetCom.CtrlBusMsg
{
    public class AppDeviceRemoteAudioMeterConfigMsg : AppCtrlBusMsg
    {
        //
        // Device Remote Audio Meter Config message offsets and fieldsizes
        //
        public const ushort INPUT_METER_FLAG_LENGTH = 1;

        public const ushort INPUT_METER_FLAG_OFFSET = APP_PARAM_DATA_OFFSET;

        public const ushort SLOT_METER_FLAG_LENGTH = 1;

        public const ushort SLOT_METER_FLAG_OFFSET = APP_PARAM_DATA_OFFSET + INPUT_METER_FLAG_LENGTH;

        //
        // Instance variables
        //
        private bool inputMeterFlag;
        private bool slotMeterFlag;

        //
        // Constructor(s)
        //
        public AppDeviceRemoteAudioMeterConfigMsg(CtrlBusMsgCmdId cmdId) :
            base(cmdId, AppCtrlBusMsgParamId.PARAM_ID_APP_DEVICE_REMOTE_AUDIO_METER_CONFIG)
        {
            switch (cmdId)
            {
                case CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REQ:
                    // A request only asks for the current setting, so its body is empty.
                    Length = APP_PARAM_ID_LENGTH;
                    break;
                default:
                    // Writes and replies carry two bytes: input flag, then slot flag.
                    Length = APP_PARAM_ID_LENGTH + INPUT_METER_FLAG_LENGTH + SLOT_METER_FLAG_LENGTH;
                    break;
            }
        }

        //
        // CtrlBusMsgBase virtual method overrides
        //
        public override void Process(AppCtrlBusMsgProcessor processor)
        {
            processor.ProcessAppDeviceRemoteAudioMeterConfigMsg(this);
        }

        // Method to Serialize message.
        public override void Serialize(Byte[] buffer, int offset)
        {
            base.Serialize(buffer, offset);

            if (CmdId != CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REQ)
            {
                // Each flag is written as a whole byte, 1 for true and 0 for false.
                ByteArrayUtil.Set1ByteInt(buffer, INPUT_METER_FLAG_OFFSET + offset, (inputMeterFlag == true) ? (byte)1 : (byte)0);
                ByteArrayUtil.Set1ByteInt(buffer, SLOT_METER_FLAG_OFFSET + offset, (slotMeterFlag == true) ? (byte)1 : (byte)0);
            }
        }

        //Method to deserialize message
        public override void DeSerialize(byte[] data, int length, int offset)
        {
            base.DeSerialize(data, length, offset);

            // Only replies are parsed; any other command throws.
            if (CmdId == CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REP)
            {
                inputMeterFlag = ByteArrayUtil.GetFlag(data, INPUT_METER_FLAG_OFFSET + offset, 0);
                slotMeterFlag = ByteArrayUtil.GetFlag(data, SLOT_METER_FLAG_OFFSET + offset, 0);
            }
            else
            {
                throw new Exception("App msg cmd is not valid");
            }
        }

        //
        // Instance variable accessor functions
        //
        public bool InputMeterFlag
        {
            get { return inputMeterFlag; }
            set { inputMeterFlag = value; }
        }

        public bool SlotMeterFlag
        {
            get { return slotMeterFlag; }
            set { slotMeterFlag = value; }
        }
    }
}
