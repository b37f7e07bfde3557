/*
 * Reports that a preset was recalled on the mic pre-stage for one remote control group. The
 * payload is two bytes after the header: the group ID and then the preset number. Length is 1 + 1
 * + 2 = 4 for every command. Serialize writes both bytes whatever the command. DeSerialize reads
 * both bytes from a status reply into RemoteGroup and Preset. Every other received command throws.
 */
using System;
using Pro64ANetUtil;

namespace Pro64ANetCom.CtrlBusMsg
{
    /// <summary>
    /// Message to indicate a preset is being recalled on the mic pre-stage for a specific remote group
    /// </summary>
    public class AppMicPreAudioPresetRecallMsg : AppCtrlBusMsg
    {
        public const UInt16 REMOTE_CONTROL_GROUP_LENGTH  = 1; // uint8
        public const UInt16 REMOTE_CONTROL_GROUP_OFFSET  = APP_PARAM_DATA_OFFSET;

        public const UInt16 PRESET_LENGTH                = 1; // uint8 (maybe could just be 7-bits)
        /// <summary>
        /// The preset byte follows the group byte directly.
        /// </summary>
        public const UInt16 PRESET_OFFSET                = REMOTE_CONTROL_GROUP_OFFSET + REMOTE_CONTROL_GROUP_LENGTH;

        /// <summary>
        /// Remote control group ID associated with this preset recall
        /// </summary>
        Pro64ANetUtil.RemoteCtrlGroupId remoteGroup;
        public Pro64ANetUtil.RemoteCtrlGroupId RemoteGroup
        {
            get { return remoteGroup; }
            set { remoteGroup = value; }
        }

        /// <summary>
        /// Preset being recalled on the device (only first 7-bits are used)
        /// </summary>
        byte preset;
        public byte Preset
        {
            get { return preset; }
            set { preset = value; }
        }

        public AppMicPreAudioPresetRecallMsg(CtrlBusMsgCmdId cmdId) :
            base(cmdId, AppCtrlBusMsgParamId.PARAM_ID_APP_MIC_PRE_AUDIO_CHAN_SETTINGS_RECALL)
        {
            // cmdId does not change the size: 1 group byte + 1 preset byte + 2 command bytes = 4.
            Length = REMOTE_CONTROL_GROUP_LENGTH + PRESET_LENGTH + 2;
        }

        /// <summary>
        /// Process this instance
        /// </summary>
        /// <param name="processor">object which may be called back to handle this message</param>
        public override void Process(AppCtrlBusMsgProcessor processor)
        {
            processor.ProcessAppMicPreAudioPresetRecallMsg(this);
        }

        /// <summary>
        /// Writes message instance data into a buffer
        /// </summary>
        /// <param name="buffer">buffer into which to write message data</param>
        /// <param name="offset">offset at which to begin</param>
        public override void Serialize(byte[] buffer, int offset)
        {
            // The header goes first. The group and preset bytes then go at fixed offsets from
            // offset, with no command check.
            base.Serialize(buffer, offset);

            // Write out remote group ID
            buffer[offset + REMOTE_CONTROL_GROUP_OFFSET] = (byte)remoteGroup;

            // Write out preset number
            buffer[offset + PRESET_OFFSET] = preset;
        }

        /// <summary>
        /// Update object from buffer
        /// </summary>
        /// <param name="data">byte buffer containing data to update this object instance</param>
        /// <param name="offset">offset at which to begin</param>
        public override void DeSerialize(byte[] data, int length, int offset)
        {
            base.DeSerialize(data, length, offset);
            switch (this.CmdId)
            {
                // A reply is accepted and its payload is read.
                case CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REP:
                    // Read remote group ID and preset number
                    remoteGroup = (Pro64ANetUtil.RemoteCtrlGroupId)data[offset + REMOTE_CONTROL_GROUP_OFFSET];
                    preset = data[offset + PRESET_OFFSET];
                    break;
                default:
                    // Every other command, including a write, is refused on receive.
                    throw new System.Exception("App msg cmd is not valid");
            }
        }
    }
}
