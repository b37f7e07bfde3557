/*
 * Names every application parameter ID that a control-bus message can carry, as 16-bit values
 * running without a gap from 0x0000 to 0x0062, then an end marker and an invalid marker. A message
 * class fixes its ID by passing one of these to its base constructor:
 * AppAllFrameModuleTypeSettingsMsg uses 0x0058 and AppAllFrameFanMeasMsg uses 0x005B. Every entry
 * has an explicit value, so moving or deleting a line leaves the other numbers unchanged, and it
 * is the number, not the name, that goes in the header. Because the base type is ushort, a
 * constant above 0xFFFF is a compile error rather than a silent wrap.
 */
namespace Pro64ANetCom.CtrlBusMsg
{
    // AppCtrlBusMsgParamId (and BaseCtrlBusMsgParamId) specifies the ID of the parameter. 
    // This ID shall be specified in the header immediately following the cmdId. 
    // Each application message shall return its paramId in its SetValue and GetValue paramId field.
    // For parameters which are less than 5 bytes, the actual byte length shall be 
    // specified in the "msgLength" field in GetValue and SetValue messages.
    // For parameters which are more than 4 byte, the size is not specified in the msgLength field,
    // but need to ba agreed upon by the sender/receiver of the message.  
    // If it is not agreed upon, it will result in message error.
    public enum AppCtrlBusMsgParamId : ushort
    {
        /// <summary>
        /// Entries named RESERVED or UNUSED keep their numbers in the sequence. C# lets two enum
        /// names share one value without any warning, so giving a new parameter a number already
        /// listed here would silently alias the old name instead of failing the build. Renaming the
        /// spare entry avoids that.
        /// </summary>
        PARAM_ID_APP_RESERVED_00 = 0x0000,	/* Obsolete - XACT Only */
        PARAM_ID_APP_DEVICE_TYPE = 0x0001,	/* Obsolete - XACT Only */
        PARAM_ID_APP_UNUSED_02 = 0x0002,
        PARAM_ID_APP_APP_DEVICE_ID = 0x0003,
        PARAM_ID_APP_AUTO_MODE_FLAG = 0x0004,	/* Obsolete - XACT Only */
        PARAM_ID_APP_UNUSED_05 = 0x0005,
        PARAM_ID_APP_UNUSED_06 = 0x0006,
        PARAM_ID_APP_ACTIVE_AUDIO_SLOT = 0x0007,	/* Obsolete - XACT Only */
        PARAM_ID_APP_RESERVED_08 = 0x0008,	/* Obsolete - XACT Only */
        PARAM_ID_APP_SAMPLE_RATE = 0x0009,	/* Obsolete - XACT Only */
        PARAM_ID_APP_BEACON = 0x000A,	/* Obsolete - XACT Only */
        PARAM_ID_APP_CLK_MASTER_FLAG = 0x000B,
        PARAM_ID_APP_CLK_SOURCE = 0x000C,
        PARAM_ID_APP_CLK_MASTER_ID = 0x000D,
        PARAM_ID_APP_RESERVED_0E = 0x000E,
        PARAM_ID_APP_RESERVED_0F = 0x000F,
        PARAM_ID_APP_RESERVED_10 = 0x0010,	/* Obsolete - XACT Only */
        PARAM_ID_APP_RESERVED_11 = 0x0011,	/* Obsolete - XACT Only */
        PARAM_ID_APP_RESERVED_12 = 0x0012,	/* Obsolete - XACT Only */
        PARAM_ID_APP_AUDIO_HALT = 0x0013,
        PARAM_ID_APP_AUDIO_RESUME = 0x0014,
        PARAM_ID_APP_USER_NETWORK_MUTE = 0x0015,
        PARAM_ID_APP_SERIAL_SLOT_DATA_TYPE = 0x0016,
        PARAM_ID_APP_UNUSED_17 = 0x0017,
        PARAM_ID_APP_PWD_LOCK = 0x0018,
        PARAM_ID_APP_PWD_CHANGE = 0x0019,
        PARAM_ID_APP_UNUSED_1A = 0x001A,
        PARAM_ID_APP_RESERVED_1B = 0x001B,	/* Obsolete - XACT Only */
        PARAM_ID_APP_PARENT_DEVICE_ENUM_ID_LIST = 0x001C,	/* Obsolete - XACT Only */
        PARAM_ID_APP_DEVICE_TYPE_LIST = 0x001D,	/* Obsolete - XACT Only */
        PARAM_ID_APP_SERIAL_SLOT_OWNER_LIST = 0x001E,	/* Obsolete - XACT Only */
        PARAM_ID_APP_AUDIO_SLOT_OWNER_LIST = 0x001F,	/* Obsolete - XACT Only */
        PARAM_ID_APP_UNUSED_20 = 0x0020,
        PARAM_ID_APP_UNUSED_21 = 0x0021,
        PARAM_ID_APP_REVISION = 0x0022,
        PARAM_ID_APP_MANAGED_MODE_CFG = 0x0023,
        PARAM_ID_APP_COMMUNICATION_ERR_DEVICE_LIST = 0x0024,	/* Obsolete - XACT Only */
        PARAM_ID_APP_NONFUNCTIONAL_DEVICE_LIST = 0x0025,	/* Obsolete - XACT Only */
        PARAM_ID_APP_NETWORK_DATA_CHANGED_FLAGS = 0x0026,	/* Obsolete - XACT Only */
        PARAM_ID_APP_PARENT_DEVICE_PORT_LIST = 0x0027,
        PARAM_ID_APP_CLK_MASTER_VERTEX_LIST = 0x0028,
        PARAM_ID_APP_ANET_MERGER_PORT_CFG = 0x0029,
        PARAM_ID_APP_CALC_SA_VALUES = 0x002A,
        PARAM_ID_APP_SA_VALUE_SELECT = 0x002B,
        PARAM_ID_APP_MIC_PRE_REMOTE_GROUP_CFG = 0x002C,
        PARAM_ID_APP_MIC_PRE_AUDIO_CHAN_SETTINGS_CFG = 0x002D,
        PARAM_ID_APP_MIC_PRE_AUDIO_CHAN_SETTINGS_SAVE = 0x002E,
        PARAM_ID_APP_MIC_PRE_AUDIO_CHAN_SETTINGS_RECALL = 0x002F,
        PARAM_ID_APP_MANAGED_APP_CONNECT = 0x0030,
        PARAM_ID_APP_DEVICE_MANAGED_APP_CONNECTED_FLAG = 0x0031,	/* Obsolete - XACT Only */
        PARAM_ID_APP_UNUSED_32 = 0x0032,
        PARAM_ID_APP_DEVICE_DATA_CHANGED_FLAGS = 0x0033,	/* Obsolete - XACT Only */
        PARAM_ID_APP_DEVICE_CAPABILITIES = 0x0034,	/* Obsolete - XACT Only */
        PARAM_ID_APP_DEVICE_UNIQUE_ID = 0x0035,	/* Obsolete - XACT Only */
        PARAM_ID_APP_DEVICE_LABELS = 0x0036,	/* Obsolete - XACT Only */
        PARAM_ID_APP_DEVICE_CLK_MASTER_FLAG = 0x0037,	/* Obsolete - XACT Only */
        PARAM_ID_APP_DEVICE_CLK_SOURCE = 0x0038,	/* Obsolete - XACT Only */
        PARAM_ID_APP_DEVICE_SAMPLE_RATE = 0x0039,	/* Obsolete - XACT Only */
        PARAM_ID_APP_DEVICE_AUTO_MODE_FLAG = 0x003A,	/* Obsolete - XACT Only */
        PARAM_ID_APP_DEVICE_MANUAL_MODE_RX_TX = 0x003B,	/* Obsolete - XACT Only */
        PARAM_ID_APP_DEVICE_MANAGED_MODE_FLAG = 0x003C,	/* Obsolete - XACT Only */
        PARAM_ID_APP_DEVICE_BASE_AUDIO_SLOT = 0x003D,	/* Obsolete - XACT Only */
        PARAM_ID_APP_DEVICE_ACTIVE_AUDIO_INPUT_CHANNELS = 0x003E,	/* Obsolete - XACT Only */
        PARAM_ID_APP_DEVICE_ACTIVE_AUDIO_INPUT_CHANNEL_SINGLE = 0x003F,	/* Obsolete - XACT Only */
        PARAM_ID_APP_DEVICE_AUDIO_INPUT_SLOT_MAP = 0x0040,	/* Obsolete - XACT Only */
        PARAM_ID_APP_DEVICE_AUDIO_INPUT_SLOT_MAP_SINGLE = 0x0041,	/* Obsolete - XACT Only */
        PARAM_ID_APP_DEVICE_AUDIO_INPUT_MUTE_SETTINGS = 0x0042,	/* Obsolete - XACT Only */
        PARAM_ID_APP_DEVICE_AUDIO_INPUT_MUTE_SINGLE = 0x0043,	/* Obsolete - XACT Only */
        PARAM_ID_APP_DEVICE_AUDIO_INPUT_STEREO_LINK_SETTINGS = 0x0044,	/* Obsolete - XACT Only */
        PARAM_ID_APP_DEVICE_AUDIO_INPUT_STEREO_LINK_SINGLE = 0x0045,	/* Obsolete - XACT Only */
        PARAM_ID_APP_DEVICE_ACTIVE_AUDIO_OUTPUT_CHANNELS = 0x0046,	/* Obsolete - XACT Only */
        PARAM_ID_APP_DEVICE_ACTIVE_AUDIO_OUTPUT_CHANNEL_SINGLE = 0x0047,	/* Obsolete - XACT Only */
        PARAM_ID_APP_DEVICE_AUDIO_OUTPUT_CHANNEL_MAP = 0x0048,	/* Obsolete - XACT Only */
        PARAM_ID_APP_DEVICE_AUDIO_OUTPUT_CHANNEL_MAP_SINGLE = 0x0049,	/* Obsolete - XACT Only */
        PARAM_ID_APP_DEVICE_AUDIO_OUTPUT_STEREO_LINK_STATUS = 0x004A,	/* Obsolete - XACT Only */
        PARAM_ID_APP_DEVICE_VDC_PORT_STATUS = 0x004B,	/* Obsolete - XACT Only */
        PARAM_ID_APP_DEVICE_VDC_PORT_SETTINGS = 0x004C,	/* Obsolete - XACT Only */
        PARAM_ID_APP_DEVICE_UART_CONFIGURATION_SETTINGS = 0x004D,	/* Obsolete - XACT Only */
        PARAM_ID_APP_DEVICE_EDIT_LOCK_FLAG = 0x004E,	/* Obsolete - XACT Only */
        PARAM_ID_APP_DEVICE_RCI_MONITOR_OUTPUT_SLOT = 0x004F,	/* Obsolete - XACT Only */
        PARAM_ID_APP_DEVICE_ANET_PORT_STATUS = 0x0050,	/* Obsolete - XACT Only */
        PARAM_ID_APP_DEVICE_RESTORE_FACTORY_DEFAULTS = 0x0051,	/* Obsolete - XACT Only */
        PARAM_ID_APP_DEVICE_Y2_SETTINGS = 0x0052,	/* Obsolete - XACT Only */
        PARAM_ID_APP_DEVICE_Y2_SWITCH_POSITIONS = 0x0053,	/* Obsolete - XACT Only */
        PARAM_ID_APP_DEVICE_REMOTE_AUDIO_METER_CONFIG = 0x0054,	/* Obsolete - XACT Only */
        PARAM_ID_APP_DEVICE_SIGNAL_LEVEL_CONFIG = 0x0055,	/* Obsolete - XACT Only */
        PARAM_ID_APP_DEVICE_SIGNAL_LEVEL_DATA = 0x0056,	/* Obsolete - XACT Only */
        PARAM_ID_APP_DEVICE_OUTPUT_GAIN_SETTINGS_CFG = 0x0057,	/* Obsolete - XACT Only */
        /// <summary>
        /// Used by AppAllFrameModuleTypeSettingsMsg. Its status reply carries a slot-count byte and
        /// then one type byte per slot, and counts outside 1 to 16 are rejected both when
        /// serializing and when parsing.
        /// </summary>
        PARAM_ID_APP_ALLFRAME_MODULE_TYPE_SETTINGS = 0x0058,
        PARAM_ID_APP_ALLFRAME_STATUS = 0x0059,	/* Obsolete - XACT Only */
        PARAM_ID_APP_ALLFRAME_THERMAL_MEAS = 0x005A,	/* Obsolete - XACT Only */
        /// <summary>
        /// Used by AppAllFrameFanMeasMsg. Its status reply carries a count byte and then that many
        /// one-byte measurements; up to 8 are accepted and zero is allowed.
        /// </summary>
        PARAM_ID_APP_ALLFRAME_FAN_MEAS = 0x005B,
        PARAM_ID_APP_ALLFRAME_MODULE_ROUTING = 0x005C,	/* Obsolete - XACT Only */
        PARAM_ID_APP_DEVICE_SR_CONV_SETTINGS = 0x005D,	/* Obsolete - XACT Only */
        /// <summary>
        /// C# reads the uppercase 0X prefix the same as 0x, so this is 0x005E; 0X0060 below works
        /// the same way.
        /// </summary>
        PARAM_ID_APP_DEVICE_AES_CLOCK_SLIP_ERROR_STATUS = 0X005E,	/* Obsolete - XACT Only */
        /// <summary>
        /// Fills the only number between 0x005E and 0x0060, which keeps the run contiguous up to
        /// PARAM_ID_APP_MAX.
        /// </summary>
        PARAM_ID_APP_UNUSED_5F = 0x005F,	/* Obsolete - XACT Only */
        PARAM_ID_APP_DEVICE_BULK_CONFIGURATION = 0X0060,	/* Obsolete - XACT Only */
        /// <summary>
        /// Used only by AppDeviceLabelInstanceMsg and AppDeviceMeterDataMsg, which the factory does
        /// not register; they take the numbers after 0x0060 as described at PARAM_ID_APP_MAX.
        /// </summary>
        PARAM_ID_APP_DEVICE_LABEL_INSTANCE = 0x0061,
        PARAM_ID_APP_DEVICE_METER_VALUES = 0x0062,
        /// <summary>
        /// Sits one above the last defined ID, so it marks the end of the range rather than naming
        /// a parameter. A parameter added after 0x0062 has to take this value and move
        /// PARAM_ID_APP_MAX up by one, or both names would share 0x0063.
        /// </summary>
        PARAM_ID_APP_MAX = 0x0063,
        /// <summary>
        /// 0xffff is the largest ushort, well above PARAM_ID_APP_MAX, so it stays apart from the
        /// defined IDs as long as the list ends below it.
        /// </summary>
        PARAM_ID_APP_INVALID = 0xffff
    };
}
