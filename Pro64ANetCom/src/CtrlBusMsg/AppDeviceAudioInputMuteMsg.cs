/*
 * Builds and reads the application-layer message that mutes one audio input channel or reports its
 * mute state. The channel byte at absolute offset 5 travels with every command, so requests and
 * replies can be paired by channel. The mute flag at offset 6 is sent only on writes and replies.
 * DeSerialize accepts only status replies, and IsMatchingResponse narrows the base match to
 * replies for the same channel.
 */
using System;
using Pro64ANetUtil;

namespace Pro64ANetCom.CtrlBusMsg
{
    /// <summary>
    /// AppDeviceAudioInputMuteMsg represents a application layer device input audio mute configuration message. This 
    /// message is used to mute the input audio of devices, like surround panner.
    /// </summary>
    public class AppDeviceAudioInputMuteMsg : AppCtrlBusMsg
    {
        /// <summary>
        /// Constants associated with the audio input mute transaction. Defined offsets are from the start of the message
        /// (i.e. zero offest is the start of the message).
        /// </summary>
        public const ushort CHANNEL_LENGTH = 1;
        public const ushort CHANNEL_OFFSET = 5;

        public const ushort FLAG_LENGTH = 1;
        public const ushort FLAG_OFFSET = 6;

        byte channel;
        bool muteFlag;

        /// <summary>
        /// Default constructor for AppDeviceAudioInputMuteMsg
        /// </summary>
        public AppDeviceAudioInputMuteMsg(CtrlBusMsgCmdId cmdId)
            : base(cmdId, AppCtrlBusMsgParamId.PARAM_ID_APP_DEVICE_AUDIO_INPUT_MUTE_SINGLE)
        {
            switch (cmdId)
            {
                case CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REQ:
                    // A request ends after the channel byte: 6 - 3 = 3, one byte more than the
                    // bare requests of the other messages.
                    Length = FLAG_OFFSET - 3;
                    break;
                default:
                    // Writes and replies add the flag byte: 6 + 1 - 3 = 4.
                    Length = FLAG_OFFSET + FLAG_LENGTH - 3;
                    break;
            }
        }

        /// <summary>
        /// Set/Get the channel
        /// </summary>
        public byte Channel
        {
            get { return channel; }
            set { channel = value; }
        }

        /// <summary>
        /// Set/Get the mute switch state
        /// </summary>
        public bool MuteFlag
        {
            get { return muteFlag; }
            set { muteFlag = value; }
        }

        /// <summary>
        /// Process a message and set the data fields.
        /// </summary>
        /// <param name="processor">Processor that will process this message.</param>
        public override void Process(AppCtrlBusMsgProcessor processor)
        {
            processor.ProcessAppDeviceAudioInputMuteMsg(this);
        }

        /// <summary>
        /// Serialize the byte array with content in this object
        /// </summary>
        /// <param name="buffer">The buffer to write into, will always be at least as big as the size of this message</param>
        /// <param name="offset">The amount to offset the byte array by for serialization</param>
        public override void Serialize(byte[] buffer, int offset)
        {
            // The header is written first, then the channel byte at offset+5 for every command,
            // request included. A status request therefore names the channel it asks about.
            base.Serialize(buffer, offset);

            // It is assumed that buf.Length >= Length
            ByteArrayUtil.Set1ByteInt(buffer, CHANNEL_OFFSET + offset, Channel);

            switch (CmdId)
            {
                case CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REQ:
                    // no data needed in message
                    break;

                case CtrlBusMsgCmdId.CMD_ID_APP_WRITE:
                case CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REP:
                default:
                    // The flag is encoded as 1 or 0 at offset+6.
                    ByteArrayUtil.Set1ByteInt(buffer, FLAG_OFFSET + offset, (byte)(MuteFlag ? 1 : 0));
                    break;
            }
        }

        /// <summary>
        /// De-serialize the msg 
        /// </summary>
        /// <param name="buffer">buffer to de-serialize from</param>
        /// <param name="length">length of buffer within message</param>
        /// <param name="offset">offset into buffer</param>
        public override void DeSerialize(byte[] data, int length, int offset)
        {
            base.DeSerialize(data, length, offset);  // does all the boring stuff

            // Only a status reply is decoded; any other command throws after the header has been
            // parsed.
            if (CmdId == CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REP)
            {
                Channel = ByteArrayUtil.Get1ByteInt(data, CHANNEL_OFFSET + offset);
                MuteFlag = ByteArrayUtil.GetFlag(data, FLAG_OFFSET + offset, 0);
            }
            else
            {
                throw new Exception("App msg cmd is not valid");
            }
        }

        /// <summary>
        /// Override this method to provide the handler thread with something
        /// to decide if the response matches the request
        /// </summary>
        /// <param name="msgBase"></param>
        /// <returns></returns>
        public override bool IsMatchingResponse(CtrlBusMsgBase respCandidate)
        {
            // The base decides the general match first; the channel is compared only when that
            // succeeds.
            bool isAMatch = base.IsMatchingResponse(respCandidate);

            if (isAMatch)
            {
                // The cast throws InvalidCastException if a candidate of another type ever passes
                // the base check.
                AppDeviceAudioInputMuteMsg lRespCandidate = (AppDeviceAudioInputMuteMsg)respCandidate;

                // For example, a request for channel 3 and a reply for channel 5 give false, so
                // that reply is not taken as the answer to the request.
                if (this.Channel != lRespCandidate.Channel)
                {
                    isAMatch = false;
                }
            }

            return isAMatch;
        }
    }
}
