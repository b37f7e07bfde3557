/*
 * Carries the device's audio input mute flags as 8 bytes after the header, wrapped in a bit array.
 * The constructor sets the length from the command. Only a write gets a zero-filled flag array up
 * front. A status reply gets its array in DeSerialize, and other callers set it through MuteFlags.
 * Serialize writes the base header, then the flag bytes for any command but a status request.
 */
using System;
using Pro64ANetUtil;

namespace Pro64ANetCom.CtrlBusMsg
{
    public class AppDeviceAudioInputMutesMsg : AppCtrlBusMsg
    {
        public const UInt16 MUTE_FLAGS_LENGTH = 8;
        public const UInt16 MUTE_FLAGS_OFFSET = APP_PARAM_DATA_OFFSET;

        private CustomBitArray muteFlags;

        public AppDeviceAudioInputMutesMsg(CtrlBusMsgCmdId cmdId) 
            : base(cmdId, AppCtrlBusMsgParamId.PARAM_ID_APP_DEVICE_AUDIO_INPUT_MUTE_SETTINGS)
        {
            switch (cmdId)
            {
                case CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REQ:
                    // A status request carries no payload, so the length stops at the header.
                    Length = APP_PARAM_ID_LENGTH;
                    break;

                case CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REP:
                    Length = (UInt16)(APP_PARAM_ID_LENGTH + MUTE_FLAGS_LENGTH);
                    break;

                case CtrlBusMsgCmdId.CMD_ID_APP_WRITE:
                    // Eight zero bytes mean every mute bit starts cleared until the caller sets
                    // one.
                    byte[] muteFlagArray = new byte[MUTE_FLAGS_LENGTH];
                    muteFlags = new CustomBitArray(muteFlagArray);
                    Length = (UInt16)(APP_PARAM_ID_LENGTH + MUTE_FLAGS_LENGTH);
                    break;

                default:
                    break;
            }
        }
        
        public override void Process(AppCtrlBusMsgProcessor processor)
        {
            processor.ProcessAppDeviceAudioInputMutesMsg(this);
        }               

        public override void Serialize(byte[] buffer, int offset)
        {
            base.Serialize(buffer, offset);  // Always do this first

            if (CmdId != CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REQ)
            {
                muteFlags.CopyToBitArray(buffer, MUTE_FLAGS_OFFSET + offset);
            }
        }

        public override void DeSerialize(byte[] data, int length, int offset)
        {
            base.DeSerialize(data, length, offset); // Always do this first

            // Only a status reply is decoded; any other command throws after the base header has
            // already been read.
            if (CmdId == CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REP)
            {
                Byte[] muteFlagsData = new byte[MUTE_FLAGS_LENGTH];
                // The flags come from a private copy, so later reuse of data does not change them.
                Array.Copy(data, MUTE_FLAGS_OFFSET + offset, muteFlagsData, 0, MUTE_FLAGS_LENGTH);

                muteFlags = new CustomBitArray(muteFlagsData);
            }
            else
            {
                throw new Exception("App msg cmd is not valid");
            }
        }

        public CustomBitArray MuteFlags
        {
            get { return muteFlags; }
            set { muteFlags = value; }
        }        
    }
}
