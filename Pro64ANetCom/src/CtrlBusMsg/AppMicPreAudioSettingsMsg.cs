/*
 * Builds and parses the mic preamp audio settings message. The message holds a version byte, a
 * remote control group and a list of five-byte entries, one per slot, each giving a slot id, flags
 * and gain. The two versions lay the bytes out differently. In version 2 the slot count sits at
 * offset 7 and entries begin at 8. Version 3 inserts an audio type byte and an all-channels byte,
 * so the count moves to 9 and entries begin at 10. Constructors for outgoing commands call
 * SetLength, which sizes Length and the entry array from numSlots, so entries must be filled after
 * that. Incoming status replies skip SetLength, and DeSerialize picks the layout from the version
 * byte it reads.
 */
using System;
using Pro64ANetUtil;

namespace Pro64ANetCom.CtrlBusMsg
{
    public class AppMicPreAudioSettingsMsg : AppCtrlBusMsg
    {
        //
        // Message versions
        //
        public const byte MIC_PRE_AUDIO_MESSAGE_VERSION_VALID_MSG2 = 0x02;
        public const byte MIC_PRE_AUDIO_MESSAGE_VERSION_VALID_MSG3 = 0x03;

        // gain values: message 2
        public const byte MIC_PRE_GAIN_MIN = 1;
        public const byte MIC_PRE_GAIN_MAX = 56;

        //
        // App Device Mic Pre Audio Settings Config Message offsets and fieldsizes
        //
        public const ushort MESSAGE_VERSION_LENGTH = 1;
        /// <summary>
        /// Offsets count from the start of the message, i.e. from the offset passed to Serialize or
        /// DeSerialize; the version and remote group bytes sit at the same place in both versions.
        /// </summary>
        public const ushort MESSAGE_VERSION_OFFSET = 5;

        public const ushort REMOTE_CONTROL_GROUP_LENGTH = 1;
        public const ushort REMOTE_CONTROL_GROUP_OFFSET = 6;

        public const ushort AUDIO_TYPE_LENGTH = 1;
        public const ushort AUDIO_TYPE_OFFSET = 7;

        public const ushort ALL_CHANNELS_REPORTED_LENGTH = 1;
        public const ushort ALL_CHANNELS_REPORTED_OFFSET = 8;
        
        public const ushort NUM_SLOTS_LENGTH = 1;
        /// <summary>
        /// Version 2 has no audio type or all-channels byte, so its count occupies offset 7, the
        /// byte that holds the audio type in version 3.
        /// </summary>
        public const ushort NUM_SLOTS_OFFSET_MSG2 = 7;
        public const ushort NUM_SLOTS_OFFSET_MSG3 = 9;

        public const ushort AUDIO_SLOT_ID_LENGTH = 2;
        /// <summary>
        /// Slot id, flags and gain offsets are relative to one entry; entry i begins at the
        /// version's AUDIO_SETTINGS_OFFSET plus i times AUDIO_SETTINGS_LENGTH, so in version 3
        /// entry 2 starts at 10 + 2*5 = 20 and its gain byte is at 24.
        /// </summary>
        public const ushort AUDIO_SLOT_ID_OFFSET = 0;

        public const ushort AUDIO_SETTINGS_FLAGS_LENGTH = 2;
        public const ushort AUDIO_SETTINGS_FLAGS_OFFSET = 2;

        public const ushort GAIN_LENGTH = 1;
        public const ushort GAIN_OFFSET = 4;

        /// <summary>
        /// Size of one entry: 2 bytes slot id, 2 bytes flags, 1 byte gain.
        /// </summary>
        public const ushort AUDIO_SETTINGS_LENGTH = 5;

        public const ushort AUDIO_SETTINGS_OFFSET_MSG2 = 8;
        public const ushort AUDIO_SETTINGS_OFFSET_MSG3 = 10;

        public const ushort PRE_AUDIO_SETTINGS_LENGTH_MSG2 = 5;
        public const ushort PRE_AUDIO_SETTINGS_LENGTH_MSG3 = 7;

        //
        // Enums, Constants & Tables
        //
        
        // Maximum number of slots per message
        public const byte MAX_SLOTS_MSG2 = 16;
        /// <summary>
        /// DeSerialize fills entries only when the received count is between 1 and this limit for
        /// the version.
        /// </summary>
        public const byte MAX_SLOTS_MSG3 = 32;
        
        public const UInt16 CHANNEL_BASED_MESSAGE = 0xFFFF;

        public const byte AUDIO_TYPE_SLOTS    = 0;
        public const byte AUDIO_TYPE_CHANNELS = 1;

