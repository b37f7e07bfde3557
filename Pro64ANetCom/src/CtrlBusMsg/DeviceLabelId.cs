/*
 * Numbers every device label as one byte: two general labels, sixty-four audio input channel
 * labels, one GPI and two UART port labels, ten ANET port labels and four ASI G1 port labels, 83
 * in all from 0 to 82. Each group is contiguous, so a label id can be computed from a channel or
 * port number instead of being chosen member by member.
 */
namespace Pro64ANetCom.CtrlBusMsg
{
    public enum DeviceLabelId : byte
    {
        /// <summary>
        /// LABEL_ID_USER and LABEL_ID_DEVICE_LOCATION take 0 and 1, so the input channel block
        /// starts at 2.
        /// </summary>
        LABEL_ID_USER                                    = 0,
        LABEL_ID_DEVICE_LOCATION                         = 1,
        /// <summary>
        /// An input channel label id is the channel number plus 1, so channel 01 gives 2, channel
        /// 40 gives 41 and channel 64 gives 65. For a zero-based index i the id is 2 + i, so index
        /// 63 maps to 65.
        /// </summary>
        LABEL_ID_AUDIO_INPUT_CHANNEL_01                  = 2,
        LABEL_ID_AUDIO_INPUT_CHANNEL_02                  = 3,
        LABEL_ID_AUDIO_INPUT_CHANNEL_03                  = 4,
        LABEL_ID_AUDIO_INPUT_CHANNEL_04                  = 5,
        LABEL_ID_AUDIO_INPUT_CHANNEL_05                  = 6,
        LABEL_ID_AUDIO_INPUT_CHANNEL_06                  = 7,
        LABEL_ID_AUDIO_INPUT_CHANNEL_07                  = 8,
        LABEL_ID_AUDIO_INPUT_CHANNEL_08                  = 9,
        LABEL_ID_AUDIO_INPUT_CHANNEL_09                  = 10,
        LABEL_ID_AUDIO_INPUT_CHANNEL_10                  = 11,
        LABEL_ID_AUDIO_INPUT_CHANNEL_11                  = 12,
        LABEL_ID_AUDIO_INPUT_CHANNEL_12                  = 13,
        LABEL_ID_AUDIO_INPUT_CHANNEL_13                  = 14,
        LABEL_ID_AUDIO_INPUT_CHANNEL_14                  = 15,
        LABEL_ID_AUDIO_INPUT_CHANNEL_15                  = 16,
        LABEL_ID_AUDIO_INPUT_CHANNEL_16                  = 17,
        LABEL_ID_AUDIO_INPUT_CHANNEL_17                  = 18,
        LABEL_ID_AUDIO_INPUT_CHANNEL_18                  = 19,
        LABEL_ID_AUDIO_INPUT_CHANNEL_19                  = 20,
        LABEL_ID_AUDIO_INPUT_CHANNEL_20                  = 21,
        LABEL_ID_AUDIO_INPUT_CHANNEL_21                  = 22,
        LABEL_ID_AUDIO_INPUT_CHANNEL_22                  = 23,
        LABEL_ID_AUDIO_INPUT_CHANNEL_23                  = 24,
        LABEL_ID_AUDIO_INPUT_CHANNEL_24                  = 25,
        LABEL_ID_AUDIO_INPUT_CHANNEL_25                  = 26,
        LABEL_ID_AUDIO_INPUT_CHANNEL_26                  = 27,
        LABEL_ID_AUDIO_INPUT_CHANNEL_27                  = 28,
        LABEL_ID_AUDIO_INPUT_CHANNEL_28                  = 29,
        LABEL_ID_AUDIO_INPUT_CHANNEL_29                  = 30,
        LABEL_ID_AUDIO_INPUT_CHANNEL_30                  = 31,
        LABEL_ID_AUDIO_INPUT_CHANNEL_31                  = 32,
        LABEL_ID_AUDIO_INPUT_CHANNEL_32                  = 33,
        LABEL_ID_AUDIO_INPUT_CHANNEL_33                  = 34,
        LABEL_ID_AUDIO_INPUT_CHANNEL_34                  = 35,
        LABEL_ID_AUDIO_INPUT_CHANNEL_35                  = 36,
        LABEL_ID_AUDIO_INPUT_CHANNEL_36                  = 37,
        LABEL_ID_AUDIO_INPUT_CHANNEL_37                  = 38,
        LABEL_ID_AUDIO_INPUT_CHANNEL_38                  = 39,
        LABEL_ID_AUDIO_INPUT_CHANNEL_39                  = 40,
        LABEL_ID_AUDIO_INPUT_CHANNEL_40                  = 41,
        LABEL_ID_AUDIO_INPUT_CHANNEL_41                  = 42,
        LABEL_ID_AUDIO_INPUT_CHANNEL_42                  = 43,
        LABEL_ID_AUDIO_INPUT_CHANNEL_43                  = 44,
        LABEL_ID_AUDIO_INPUT_CHANNEL_44                  = 45,
        LABEL_ID_AUDIO_INPUT_CHANNEL_45                  = 46,
        LABEL_ID_AUDIO_INPUT_CHANNEL_46                  = 47,
        LABEL_ID_AUDIO_INPUT_CHANNEL_47                  = 48,
        LABEL_ID_AUDIO_INPUT_CHANNEL_48                  = 49,
        LABEL_ID_AUDIO_INPUT_CHANNEL_49                  = 50,
        LABEL_ID_AUDIO_INPUT_CHANNEL_50                  = 51,
        LABEL_ID_AUDIO_INPUT_CHANNEL_51                  = 52,
        LABEL_ID_AUDIO_INPUT_CHANNEL_52                  = 53,
        LABEL_ID_AUDIO_INPUT_CHANNEL_53                  = 54,
        LABEL_ID_AUDIO_INPUT_CHANNEL_54                  = 55,
        LABEL_ID_AUDIO_INPUT_CHANNEL_55                  = 56,
        LABEL_ID_AUDIO_INPUT_CHANNEL_56                  = 57,
        LABEL_ID_AUDIO_INPUT_CHANNEL_57                  = 58,
        LABEL_ID_AUDIO_INPUT_CHANNEL_58                  = 59,
        LABEL_ID_AUDIO_INPUT_CHANNEL_59                  = 60,
        LABEL_ID_AUDIO_INPUT_CHANNEL_60                  = 61,
        LABEL_ID_AUDIO_INPUT_CHANNEL_61                  = 62,
        LABEL_ID_AUDIO_INPUT_CHANNEL_62                  = 63,
        LABEL_ID_AUDIO_INPUT_CHANNEL_63                  = 64,
        LABEL_ID_AUDIO_INPUT_CHANNEL_64                  = 65,
        /// <summary>
        /// The GPI and the two UART input port labels follow at 66, 67 and 68, directly after the
        /// last input channel.
        /// </summary>
        LABEL_ID_GPI_INPUT_PORT                          = 66,
        LABEL_ID_UART0_INPUT_PORT                        = 67,
        LABEL_ID_UART1_INPUT_PORT                        = 68,
        /// <summary>
        /// An ANET port label id is 69 plus the port number, so port 00 gives 69 and port 09 gives
        /// 78.
        /// </summary>
        LABEL_ID_ANET_PORT_00                            = 69,
        LABEL_ID_ANET_PORT_01                            = 70,
        LABEL_ID_ANET_PORT_02                            = 71,
        LABEL_ID_ANET_PORT_03                            = 72,
        LABEL_ID_ANET_PORT_04                            = 73,
        LABEL_ID_ANET_PORT_05                            = 74,
        LABEL_ID_ANET_PORT_06                            = 75,
        LABEL_ID_ANET_PORT_07                            = 76,
        LABEL_ID_ANET_PORT_08                            = 77,
        LABEL_ID_ANET_PORT_09                            = 78,
        /// <summary>
        /// An ASI G1 port label id is 79 plus the port number, so port 03 gives 82, the highest
        /// label.
        /// </summary>
        LABEL_ID_ASI_G1_PORT_00                          = 79,
        LABEL_ID_ASI_G1_PORT_01                          = 80,
        LABEL_ID_ASI_G1_PORT_02                          = 81,     
        LABEL_ID_ASI_G1_PORT_03                          = 82,
        
        /// <summary>
        /// MAX_LABEL_ID is one past 82 and equals the label count, so a per-label array needs 83
        /// entries and a valid id is any value below it.
        /// </summary>
        MAX_LABEL_ID = 83,
        /// <summary>
        /// INVALID_LABEL_ID is 255, the largest byte, well outside 0 to 82. Casting a byte to this
        /// enum never fails in C#, so values from 83 to 254 also pass through. Compare against
        /// MAX_LABEL_ID or use Enum.IsDefined to reject them.
        /// </summary>
        INVALID_LABEL_ID = 255
    }
}
