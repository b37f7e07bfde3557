/*
 * Holds a device's whole configuration as one application write message and places every field at
 * a fixed position. The fields are the header values, the clock source, the input slot and flag
 * tables, the output channel map, the VDC port flags and slot maps, and two 8-byte base-slot
 * extensions. The constructor fills every table so that an unset field goes out with known bytes.
 * Callers set fields through the properties and then call Serialize. Only the write command can be
 * serialized, and Process passes the message to the processor's bulk-configuration handler.
 */
using Pro64ANetUtil;
namespace Pro64ANetCom.CtrlBusMsg
{
    public class AppDeviceBulkConfigurationMsg : AppCtrlBusMsg
    {
        /// <summary>
        /// The version byte is sent at MESSAGE_VERSION_OFFSET; the constructor sets
        /// CURRENT_MESSAGE_VERSION, and MessageVersion can replace it.
        /// </summary>
        public const byte INITIAL_MESSAGE_VERSION = 1;
        public const byte CURRENT_MESSAGE_VERSION = 2;

        /// <summary>
        /// Each _LENGTH/_OFFSET pair gives one field's size and its position from the message
        /// start, and each offset is the previous one plus its length, with no gaps: for example,
        /// AUDIO_INPUT_SLOT_MAP starts at header + 19 and runs 64 bytes to header + 83, where the
        /// mute flags begin.
        /// </summary>
        public const ushort MESSAGE_VERSION_LENGTH = 1;
        public const ushort MESSAGE_VERSION_OFFSET = CTRL_BUS_MSG_HDR_SIZE + 2;
        public const ushort APPLICABILITY_FLAGS_LENGTH = 1;
        public const ushort APPLICABILITY_FLAGS_OFFSET = CTRL_BUS_MSG_HDR_SIZE + 3;
        public const ushort MISC_DATA_FLAGS_LENGTH = 1;
        public const ushort MISC_DATA_FLAGS_OFFSET = CTRL_BUS_MSG_HDR_SIZE + 4;
        public const ushort APP_DEVICE_ID_LENGTH = 2;
        public const ushort APP_DEVICE_ID_OFFSET = CTRL_BUS_MSG_HDR_SIZE + 5;
        public const ushort CLK_SOURCE_CFG_LENGTH = 1;
        public const ushort CLK_SOURCE_CFG_OFFSET = CTRL_BUS_MSG_HDR_SIZE + 7;
        public const ushort REMOTE_CTRL_GROUP_LENGTH = 1;
        public const ushort REMOTE_CTRL_GROUP_OFFSET = CTRL_BUS_MSG_HDR_SIZE + 8;
        public const ushort MANUAL_MODE_TX_PORT_CFG_LENGTH = 1;
        public const ushort MANUAL_MODE_TX_PORT_CFG_OFFSET = CTRL_BUS_MSG_HDR_SIZE + 9;

        public const ushort AUDIO_INPUT_BASE_SLOT_LENGTH = 1;
        public const ushort AUDIO_INPUT_BASE_SLOT_OFFSET = CTRL_BUS_MSG_HDR_SIZE + 10;
        public const ushort AUDIO_INPUT_ACTIVE_FLAGS_LENGTH = 8;
        public const ushort AUDIO_INPUT_ACTIVE_FLAGS_OFFSET = CTRL_BUS_MSG_HDR_SIZE + 11;
        public const ushort AUDIO_INPUT_SLOT_MAP_LENGTH = 64;
        public const ushort AUDIO_INPUT_SLOT_MAP_OFFSET = CTRL_BUS_MSG_HDR_SIZE + 19;
        public const ushort AUDIO_INPUT_MUTE_FLAGS_LENGTH = 8;
        public const ushort AUDIO_INPUT_MUTE_FLAGS_OFFSET = CTRL_BUS_MSG_HDR_SIZE + 83;
        public const ushort STEREO_LINK_FLAGS_LENGTH = 4;
        public const ushort STEREO_LINK_FLAGS_OFFSET = CTRL_BUS_MSG_HDR_SIZE + 91;
        
