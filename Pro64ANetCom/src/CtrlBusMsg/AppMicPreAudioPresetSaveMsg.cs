/*
 * Builds the message that saves mic preamp audio settings as a preset: a remote control group at
 * offset 5 and a preset number at offset 6, one byte each. The constructor uses the same Length
 * for every command. Serialize writes both bytes directly into the buffer after the base header.
 * No DeSerialize override appears here.
 */
using System;
using Pro64ANetUtil;

namespace Pro64ANetCom.CtrlBusMsg
{
    public class AppMicPreAudioPresetSaveMsg : AppCtrlBusMsg
    {
        #region Constants
        public const UInt16 REMOTE_CONTROL_GROUP_LENGTH = 1;                    // Length of Remote Control Group field
        public const UInt16 REMOTE_CONTROL_GROUP_OFFSET = 5;                    // Offset of Remote Control Group field
        public const UInt16 PRESET_LENGTH = 1;
        public const UInt16 PRESET_OFFSET = 6;
        #endregion

        #region Private Vars
        private RemoteCtrlGroupId remoteGroup;
        private byte preset;
        #endregion

        #region Construction & Destruction

        /// <summary>
        /// This is the AppMicPreAudioPresetSaveMsg constructor
        /// </summary>
        /// <param name="cmdId">App command ID</param>
        public AppMicPreAudioPresetSaveMsg(CtrlBusMsgCmdId cmdId)
            : base(cmdId, AppCtrlBusMsgParamId.PARAM_ID_APP_MIC_PRE_AUDIO_CHAN_SETTINGS_SAVE)
        {
            // Length is the parameter ID part plus two bytes whatever the command, so every
            // command carries the group and preset.
            Length = APP_PARAM_ID_LENGTH + REMOTE_CONTROL_GROUP_LENGTH +
                            PRESET_LENGTH;
        }
        #endregion

        /// <summary>
        /// This is the Process method
        /// </summary>
        /// <param name="processor">AppCtrlBusMsgProcessor object</param>
        public override void Process(AppCtrlBusMsgProcessor processor)
        {
            processor.ProcessAppMicPreAudioPresetSaveMsg(this);
        }

        /// <summary>
        /// This is the Serialize method
        /// </summary>
        /// <param name="buffer">Byte array</param>
        /// <param name="offset">Offset</param>
        public override void Serialize(byte[] buffer, int offset)
        {
            // The base header goes first. The two payload bytes are then stored by direct index,
            // so the buffer must extend at least to start offset plus 6.
            base.Serialize(buffer, offset);

            // Serialize Remote Group
            buffer[REMOTE_CONTROL_GROUP_OFFSET + offset] = (byte)this.remoteGroup;

            // Serialize Preset
            buffer[PRESET_OFFSET + offset] = this.preset;
        }

        #region Properties

        /// <summary>
        /// This is the RemoteGroup accessor
        /// </summary>
        public RemoteCtrlGroupId RemoteGroup
        {
            get
            {
                return this.remoteGroup;
            }

            set
            {
                this.remoteGroup = value;
            }
        }

        /// <summary>
        /// This is the Preset accessor
        /// </summary>
        public byte Preset
        {
            get
            {
                return this.preset;
            }

            set
            {
                this.preset = value;
            }
        }
        #endregion
    }
}
