/*
 * Stereo link flag message for one audio input channel. The body is a channel byte, followed by a
 * link flag byte except in status requests. Serialize always writes the channel and adds the flag
 * for writes and replies, while DeSerialize parses only status replies. IsMatchingResponse adds a
 * channel check, so a reply pairs only with the request for the same channel.
 */
using System;
using Pro64ANetUtil;

namespace Pro64ANetCom.CtrlBusMsg
{
    public class AppDeviceAudioInputStereoLinkFlagMsg : AppCtrlBusMsg
    {
        //
        // Device Audio Input Stereo Link Flag Message offsets and fieldsizes
        //

        public const ushort CHANNEL_LENGTH = 1;
        public const ushort CHANNEL_OFFSET = APP_PARAM_DATA_OFFSET;

        public const ushort STEREO_LINK_FLAG_LENGTH = 1;
        public const ushort STEREO_LINK_FLAG_OFFSET = APP_PARAM_DATA_OFFSET + CHANNEL_LENGTH;

        //
        // Instance variables
        //
        private byte channel;
        private bool stereoLinkFlag;

        //
        // Constructor(s)
        //
        public AppDeviceAudioInputStereoLinkFlagMsg(CtrlBusMsgCmdId cmdId) :
            base(cmdId, AppCtrlBusMsgParamId.PARAM_ID_APP_DEVICE_AUDIO_INPUT_STEREO_LINK_SINGLE)
        {
            switch (cmdId)
            {
                case CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REQ:
                    // A request names the channel it asks about, so its body is one byte.
                    Length = APP_PARAM_ID_LENGTH + CHANNEL_LENGTH;
                    break;
                default:
                    // Other commands add the flag byte after the channel.
                    Length = APP_PARAM_ID_LENGTH + CHANNEL_LENGTH + STEREO_LINK_FLAG_LENGTH;
                    break;
            }
        }
        //
        // CtrlBusMsgBase virtual method overrides
        //
        public override void Process(AppCtrlBusMsgProcessor processor)
        {
            processor.ProcessAppDeviceAudioInputStereoLinkFlagMsg(this);
        }

        // Method to Serialize message.
        public override void Serialize(Byte[] buffer, int offset)
        {
            base.Serialize(buffer, offset);

            // The channel is written for every command, including requests.
            ByteArrayUtil.Set1ByteInt(buffer, CHANNEL_OFFSET + offset, Channel);
            if (CmdId != CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REQ)
            {
                // The flag goes out as 1 or 0.
                ByteArrayUtil.Set1ByteInt(buffer, STEREO_LINK_FLAG_OFFSET + offset, (StereoLinkFlag == true) ? (byte)1 : (byte)0);
            }
        }

        // Method to deserialize message
        public override void DeSerialize(byte[] data, int length, int offset)
        {
            base.DeSerialize(data, length, offset);

            if (CmdId == CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REP)
            {
                Channel = ByteArrayUtil.Get1ByteInt(data, CHANNEL_OFFSET + offset);
                StereoLinkFlag = ByteArrayUtil.GetFlag(data, STEREO_LINK_FLAG_OFFSET + offset, 0);
            }
            else
            {
                throw new Exception("App msg cmd is not valid");
            }
        }

        //
        // Instance variable accessor functions
        //
        public byte Channel
        {
            get { return channel; }
            set { channel = value; }
        }

        public bool StereoLinkFlag
        {
            get { return stereoLinkFlag; }
            set { stereoLinkFlag = value; }
        }

        //
        // public class method(s)
        //        
        public override bool IsMatchingResponse(CtrlBusMsgBase respCandidate)
        {
            // The cast below runs only after the base check passes; a candidate of another type
            // that got this far would throw InvalidCastException.
            bool matches = base.IsMatchingResponse(respCandidate);

            if (matches)
            {
                AppDeviceAudioInputStereoLinkFlagMsg ipFlagMsg = (AppDeviceAudioInputStereoLinkFlagMsg)(respCandidate);
                if (this.Channel != ipFlagMsg.Channel)
                {
                    // A reply for channel 3 does not match a request for channel 4 even when the
                    // base fields agree.
                    matches = false;
                }
            }
            return matches;
        }
    }
}
