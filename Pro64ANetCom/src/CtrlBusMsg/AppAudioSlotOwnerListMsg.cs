/*
 * Asks a device who owns each audio slot and decodes the reply as a table of 2-byte device IDs. A
 * request carries a 2-byte slot start index. The reply echoes that index and then lists owners
 * from that slot up to slot 64. Serialize supports only requests and DeSerialize only replies;
 * either one throws for any other command. IsMatchingResponse pairs a reply with a request only
 * when their slot start indexes agree.
 */
using System;
using System.Collections.Generic;
using Pro64ANetUtil;

namespace Pro64ANetCom.CtrlBusMsg
{
    public class AppAudioSlotOwnerListMsg : AppCtrlBusMsg
    {

        public const UInt16 SLOT_START_LENGTH = 2;
        public const UInt16 SLOT_START_OFFSET = APP_PARAM_DATA_OFFSET;

        /// <summary>
        /// The owner list begins right after the 2-byte slot start field.
        /// </summary>
        public const UInt16 AUDIO_OWNER_LIST_OFFSET = SLOT_START_OFFSET + SLOT_START_LENGTH;
        public const UInt16 DEVICE_ID_LENGTH = 2;
        /// <summary>
        /// The table has 64 entries in total, which sets the reply size and the number of owners
        /// decoded.
        /// </summary>
        public const UInt16 DEVICE_ID_MAX_COUNT = 64;

        /// <summary>
        /// Start index of audio slot table. Will always be 0 since the table is small
        /// enough to fit in a single request.
        /// </summary>
        byte slotStart;
        public byte SlotStart
        {
            get { return slotStart; }
            set { slotStart = value; }
        }

        /// <summary>
        /// List of owners for each audio slot
        /// </summary>
        ushort[] audioSlotOwner;
        public ushort[] AudioSlotOwner
        {
            get { return audioSlotOwner; }
            set { audioSlotOwner = value; }
        }

        public AppAudioSlotOwnerListMsg(CtrlBusMsgCmdId cmdId) :
            base(cmdId, AppCtrlBusMsgParamId.PARAM_ID_APP_AUDIO_SLOT_OWNER_LIST)
        {
            switch (cmdId)
            {
                case CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REQ:
                    // 2 command bytes + 2-byte slot start = 4.
                    Length = 4;
                    break;
                case CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REP:
                    // 2 command bytes + 2-byte slot start + 64 owners × 2 bytes = 132.
                    Length = 132;
                    break;
                default:
                    break;
            }
        }

        /// <summary>
        /// Process this instance in the same procedure as any other instance.
        /// </summary>
        /// <param name="processor">object which may be called back to handle this message</param>
        public override void Process(AppCtrlBusMsgProcessor processor)
        {
            processor.ProcessAppAudioSlotOwnerListMsg(this);
        }

        public override void Serialize(byte[] buffer, int offset)
        {
            base.Serialize(buffer, offset);
            
            // The only serialized message we care about for the device is the request.
            if (CmdId == CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REQ)
            {
                // Write out the 2-byte address byte, but send it as an unsigned integer
                ByteArrayUtil.Set2ByteInt(buffer, SLOT_START_OFFSET + offset, (UInt16)SlotStart);
            }
            else
            {
                // Writes and replies cannot be serialized from this class.
                throw new System.Exception("App msg cmd is not valid");
            }
        }

        public override void DeSerialize(byte[] data, int length, int offset)
        {
            base.DeSerialize(data, length, offset);

            // The only deserialized message we care about from the device is the response.
            if (CmdId == CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REP)
            {
                // The 2-byte field is cast to byte, so only its low 8 bits are kept in SlotStart.
                SlotStart = (byte)Pro64ANetUtil.ByteArrayUtil.Get2ByteInt(data, SLOT_START_OFFSET + offset);
                // The table holds the remaining slots. Start 0 gives 64 owners, and start 10 gives
                // 54. SlotStart must be at most 64 for the size to be valid.
                AudioSlotOwner = new ushort[DEVICE_ID_MAX_COUNT - SlotStart];
                for (int i = 0; i < AudioSlotOwner.Length; i++)
                {
                    // Entry i is read at AUDIO_OWNER_LIST_OFFSET + 2i. For example, entry 3 sits 6
                    // bytes into the list.
                    AudioSlotOwner[i] = Pro64ANetUtil.ByteArrayUtil.Get2ByteInt(data, AUDIO_OWNER_LIST_OFFSET + offset + (i * DEVICE_ID_LENGTH));
                }
            }
            else
            {
                throw new System.Exception("App msg cmd is not valid");
            }
        }

        /// <summary>
        /// Compare a message instance to a candidate to see whether the the candidate is a 
        /// response to this message instance
        /// </summary>
        /// <param name="respCandidate">candidate to test if it is a response to this message instance</param>
        /// <returns>true if respCandidate response to this message instance</returns>
        public override bool IsMatchingResponse(CtrlBusMsgBase respCandidate)
        {
            bool result = base.IsMatchingResponse(respCandidate);
            if (result)
            {
                // base method concluded match, so check subclass members
                AppAudioSlotOwnerListMsg typedRespCandidate = (AppAudioSlotOwnerListMsg)respCandidate;
                // Only the slot start is compared, not the owner contents.
                if (!this.SlotStart.Equals(typedRespCandidate.SlotStart))
                {
                    result = false;
                }
            }
            return result;
        }
    }
}