        public const ushort MANUAL_MODE_RX_PORT_CFG_LENGTH = 1;
        public const ushort MANUAL_MODE_RX_PORT_CFG_OFFSET = CTRL_BUS_MSG_HDR_SIZE + 95;

        public const ushort AUDIO_OUTPUT_BASE_SLOT_LENGTH = 1;
        public const ushort AUDIO_OUTPUT_BASE_SLOT_OFFSET = CTRL_BUS_MSG_HDR_SIZE + 96;
        public const ushort AUDIO_OUTPUT_ACTIVE_FLAGS_LENGTH = 8;
        public const ushort AUDIO_OUTPUT_ACTIVE_FLAGS_OFFSET = CTRL_BUS_MSG_HDR_SIZE + 97;
        public const ushort AUDIO_OUTPUT_CHANNEL_MAP_LENGTH = 64;
        public const ushort AUDIO_OUTPUT_CHANNEL_MAP_OFFSET = CTRL_BUS_MSG_HDR_SIZE + 105;

        public const ushort VDC_TX_PORT_ACTIVE_FLAGS_LENGTH = 1;
        /// <summary>
        /// The VDC transmit and receive port flags take one byte each and are followed by two
        /// 3-byte slot maps.
        /// </summary>
        public const ushort VDC_TX_PORT_ACTIVE_FLAGS_OFFSET = CTRL_BUS_MSG_HDR_SIZE + 169;
        public const ushort VDC_RX_PORT_ACTIVE_FLAGS_LENGTH = 1;
        public const ushort VDC_RX_PORT_ACTIVE_FLAGS_OFFSET = CTRL_BUS_MSG_HDR_SIZE + 170;
        public const ushort VDC_TX_SLOT_LENGTH = 3;
        public const ushort VDC_TX_SLOT_OFFSET = CTRL_BUS_MSG_HDR_SIZE + 171;
        public const ushort VDC_RX_SLOT_LENGTH = 3;
        public const ushort VDC_RX_SLOT_OFFSET = CTRL_BUS_MSG_HDR_SIZE + 174;

        /// <summary>
        /// The two extensions come last, at header + 177 and header + 185, so the final byte ends
        /// at header + 193, which matches the Length of 193 set in the constructor.
        /// </summary>
        public const ushort AUDIO_INPUT_BASE_SLOT_EXTENSION_LENGTH = 8;
        public const ushort AUDIO_INPUT_BASE_SLOT_EXTENSION_OFFSET = CTRL_BUS_MSG_HDR_SIZE + 177;
        
        public const ushort AUDIO_OUTPUT_BASE_SLOT_EXTENSION_LENGTH = 8;
        public const ushort AUDIO_OUTPUT_BASE_SLOT_EXTENSION_OFFSET = CTRL_BUS_MSG_HDR_SIZE + 185;


        // Serialized Variables

        byte messageVersion;
        
        CustomBitArray applicabilityFlags;
        bool editLockFlag;

        ushort appId;
        DeviceClkSource clkSource;
        RemoteCtrlGroupId remoteCtrlGroup;
        AnetPortConfigId manualModeTxPortCfg;

        byte audioInputBaseSlot;
        CustomBitArray audioInputActiveFlags;
        /// <summary>
        /// The byte tables must stay 64 long for the input slot map and output channel map, and 3
        /// long for the VDC slot maps. CopyTo writes the whole array, so a longer array spills into
        /// the next field and a shorter one leaves the buffer's old bytes in place.
        /// </summary>
        byte[] audioInputSlotMap;
        CustomBitArray audioInputMuteFlags;
        CustomBitArray stereoLinkFlags;
        /// <summary>
        /// Both extensions start with every bit set, so unless a caller assigns them, all eight
        /// bytes go out as 0xff.
        /// </summary>
        ulong audioInputBaseSlotExtension = 0xffffffffffffffff;

        AnetPortConfigId manualModeRxPortCfg;

