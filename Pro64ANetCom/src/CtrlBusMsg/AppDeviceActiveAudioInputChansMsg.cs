/*
 * Carries the active audio input channels as an 8-byte (64-bit) CustomBitArray after the header.
 * The constructor sets Length to 2 for a request and 10 for a reply or write. Only a write gets an
 * all-zero flag set to fill in. Serialize appends the flags for every command except a status
 * request. DeSerialize accepts only replies and wraps a copy of the 8 received bytes in a new bit
 * array.
 */
using System;
using Pro64ANetUtil;

namespace Pro64ANetCom.CtrlBusMsg
{
    public class AppDeviceActiveAudioInputChansMsg : AppCtrlBusMsg
    {

        /// <summary>
        /// Flags
        /// </summary>
        public const UInt16 ACTIVE_FLAGS_LENGTH = 8;
        /// <summary>
        /// The flags take the whole payload, starting at the first data byte.
        /// </summary>
        public const UInt16 ACTIVE_FLAGS_OFFSET = APP_PARAM_DATA_OFFSET;

        CustomBitArray activeFlags;
        public CustomBitArray ActiveFlags
        {
            get { return activeFlags; }
            set { activeFlags = value; }
        }

        public AppDeviceActiveAudioInputChansMsg(CtrlBusMsgCmdId cmdId) :
            base(cmdId, AppCtrlBusMsgParamId.PARAM_ID_APP_DEVICE_ACTIVE_AUDIO_INPUT_CHANNELS)
        {
            switch (cmdId)
            {
                case CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REQ:
                    Length = 2; // Sub-commad and command, nothing more.
                    break;
                case CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REP:
                    // 2 command bytes + 8 flag bytes = 10. ActiveFlags stays null until
                    // DeSerialize fills it.
                    Length = 10; //Sub-command, command, and active flags
                    break;
                case CtrlBusMsgCmdId.CMD_ID_APP_WRITE:
                    // The flags start as 8 zero bytes, so every channel is cleared until the
                    // caller sets bits.
                    byte[] flags = new byte[ACTIVE_FLAGS_LENGTH];
                    activeFlags = new CustomBitArray(flags);

                    Length = 10; //Sub-command, command, and active flags
                    break;
                default:
                    // Any other command gets no Length here and keeps ActiveFlags null.
                    break;
            }

        }

        public override void Process(AppCtrlBusMsgProcessor processor)
        {
            processor.ProcessAppDeviceActiveAudioInputChansMsg(this);
        }

        /// <summary>
        /// Writes message instance data into a buffer
        /// </summary>
        /// <param name="buffer">buffer into which to write message data</param>
        /// <param name="offset">offset at which to begin</param>
        public override void Serialize(byte[] buffer, int offset)
        {
            base.Serialize(buffer, offset);

            // Any command other than a request writes the flags, so ActiveFlags must be non-null
            // for those.
            if (this.CmdId != CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REQ)
            {
                ActiveFlags.CopyToBitArray(buffer, ACTIVE_FLAGS_OFFSET + offset);
            }
        }

        /// <summary>
        /// Update object from buffer
        /// </summary>
        /// <param name="data">byte buffer containing data to update this object instance</param>
        /// <param name="offset">offset at which to begin</param>
        public override void DeSerialize(byte[] data, int length, int offset)
        {
            base.DeSerialize(data, length, offset);
            switch (CmdId)
            {
                case CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REP:
                    byte[] flags = new byte[ACTIVE_FLAGS_LENGTH];
                    
                    // Exactly 8 bytes are copied whatever the length argument is. Copying into a
                    // new array keeps the bit set apart from the packet buffer.
                    System.Array.Copy(data, ACTIVE_FLAGS_OFFSET + offset, flags, 0, ACTIVE_FLAGS_LENGTH);
                    this.ActiveFlags = new Pro64ANetUtil.CustomBitArray(flags);
                    break;
                default:
                    throw new System.Exception("App msg cmd is not valid");
            }
        }
    }
}
