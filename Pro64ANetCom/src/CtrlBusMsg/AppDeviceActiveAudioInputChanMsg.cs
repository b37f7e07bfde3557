/*
 * Reads and writes the active state of one audio input channel. The channel number sits at offset
 * 5, and for replies and writes a flag byte at offset 6 holds 1 for true and 0 for false. The
 * constructor sets Length by command, and DeSerialize fills channel and flag only from status
 * replies, throwing otherwise. IsMatchingResponse accepts a reply only when it names the same
 * channel as the request. Process hands the message to the processor's matching handler.
 */
using System;
using System.Linq;
using Pro64ANetUtil;

namespace Pro64ANetCom.CtrlBusMsg
{
    public class AppDeviceActiveAudioInputChanMsg : AppCtrlBusMsg
    {
        #region Constants
        public const UInt16 CHANNEL_LENGTH = 1;                                 // Length of Channel field
        public const UInt16 CHANNEL_OFFSET = 5;                                 // Offset in message of Channel field
        public const UInt16 FLAG_LENGTH = 1;                                    // Length of Flag field
        public const UInt16 FLAG_OFFSET = 6;                                    // Offset in message of Flag field
        #endregion

        #region Private Vars

        private byte channel;

        private bool activeFlag;

        #endregion

        #region Construction & Destruction

        /// <summary>
        /// This is the AppDeviceActiveAudioInputChanMsg constructor
        /// </summary>
        /// <param name="cmdId">App command ID</param>
        public AppDeviceActiveAudioInputChanMsg(CtrlBusMsgCmdId cmdId)
            :base(cmdId, AppCtrlBusMsgParamId.PARAM_ID_APP_DEVICE_ACTIVE_AUDIO_INPUT_CHANNEL_SINGLE)
        {
            // Requests hold just the channel byte. Replies, writes and any other command add the
            // flag byte (the literal 1, equal to FLAG_LENGTH), giving the parameter ID part plus
            // two.
            switch (cmdId)
            {
                case CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REQ:
                    Length = APP_PARAM_ID_LENGTH + CHANNEL_LENGTH;
                    break;
                default:
                    Length = APP_PARAM_ID_LENGTH + CHANNEL_LENGTH + 1;
                    break;
            }
        }
        #endregion

        /// <summary>
        /// This is the Process method
        /// </summary>
        /// <param name="processor">AppCtrlBusMsgProcessor object</param>
        public override void Process(AppCtrlBusMsgProcessor processor)
        {
            processor.ProcessAppDeviceActiveAudioInputChanMsg(this);
        }

        /// <summary>
        /// This is the Serialize method
        /// </summary>
        /// <param name="buffer">Byte array</param>
        /// <param name="offset">Offset</param>
        public override void Serialize(byte[] buffer, int offset)
        {
            // The base header comes first. The channel is then written for every command, because
            // a request needs it to say which input is meant.
            base.Serialize(buffer, offset);

            // Add Channel field
            ByteArrayUtil.Set1ByteInt(buffer, CHANNEL_OFFSET + offset, Channel);

            // Requests end at the channel, matching the shorter Length the constructor gave them.
            if (CmdId != CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REQ)
            {
                // The bool becomes a 1 or 0 byte, so true at start offset 0 puts 1 in byte 6.
                ByteArrayUtil.Set1ByteInt(buffer, 
                    FLAG_OFFSET + offset, (byte)(ActiveFlag ? 1 : 0));
            }
        }

        /// <summary>
        /// This is the DeSerialize method
        /// </summary>
        /// <param name="data">Data from which to deserialize</param>
        /// <param name="length">Length of data</param>
        /// <param name="offset">Offset of data</param>
        public override void DeSerialize(byte[] data, int length, int offset)
        {
            base.DeSerialize(data, length, offset);

            if (CmdId == CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REP)
            {
                // Deserialize Channel field
                Channel = ByteArrayUtil.Get1ByteInt(data, CHANNEL_OFFSET + offset);
                // The flag comes back through GetFlag from the byte Serialize writes.
                ActiveFlag = ByteArrayUtil.GetFlag(data, FLAG_OFFSET + offset, 0);
            }
            else
            {
                // Any command other than a status reply throws, after base.DeSerialize has already
                // run.
                throw new Exception("App msg cmd is not valid");
            }
        }

        #region Properties

        /// <summary>
        /// This is the Channel accessor
        /// </summary>
        public byte Channel
        {
            get
            {
                return this.channel;
            }
            set
            {
                this.channel = value;
            }
        }

        /// <summary>
        /// This is the ActiveFlag accessor
        /// </summary>
        public bool ActiveFlag
        {
            get
            {
                return this.activeFlag;
            }
            set
            {

                this.activeFlag = value;
            }
        }

        #endregion

        #region Additional Methods

        /// <summary>
        /// Determines whether a given response could be a response to the request
        /// </summary>
        /// <param name="respCandidate">Response candidate message</param>
        /// <returns>Returns whether this could be a matching response</returns>
        public override bool IsMatchingResponse(CtrlBusMsgBase respCandidate)
        {
            bool match = base.IsMatchingResponse(respCandidate);

            if (match)
            {
                // The cast assumes the base check accepted the candidate. If it were another
                // message type, the cast would throw InvalidCastException.
                AppDeviceActiveAudioInputChanMsg appResp = 
                        (AppDeviceActiveAudioInputChanMsg)respCandidate;

                // Channel numbers must agree as well, so a reply for input 2 does not satisfy a
                // request for input 5.
                if (Channel != appResp.Channel)
                {
                    match = false;
                }

            }

            return match;
        }
        #endregion	
    }
}
