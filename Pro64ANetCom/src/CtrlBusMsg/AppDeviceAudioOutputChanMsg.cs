/*
 * Builds and reads the single-channel output map message: a request names one channel, and replies
 * and writes also carry a slot byte. The constructor sets Length from the command. Serialize
 * writes the channel at offset 5 and, except for requests, the slot at offset 6. DeSerialize
 * accepts only status replies and throws for anything else. IsMatchingResponse narrows the base
 * match to replies for the same channel, and Process hands the message to the processor's matching
 * handler.
 */
using System;
using System.Linq;
using Pro64ANetUtil;

namespace Pro64ANetCom.CtrlBusMsg
{
    public class AppDeviceAudioOutputChanMsg : AppCtrlBusMsg
    {
        #region Constants
        public const UInt16 CHANNEL_LENGTH = 1;                                 // Length of Channel field
        public const UInt16 CHANNEL_OFFSET = 5;                                 // Offset in message of Channel field
        public const UInt16 SLOT_LENGTH = 1;                                    // Length of Slot field
        public const UInt16 SLOT_OFFSET = 6;                                    // Offset in message of Slot field
        #endregion

        #region Private Vars

        private byte channel;

        private byte slot;

        #endregion

        #region Construction & Destruction

        /// <summary>
        /// This is the AppDeviceAudioOutputChanMsg constructor
        /// </summary>
        /// <param name="cmdId">App command ID</param>
        public AppDeviceAudioOutputChanMsg(CtrlBusMsgCmdId cmdId)
            :base(cmdId, AppCtrlBusMsgParamId.PARAM_ID_APP_DEVICE_AUDIO_OUTPUT_CHANNEL_MAP_SINGLE)
        {
            // A request carries only the channel, so its Length is the parameter ID part plus one
            // byte. Every other command, including replies and writes, adds the one-byte slot,
            // giving the parameter ID part plus two.
            switch (cmdId)
            {
                case CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REQ:
                    Length = APP_PARAM_ID_LENGTH + CHANNEL_LENGTH;
                    break;
                default:
                    Length = APP_PARAM_ID_LENGTH + CHANNEL_LENGTH + 
                            SLOT_LENGTH;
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
            processor.ProcessAppDeviceAudioOutputChanMsg(this);
        }

        /// <summary>
        /// This is the Serialize method
        /// </summary>
        /// <param name="buffer">Byte array</param>
        /// <param name="offset">Offset</param>
        public override void Serialize(byte[] buffer, int offset)
        {
            // The base writes the common header first. Channel and slot then go at fixed offsets
            // from the same start, so a message at offset 10 puts its channel at 15 and its slot
            // at 16.
            base.Serialize(buffer, offset);

            // Add Channel field
            ByteArrayUtil.Set1ByteInt(buffer, CHANNEL_OFFSET + offset, Channel);

            // Requests stop after the channel because their Length, set in the constructor, leaves
            // no room for the slot.
            if (CmdId != CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REQ)
            {
                ByteArrayUtil.Set1ByteInt(buffer, SLOT_OFFSET + offset, Slot);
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

            // Only status replies carry channel and slot values to read. Any other command throws
            // after base.DeSerialize has already run.
            if (CmdId == CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REP)
            {
                // Deserialize Channel field
                Channel = ByteArrayUtil.Get1ByteInt(data, CHANNEL_OFFSET + offset);

                // Deserialize Slot field
                Slot = ByteArrayUtil.Get1ByteInt(data, SLOT_OFFSET + offset);
            }
            else
            {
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
        /// This is the Slot accessor
        /// </summary>
        public byte Slot
        {
            get
            {
                return this.slot;
            }

            set
            {
                this.slot = value;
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
                AppDeviceAudioOutputChanMsg appResp = (AppDeviceAudioOutputChanMsg)respCandidate;

                // A reply about a different channel is rejected even when the base fields match,
                // so a request for channel 3 is not answered by a reply for channel 4.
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