        // Request/ACK For Number of Slots to return all slots for whatever AudioType is designated
        public const byte NUM_SLOTS_ALL = 0xFF;

        //
        // Instance variables
        //
        private byte messageVersion;
        private RemoteCtrlGroupId remoteGroup;
        private byte audioType;                 // AUDIO_TYPE_SLOTS or AUDIO_TYPE_CHANNELS
        /// <summary>
        /// Entry count that drives SetLength and both serialize loops; it may hold NUM_SLOTS_ALL
        /// instead of a real count.
        /// </summary>
        private byte numSlots;
        private bool allChannelsReported;
        /// <summary>
        /// Sized by SetLength for outgoing messages and by DeSerialize for replies; the serialize
        /// loops index it up to numSlots, so an array set through the property that is shorter than
        /// numSlots makes Serialize throw IndexOutOfRangeException.
        /// </summary>
        private MicPreAudioStruct[] micPreAudioSettings;
       
        //
        // Instance function(s)
        //
        private void SetLength()
        {
            // Recomputes Length and reallocates the entry array, discarding any entries set
            // earlier, so fill entries only after calling it. Only the version 3 branch treats
            // NUM_SLOTS_ALL specially: a request for all slots carries no entries and gets a fixed
            // Length of 7, and the array is left as it was.
            if (messageVersion == MIC_PRE_AUDIO_MESSAGE_VERSION_VALID_MSG3)
            {
                if (numSlots == NUM_SLOTS_ALL)
                {
                    Length = 7;
                }
                else
                {
                    micPreAudioSettings = new MicPreAudioStruct[numSlots];
                    for (byte i = 0; i < numSlots; i++)
                    {
                        // Each entry gets a fresh 12-bit flag set, so Serialize can copy flags
                        // without a null check.
                        micPreAudioSettings[i].audioSettingFlags = new CustomBitArray(12);
                    }
                    // After the command and parameter ids come version, group, audio type,
                    // all-channels and count (5 bytes), plus 5 bytes per entry; 3 slots give
                    // APP_PARAM_ID_LENGTH + 20.
                    Length = (UInt16)(APP_PARAM_ID_LENGTH + MESSAGE_VERSION_LENGTH + REMOTE_CONTROL_GROUP_LENGTH + AUDIO_TYPE_LENGTH + ALL_CHANNELS_REPORTED_LENGTH + NUM_SLOTS_LENGTH + (AUDIO_SLOT_ID_LENGTH + AUDIO_SETTINGS_FLAGS_LENGTH + GAIN_LENGTH) * numSlots);  
                }
            }
            else
            {
                // Any version other than 3 is sized with the version 2 layout.
                micPreAudioSettings = new MicPreAudioStruct[numSlots];
                for (byte i = 0; i < numSlots; i++)
                {
                    micPreAudioSettings[i].audioSettingFlags = new CustomBitArray(12);
                }
                // Version 2 has only version, group and count before the entries (3 bytes), so 3
                // slots give APP_PARAM_ID_LENGTH + 18.
                Length = (UInt16)(APP_PARAM_ID_LENGTH + MESSAGE_VERSION_LENGTH + REMOTE_CONTROL_GROUP_LENGTH + NUM_SLOTS_LENGTH + (AUDIO_SLOT_ID_LENGTH + AUDIO_SETTINGS_FLAGS_LENGTH + GAIN_LENGTH) * numSlots);
            }
        }
        //
        // Constructor(s)
        //
        public AppMicPreAudioSettingsMsg(CtrlBusMsgCmdId cmdId, byte msgVer) :
            base(cmdId, AppCtrlBusMsgParamId.PARAM_ID_APP_MIC_PRE_AUDIO_CHAN_SETTINGS_CFG)
        {
            // A reply keeps message version 0 and no entry array until DeSerialize fills them from
            // received data.
            remoteGroup = RemoteCtrlGroupId.REMOTE_GROUP_OFF;
            if (cmdId != CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REP)
            {
                messageVersion = msgVer;
                // Defaults to a single slot; use the slotCt constructor or StatusRequestAllChans
                // for other counts.
                numSlots = 1;
                SetLength();
            }
        }
        /// <summary>
        /// Same as the single-slot constructor but sizes the message and entry array for slotCt
        /// entries; passing NUM_SLOTS_ALL with version 3 builds a request for every slot.
        /// </summary>
        public AppMicPreAudioSettingsMsg(CtrlBusMsgCmdId cmdId, byte msgVer, byte slotCt) :
            base(cmdId, AppCtrlBusMsgParamId.PARAM_ID_APP_MIC_PRE_AUDIO_CHAN_SETTINGS_CFG)
        {
            remoteGroup = RemoteCtrlGroupId.REMOTE_GROUP_OFF;
            if (cmdId != CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REP)
            {
                messageVersion = msgVer;
                numSlots = slotCt;
                SetLength();
            }
        }