        byte audioOutputBaseSlot;
        CustomBitArray audioOutputActiveFlags;
        byte[] audioOutputChanMap;
        ulong audioOutputBaseSlotExtension = 0xffffffffffffffff;
        
        CustomBitArray vdcTxPortActiveFlags;
        CustomBitArray vdcRxPortActiveFlags;
        byte[] vdcTxSlotMap;
        byte[] vdcRxSlotMap;

        /// <summary>
        /// The base keeps the command id, but Length is fixed at 193 whatever the command.
        /// </summary>
        public AppDeviceBulkConfigurationMsg(CtrlBusMsgCmdId cmdId)
            : base(cmdId, AppCtrlBusMsgParamId.PARAM_ID_APP_DEVICE_BULK_CONFIGURATION)
        {
            // 193 is the byte count after the header, up to the end of the output base-slot
            // extension.
            this.Length = 193;
            // Every map entry starts as 0xff, so entries the caller never assigns are sent as 0xff
            // rather than 0.
            this.audioInputSlotMap = new byte[64];

            for (int i = 0; i < this.audioInputSlotMap.Length; i++)
            {
                this.audioInputSlotMap[i] = 0xff;
            }            
            this.audioOutputChanMap = new byte[64];

            for (int i = 0; i < this.audioOutputChanMap.Length; i++)
            {
                this.audioOutputChanMap[i] = 0xff;
            }

            this.vdcTxSlotMap = new byte[3];

            for (int i = 0; i < this.vdcTxSlotMap.Length; i++)
            {
                this.vdcTxSlotMap[i] = 0xff;
            }

            this.vdcRxSlotMap = new byte[3];

            for (int i = 0; i < this.vdcRxSlotMap.Length; i++)
            {
                this.vdcRxSlotMap[i] = 0xff;
            }

            // Each flag set is built from a zeroed byte array whose size is that field's length: 1
            // byte for applicability and for each VDC port set, 8 for input active, input mute and
            // output active, and 4 for stereo link.
            byte[] temp = new byte[1];
            this.applicabilityFlags = new CustomBitArray(temp);

            byte[] audioInputActiveFlagsTemp = new byte[8];
            this.audioInputActiveFlags = new CustomBitArray(audioInputActiveFlagsTemp);
            byte[] audioInputMuteFlagsTemp = new byte[8];
            this.audioInputMuteFlags = new CustomBitArray(audioInputMuteFlagsTemp);
            byte[] stereoLinkFlagsTemp = new byte[4];
            this.stereoLinkFlags = new CustomBitArray(stereoLinkFlagsTemp);
            byte[] audioOutputActiveFlagsTemp = new byte[8];
            this.audioOutputActiveFlags = new CustomBitArray(audioOutputActiveFlagsTemp);
            byte[] vdcTxPortActiveFlagsTemp = new byte[1];
            this.vdcTxPortActiveFlags = new CustomBitArray(vdcTxPortActiveFlagsTemp);
            byte[] vdcRxPortActiveFlagsTemp = new byte[1];
            this.vdcRxPortActiveFlags = new CustomBitArray(vdcRxPortActiveFlagsTemp); 

            // A new message carries version 2 unless MessageVersion is changed before Serialize.
            this.messageVersion = CURRENT_MESSAGE_VERSION;
        }

        public override void Process(AppCtrlBusMsgProcessor processor)
        {
            processor.ProcessAppDeviceBulkConfigurationMsg(this);
        }

