/*
 * Carries an audio input slot number at header + 2 and a channel number at header + 3. A status
 * request sends only the slot, other outgoing commands send both bytes, and only a status reply is
 * parsed, filling both. A reply is paired with a request by slot as well as by the base checks, so
 * answers for different slots are kept apart. Process passes the message to the processor's
 * audio-input-slot handler.
 */
namespace Pro64ANetCom.CtrlBusMsg
{
    /*
     * Class for messages that read or write audio input slot
     */
    public class AppDeviceAudioInputSlotMsg : AppCtrlBusMsg
    {
        public const ushort SLOT_LENGTH = 1;
        public const ushort SLOT_OFFSET = CTRL_BUS_MSG_HDR_SIZE + 2;
        public const ushort CHANNEL_LENGTH = 1;
        public const ushort CHANNEL_OFFSET = CTRL_BUS_MSG_HDR_SIZE + 3;

        byte channel;
        byte slot;

        public AppDeviceAudioInputSlotMsg(CtrlBusMsgCmdId cmdId)
            : base(cmdId, AppCtrlBusMsgParamId.PARAM_ID_APP_DEVICE_AUDIO_INPUT_SLOT_MAP_SINGLE)
        {
            // Length is 3 for a request (parameter id plus slot) and 4 otherwise (plus the
            // channel).
            switch (cmdId)
            {
                case CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REQ:
                    this.Length = 3;
                    break;
                default:
                    this.Length = 4;
                    break;
            }
        }

        public override void Process(AppCtrlBusMsgProcessor processor)
        {
            processor.ProcessAppDeviceAudioInputSlotMsg(this);
        }

        public override void Serialize(byte[] buffer, int offset)
        {
            base.Serialize(buffer, offset);

            // The slot is written for every command, so a request still names the slot it asks
            // about, and its Length of 3 includes that byte.
            Pro64ANetUtil.ByteArrayUtil.Set1ByteInt(buffer, offset + SLOT_OFFSET, this.Slot);

            switch (CmdId)
            {
                case CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REQ:
                    break;                
                default:
                    {
                        Pro64ANetUtil.ByteArrayUtil.Set1ByteInt(buffer, offset + CHANNEL_OFFSET, this.Channel);
                        break;
                    }
            }
        }

        public override void DeSerialize(byte[] data, int length, int offset)
        {
            base.DeSerialize(data, length, offset);

            switch (CmdId)
            {
                case CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REP:
                    {
                        this.Slot = Pro64ANetUtil.ByteArrayUtil.Get1ByteInt(data, SLOT_OFFSET + offset);
                        this.Channel = Pro64ANetUtil.ByteArrayUtil.Get1ByteInt(data, CHANNEL_OFFSET + offset);
                        break;
                    }
                default:
                    throw new System.Exception("App msg cmd is not valid");
            }
        }

        public byte Slot
        {
            get { return this.slot; }
            set { this.slot = value; }
        }

        public byte Channel
        {
            get { return this.channel; }
            set { this.channel = value;}
        }

        public override bool IsMatchingResponse(CtrlBusMsgBase respCandidate)
        {
            // The candidate is cast and its slot compared only after the base already matches, so
            // a reply for slot 5 does not answer a request for slot 3. If a base-matched candidate
            // were of another type, the direct cast would throw InvalidCastException.
            bool match = base.IsMatchingResponse(respCandidate);
            if (match)
            {
                AppDeviceAudioInputSlotMsg respCandidateAppMsg = (AppDeviceAudioInputSlotMsg)respCandidate;
                if (Slot != respCandidateAppMsg.Slot)
                {
                    match = false;
                }                            
            }
            return match;
        }
    }
}