        //
        // Instance method(s)
        //
        public void StatusRequestAllChans()
        {
            // For version 3 this leaves the entry array as it is and sets Length to 7, so only the
            // header is sent.
            numSlots = NUM_SLOTS_ALL;
            SetLength();
        }

        /// <summary>
        /// Only versions 2 and 3 have a layout; Serialize and DeSerialize throw for any other
        /// value.
        /// </summary>
        public bool MessageVersionValid()
        {
            return messageVersion == MIC_PRE_AUDIO_MESSAGE_VERSION_VALID_MSG2 || messageVersion == MIC_PRE_AUDIO_MESSAGE_VERSION_VALID_MSG3;
        }

        /// <summary>
        /// Inclusive range 1 to 56: 1 and 56 pass, 0 and 57 fail.
        /// </summary>
        public bool GainValid(byte value)
        {
            return MIC_PRE_GAIN_MIN <= value && value <= MIC_PRE_GAIN_MAX;
        }
        //
        // CtrlBusMsgBase virtual method overrides
        //
        public override void Process(AppCtrlBusMsgProcessor processor)
        {
            processor.ProcessAppMicPreAudioSettingsMsg(this);
        }

        // Method to serialize Message. Throws an exception when the AppCtrlBusMgs fails validation at this level
        public override void Serialize(Byte[] buffer, int offset)
        {
            // The base writes the command and parameter ids first; the version and group bytes
            // follow at the same offsets in both layouts.
            base.Serialize(buffer, offset);
            buffer[MESSAGE_VERSION_OFFSET + offset] = messageVersion;            
            buffer[REMOTE_CONTROL_GROUP_OFFSET + offset] = (byte)remoteGroup;            

            if (messageVersion == MIC_PRE_AUDIO_MESSAGE_VERSION_VALID_MSG3)
            {
                // Count, audio type and all-channels flag go to offsets 9, 7 and 8, with the flag
                // written as 1 or 0.
                buffer[NUM_SLOTS_OFFSET_MSG3 + offset] = numSlots;
                buffer[AUDIO_TYPE_OFFSET + offset] = audioType;
                buffer[ALL_CHANNELS_REPORTED_OFFSET + offset] = (byte)(allChannelsReported ? 0x01 : 0x00);
                // A write sends every entry in full: slot id, flag bits and gain.
                if (CmdId == CtrlBusMsgCmdId.CMD_ID_APP_WRITE)
                {
                    for (byte i = 0; i < numSlots; i++)
                    {
                        ByteArrayUtil.Set2ByteInt(buffer, AUDIO_SETTINGS_OFFSET_MSG3 + offset + i * AUDIO_SETTINGS_LENGTH, micPreAudioSettings[i].slotId);
                        micPreAudioSettings[i].audioSettingFlags.CopyToBitArray(buffer, offset + AUDIO_SETTINGS_OFFSET_MSG3 + i * AUDIO_SETTINGS_LENGTH + AUDIO_SETTINGS_FLAGS_OFFSET);
                        buffer[offset + AUDIO_SETTINGS_OFFSET_MSG3 + i * AUDIO_SETTINGS_LENGTH + GAIN_OFFSET] = micPreAudioSettings[i].gain;
                    }
                }
                else if (CmdId == CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REQ)
                {
                    // A request for all slots sends only the header; otherwise each requested slot
                    // id is sent with its flags and gain zeroed.
                    if (numSlots != NUM_SLOTS_ALL)
                    {
                        for (byte i = 0; i < numSlots; i++)
                        {
                            ByteArrayUtil.Set2ByteInt(buffer, AUDIO_SETTINGS_OFFSET_MSG3 + offset + i * AUDIO_SETTINGS_LENGTH, micPreAudioSettings[i].slotId);
                            ByteArrayUtil.Set2ByteInt(buffer, AUDIO_SETTINGS_OFFSET_MSG3 + offset + i * AUDIO_SETTINGS_LENGTH + AUDIO_SETTINGS_FLAGS_OFFSET, 0);
                            buffer[AUDIO_SETTINGS_OFFSET_MSG3 + offset + i * AUDIO_SETTINGS_LENGTH + GAIN_OFFSET] = 0;
                        }
                    }
                }
                else
                {
                    // Version 3 accepts only write and status request commands.
                    throw new Exception("App msg cmd is not valid");
                }
            }
            else if (messageVersion == MIC_PRE_AUDIO_MESSAGE_VERSION_VALID_MSG2)
            {
                buffer[NUM_SLOTS_OFFSET_MSG2 + offset] = numSlots;
                for (byte i = 0; i < numSlots; i++)
                {
                    ByteArrayUtil.Set2ByteInt(buffer, AUDIO_SETTINGS_OFFSET_MSG2 + offset + i * AUDIO_SETTINGS_LENGTH, micPreAudioSettings[i].slotId);
                    // Version 2 checks the command inside the loop: slot ids are written for both
                    // commands, but real flags and gain only for a write.
                    if (CmdId == CtrlBusMsgCmdId.CMD_ID_APP_WRITE)
                    {
                        micPreAudioSettings[i].audioSettingFlags.CopyToBitArray(buffer, offset + AUDIO_SETTINGS_OFFSET_MSG2 + i * AUDIO_SETTINGS_LENGTH + AUDIO_SETTINGS_FLAGS_OFFSET);
                        buffer[AUDIO_SETTINGS_OFFSET_MSG2 + offset + i * AUDIO_SETTINGS_LENGTH + GAIN_OFFSET] = micPreAudioSettings[i].gain;
                    }
                    else if (CmdId == CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REQ)
                    {
                        ByteArrayUtil.Set2ByteInt(buffer, AUDIO_SETTINGS_OFFSET_MSG2 + offset + i * AUDIO_SETTINGS_LENGTH + AUDIO_SETTINGS_FLAGS_OFFSET, 0);
                        buffer[AUDIO_SETTINGS_OFFSET_MSG2 + offset + i * AUDIO_SETTINGS_LENGTH + GAIN_OFFSET] = 0;
                    }
                    else
                    {
                        throw new Exception("App msg cmd is not valid");
                    }
                }
            }
            else
            {
                // Any version besides 2 and 3 throws here, including the 0 a reply-constructed
                // message still holds.
                throw new Exception("App msg Message Version is not valid");
            } 
        }