        public override void Serialize(byte[] buffer, int offset )
        {
            base.Serialize( buffer, offset );

            // Only CMD_ID_APP_WRITE is encoded; a message built with any other command throws
            // here.
            switch (CmdId)
            {
                case CtrlBusMsgCmdId.CMD_ID_APP_WRITE:
                    // Each literal position below equals its _OFFSET constant when
                    // CTRL_BUS_MSG_HDR_SIZE is 3: 5 is MESSAGE_VERSION_OFFSET (header + 2) and
                    // 180 is AUDIO_INPUT_BASE_SLOT_EXTENSION_OFFSET (header + 177). Moving a field
                    // means changing both the constant and the literal.
                    Pro64ANetUtil.ByteArrayUtil.Set1ByteInt(buffer, 5 + offset, this.messageVersion);
                    this.applicabilityFlags.CopyToBitArray(buffer, 6 + offset);
                    // The edit lock fills the whole MISC_DATA_FLAGS byte, written as 1 for true
                    // and 0 for false.
                    Pro64ANetUtil.ByteArrayUtil.Set1ByteInt(buffer, 7 + offset, (byte)((editLockFlag) ? 1 : 0));
                    // The application id takes two bytes, 8 and 9, which is why the clock source
                    // follows at 10.
                    Pro64ANetUtil.ByteArrayUtil.Set2ByteInt(buffer, 8 + offset, this.appId);

                    Pro64ANetUtil.ByteArrayUtil.Set1ByteInt(buffer, 10 + offset, (byte)this.clkSource);
                    
                    Pro64ANetUtil.ByteArrayUtil.Set1ByteInt(buffer, 11 + offset, (byte)this.remoteCtrlGroup);
                    Pro64ANetUtil.ByteArrayUtil.Set1ByteInt(buffer, 12 + offset, (byte)this.manualModeTxPortCfg);

                    Pro64ANetUtil.ByteArrayUtil.Set1ByteInt(buffer, 13 + offset, this.audioInputBaseSlot);
                    this.audioInputActiveFlags.CopyToBitArray(buffer, 14 + offset);
                    // The whole 64-byte slot map is copied in one step into bytes 22 to 85, so the
                    // mute flags start at 86.
                    this.audioInputSlotMap.CopyTo(buffer, 22 + offset);
                    this.audioInputMuteFlags.CopyToBitArray(buffer, 86 + offset);
                    this.stereoLinkFlags.CopyToBitArray(buffer, 94 + offset);
                    // The input extension is written with the other input fields, although its
                    // position, 180, comes after the VDC maps. The ranges do not overlap, so the
                    // order of these writes does not change the result.
                    Pro64ANetUtil.ByteArrayUtil.Set8ByteInt(buffer, 180 + offset, (ulong)this.audioInputBaseSlotExtension);

                    // The receive port setting sits between the input block, which ends with the
                    // stereo flags at 97, and the output block, which starts at 99.
                    Pro64ANetUtil.ByteArrayUtil.Set1ByteInt(buffer, 98 + offset, (byte)this.manualModeRxPortCfg);

                    Pro64ANetUtil.ByteArrayUtil.Set1ByteInt(buffer, 99 + offset, this.audioOutputBaseSlot);
                    this.audioOutputActiveFlags.CopyToBitArray(buffer, 100 + offset);
                    this.audioOutputChanMap.CopyTo(buffer, 108 + offset);
                    Pro64ANetUtil.ByteArrayUtil.Set8ByteInt(buffer, 188 + offset, (ulong)this.audioOutputBaseSlotExtension);

                    this.vdcTxPortActiveFlags.CopyToBitArray(buffer, 172 + offset);
                    this.vdcRxPortActiveFlags.CopyToBitArray(buffer, 173 + offset);
                    // Each VDC slot map takes 3 bytes: transmit at 174 to 176 and receive at 177
                    // to 179, just before the input extension at 180.
                    this.vdcTxSlotMap.CopyTo(buffer, 174 + offset);
                    this.vdcRxSlotMap.CopyTo(buffer, 177 + offset);
                    break;
                default:
                    throw new System.Exception("App msg cmd is not valid");
            }
        }

        public override void DeSerialize(byte[] data, int length, int offset)
        {
            switch (CmdId)
            {
                case CtrlBusMsgCmdId.CMD_ID_APP_WRITE:
                default:
                    throw new System.Exception("App msg cmd is not valid");
            }
        }

        /// <summary>
        /// The byte is sent unchanged, so INITIAL_MESSAGE_VERSION (1) can be chosen here instead of
        /// the default.
        /// </summary>
        public byte MessageVersion
        {
            get { return this.messageVersion; }
            set { this.messageVersion = value; } 
        }

