/*
 * Reads and writes the active state of one audio output channel: the channel number at offset 5
 * and, except in requests, a flag byte at offset 6 sent as 1 or 0. The constructor sets Length
 * from the command. DeSerialize fills both fields from a status reply and throws for any other
 * command. IsMatchingResponse pairs a request with a reply only when the channel numbers agree,
 * and Process passes the message to the processor's matching handler.
 */
using System;
using System.Linq;
using Pro64ANetUtil;

namespace Pro64ANetCom.CtrlBusMsg
{
    public class AppDeviceActiveAudioOutputChanMsg : AppCtrlBusMsg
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
        /// This is the AppDeviceActiveAudioOutputChanMsg constructor
        /// </summary>
        /// <param name="cmdId">App command ID</param>
        public AppDeviceActiveAudioOutputChanMsg(CtrlBusMsgCmdId cmdId)
            :base(cmdId, AppCtrlBusMsgParamId.PARAM_ID_APP_DEVICE_ACTIVE_AUDIO_OUTPUT_CHANNEL_SINGLE)
        {
            // A request names only the channel. Other commands add one byte for the flag; the
            // literal 1 here equals FLAG_LENGTH.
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
            processor.ProcessAppDeviceActiveAudioOutputChanMsg(this);
        }

        /// <summary>
        /// This is the Serialize method
        /// </summary>
        /// <param name="buffer">Byte array</param>
        /// <param name="offset">Offset</param>
        public override void Serialize(byte[] buffer, int offset)
        {
            // The header is written first, then the channel at offset 5 from the given start. The
            // channel is written for every command, since even a request must say which channel it
            // asks about.
            base.Serialize(buffer, offset);

            // Add Channel field
            ByteArrayUtil.Set1ByteInt(buffer, CHANNEL_OFFSET + offset, Channel);

            if (CmdId != CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REQ)
            {
                // True is sent as 1 and false as 0, in the byte at offset 6.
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
                // The flag is read with GetFlag from the same byte that Serialize fills with 1 or
                // 0.
                ActiveFlag = ByteArrayUtil.GetFlag(data, FLAG_OFFSET + offset, 0);
            }
            else
            {
                // Anything other than a status reply throws, after base.DeSerialize has already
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
                // The cast relies on the base check having accepted the candidate. A candidate of
                // another type would make it throw InvalidCastException.
                AppDeviceActiveAudioOutputChanMsg appResp = 
                        (AppDeviceActiveAudioOutputChanMsg)respCandidate;

                // A reply for another channel does not answer this request, so a request for
                // channel 7 ignores a reply carrying channel 8.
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