        // Method to deserialize message
        public override void DeSerialize(byte[] data, int length, int offset)
        {
            // Only status replies are parsed; the version byte read next selects which layout the
            // rest follows.
            base.DeSerialize(data, length, offset);
            if (CmdId == CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REP)
            {
                int receivedLength = Length;
                messageVersion = ByteArrayUtil.Get1ByteInt(data, MESSAGE_VERSION_OFFSET + offset);
                remoteGroup = (RemoteCtrlGroupId)ByteArrayUtil.Get1ByteInt(data, offset + REMOTE_CONTROL_GROUP_OFFSET);

                if (messageVersion == MIC_PRE_AUDIO_MESSAGE_VERSION_VALID_MSG3)
                {

                    numSlots = ByteArrayUtil.Get1ByteInt(data, offset + NUM_SLOTS_OFFSET_MSG3);

                    audioType = ByteArrayUtil.Get1ByteInt(data, AUDIO_TYPE_OFFSET + offset);

                    // The array always matches the received count, but entries are filled only for
                    // counts 1 to 32, so a count of 0xFF leaves 255 default entries with null
                    // flags.
                    micPreAudioSettings = new MicPreAudioStruct[numSlots];

                    // Length is recomputed from the received count using the version 3 layout.
                    Length = (UInt16)(APP_PARAM_ID_LENGTH + MESSAGE_VERSION_LENGTH + REMOTE_CONTROL_GROUP_LENGTH + AUDIO_TYPE_LENGTH + ALL_CHANNELS_REPORTED_LENGTH + NUM_SLOTS_LENGTH + (AUDIO_SLOT_ID_LENGTH + AUDIO_SETTINGS_FLAGS_LENGTH + GAIN_LENGTH) * numSlots); 
              
                    if (numSlots > 0 && numSlots <= MAX_SLOTS_MSG3)
                    {
                        for (byte i = 0; i < numSlots; i++)
                        {
                            // Compares the received Length against the end of entry i and stops
                            // before reading an entry that would lie past it.
                            if (receivedLength < APP_PARAM_ID_LENGTH + MESSAGE_VERSION_LENGTH + REMOTE_CONTROL_GROUP_LENGTH + AUDIO_TYPE_LENGTH + ALL_CHANNELS_REPORTED_LENGTH + NUM_SLOTS_LENGTH + (i + 1) * (AUDIO_SLOT_ID_LENGTH + AUDIO_SETTINGS_FLAGS_LENGTH + GAIN_LENGTH)) // if this element of the array doesnt exists
                            {
                                return;
                            }
                            else
                            {
                                micPreAudioSettings[i].slotId = ByteArrayUtil.Get2ByteInt(data, offset + AUDIO_SETTINGS_OFFSET_MSG3 + i * AUDIO_SETTINGS_LENGTH);
                                // The two flag bytes are copied out, so the flag set is built from
                                // a copy rather than from the receive buffer.
                                byte[] flags = new byte[2];
                                Array.Copy(data, offset + AUDIO_SETTINGS_OFFSET_MSG3 + i * AUDIO_SETTINGS_LENGTH + AUDIO_SETTINGS_FLAGS_OFFSET, flags, 0, 2);
                                micPreAudioSettings[i].audioSettingFlags = new CustomBitArray(flags);
                                micPreAudioSettings[i].gain = ByteArrayUtil.Get1ByteInt(data, offset + AUDIO_SETTINGS_OFFSET_MSG3 + i * AUDIO_SETTINGS_LENGTH + GAIN_OFFSET);
                            }
                        }
                    }
                    
                }
                else if (messageVersion == MIC_PRE_AUDIO_MESSAGE_VERSION_VALID_MSG2)
                {
                    numSlots = ByteArrayUtil.Get1ByteInt(data, offset + NUM_SLOTS_OFFSET_MSG2);
                    micPreAudioSettings = new MicPreAudioStruct[numSlots];
                    Length = (UInt16)(APP_PARAM_ID_LENGTH + MESSAGE_VERSION_LENGTH + REMOTE_CONTROL_GROUP_LENGTH + NUM_SLOTS_LENGTH + (AUDIO_SLOT_ID_LENGTH + AUDIO_SETTINGS_FLAGS_LENGTH + GAIN_LENGTH) * numSlots);
                    // Version 2 fills 1 to 16 entries; any other count leaves the allocated
                    // entries at their defaults.
                    if (1 <= numSlots && numSlots <= MAX_SLOTS_MSG2)
                    {
                        for (byte i = 0; i < numSlots; i++)
                        {
                            if (receivedLength < APP_PARAM_ID_LENGTH + MESSAGE_VERSION_LENGTH + REMOTE_CONTROL_GROUP_LENGTH + NUM_SLOTS_LENGTH + (i + 1) * (AUDIO_SLOT_ID_LENGTH + AUDIO_SETTINGS_FLAGS_LENGTH + GAIN_LENGTH)) // if this element of the array doesnt exists
                            {
                                return;
                            }
                            else
                            {
                                micPreAudioSettings[i].slotId = ByteArrayUtil.Get2ByteInt(data, offset + AUDIO_SETTINGS_OFFSET_MSG2 + i * AUDIO_SETTINGS_LENGTH);
                                byte[] flags = new byte[2];
                                Array.Copy(data, offset + AUDIO_SETTINGS_OFFSET_MSG2 + i * AUDIO_SETTINGS_LENGTH + AUDIO_SETTINGS_FLAGS_OFFSET, flags, 0, 2);
                                micPreAudioSettings[i].audioSettingFlags = new CustomBitArray(flags);
                                micPreAudioSettings[i].gain = ByteArrayUtil.Get1ByteInt(data, offset + AUDIO_SETTINGS_OFFSET_MSG2 + i * AUDIO_SETTINGS_LENGTH + GAIN_OFFSET);
                            }
                        }
                    }
                    
                }
                else
                {
                    throw new Exception("App msg Message Version is not valid");
                }
                
            }
            else
            {
                // Only a status reply can be deserialized; every other command throws.
                throw new Exception("App msg cmd is not valid");
            }            
        }

        //
        // Instance variable accessor functions
        //
        public byte MessageVersion
        {
            get { return messageVersion; }
        }
        public byte AudioType
        {
            get { return audioType; }
            set { audioType = value; }
        }
        public RemoteCtrlGroupId RemoteGroup
        {
            get { return remoteGroup; }
            set { remoteGroup = value; }
        }
        /// <summary>
        /// Read-only; the count changes only through the constructors, StatusRequestAllChans or
        /// DeSerialize.
        /// </summary>
        public byte NumSlots
        {
            get { return numSlots; }
        }
        public MicPreAudioStruct[] MicPreAudioSettings
        {
            get { return micPreAudioSettings; }
            set { micPreAudioSettings = value; }
        }
    }
}