        public CustomBitArray ApplicabilityFlags
        {
            get { return this.applicabilityFlags; }
            set { this.applicabilityFlags = value; }
        }

        public bool EditLockFlag
        {
            get { return this.editLockFlag; }
            set { this.editLockFlag = value;}
        }

        public ushort AppId
        {
            get { return this.appId; }
            set { this.appId = value; }
        }

        public DeviceClkSource ClkSource
        {
            get { return this.clkSource; }
            set { this.clkSource = value; }
        }

        public RemoteCtrlGroupId RemoteCtrlGroup
        {
            get { return this.remoteCtrlGroup; }
            set { this.remoteCtrlGroup = value; }
        }

        public AnetPortConfigId ManualModeTxPortCfg
        {
            get { return this.manualModeTxPortCfg; }
            set { this.manualModeTxPortCfg = value;}
        }

        public byte AudioInputBaseSlot
        {
            get { return this.audioInputBaseSlot; }
            set { this.audioInputBaseSlot = value; }
        }

        public CustomBitArray AudioInputActiveFlags
        {
            get { return this.audioInputActiveFlags; }
            set { this.audioInputActiveFlags = value; }
        }

        /// <summary>
        /// The getter returns the live array, so callers can edit entries in place: setting
        /// AudioInputSlotMap[0] = 5 changes the byte sent at AUDIO_INPUT_SLOT_MAP_OFFSET.
        /// </summary>
        public byte[] AudioInputSlotMap
        {
            get { return this.audioInputSlotMap; }
            set { this.audioInputSlotMap = value; }
        }

        public CustomBitArray AudioInputMuteFlags
        {
            get { return this.audioInputMuteFlags; }
            set { this.audioInputMuteFlags = value; }
        }

        public CustomBitArray StereoLinkFlags
        {
            get { return this.stereoLinkFlags; }
            set { this.stereoLinkFlags = value; }
        }

        /// <summary>
        /// Written as a full 8-byte integer; the default keeps all 64 bits set.
        /// </summary>
        public ulong AudioInputBaseSlotExtension
        {
            get { return this.audioInputBaseSlotExtension; }
            set { this.audioInputBaseSlotExtension = value; }
        }

        public AnetPortConfigId ManualModeRxPortCfg
        {
            get { return this.manualModeRxPortCfg; }
            set { this.manualModeRxPortCfg = value;}
        }

        public byte AudioOutputBaseSlot
        {
            get { return this.audioOutputBaseSlot; }
            set { this.audioOutputBaseSlot = value; }
        }

        public CustomBitArray AudioOutputActiveFlags
        {
            get { return this.audioOutputActiveFlags; }
            set { this.audioOutputActiveFlags = value; }
        }

        /// <summary>
        /// This is also the live array; element i is sent at AUDIO_OUTPUT_CHANNEL_MAP_OFFSET + i.
        /// </summary>
        public byte[] AudioOutputChanMap
        {
            get { return this.audioOutputChanMap; }
            set { this.audioOutputChanMap = value; }
        }

        public ulong AudioOutputBaseSlotExtension
        {
            get { return this.audioOutputBaseSlotExtension; }
            set { this.audioOutputBaseSlotExtension = value; }
        }

        public CustomBitArray VdcTxPortActiveFlags
        {
            get { return this.vdcTxPortActiveFlags; }
            set { this.vdcTxPortActiveFlags = value; }
        }

        public CustomBitArray VdcRxPortActiveFlags
        {
            get { return this.vdcRxPortActiveFlags; }
            set { this.vdcRxPortActiveFlags = value; }
        }

        public byte[] VdcTxSlotMap
        {
            get { return this.vdcTxSlotMap; }
            set { this.vdcTxSlotMap = value; }
        }

        public byte[] VdcRxSlotMap
        {
            get { return this.vdcRxSlotMap; }
            set { this.vdcRxSlotMap = value; }
        }
    }
}
