/*
 * Gives each clock source a fixed byte code in blocks: five local sources at 0 to 4, sixteen WCLK
 * modules at 16 to 31, and thirty-two AES3 channel pairs at 32 to 63. Values 5 to 15 are
 * unassigned, MAX_CLK_SRC is 64, and 0xFF is invalid.
 */
namespace Pro64ANetUtil
{
    /// <summary>
    /// Detailed description is in "200-D-0676-t_01 09-10-12 Componentized.doc"
    /// 
    /// Short Description: This enum represents any source from which a Device can
    /// recover its clock and use it as its clock source. It is vital
    /// that all participants be able to speak this language exactly.
    /// Adding to this list means adding to the database model to define
    /// scope for this type, and if prior content is changed, there may
    /// be impacts to hardware and software. Some software will breakdown
    /// if the content of this list is not considered; test procedures should
    /// be reviewed and oscilloscope checks made to confirm operation.
    /// 
    /// </summary>
    public enum DeviceClkSource : byte
    {
        CLK_SRC_PRO64 = 0,
        CLK_SRC_WCLK,
        CLK_SRC_DCLK0,
        CLK_SRC_DCLK3,
        CLK_SRC_DCLK6,

        CLK_SRC_WCLK_MODULE_00 = 16,
        CLK_SRC_WCLK_MODULE_01,
        CLK_SRC_WCLK_MODULE_02,
        CLK_SRC_WCLK_MODULE_03,
        CLK_SRC_WCLK_MODULE_04,
        CLK_SRC_WCLK_MODULE_05,
        CLK_SRC_WCLK_MODULE_06,
        CLK_SRC_WCLK_MODULE_07,
        CLK_SRC_WCLK_MODULE_08,
        CLK_SRC_WCLK_MODULE_09,
        CLK_SRC_WCLK_MODULE_10,
        CLK_SRC_WCLK_MODULE_11,
        CLK_SRC_WCLK_MODULE_12,
        CLK_SRC_WCLK_MODULE_13,
        CLK_SRC_WCLK_MODULE_14,
        CLK_SRC_WCLK_MODULE_15,

        /// <summary>
        /// Value 32 + k selects channels 4k+1 and 4k+2. Example: 33 is CH_05_06 and 47 is CH_61_62.
        /// </summary>
        CLK_SRC_AES3_CH_01_02 = 32,
        CLK_SRC_AES3_CH_05_06,
        CLK_SRC_AES3_CH_09_10,
        CLK_SRC_AES3_CH_13_14,
        CLK_SRC_AES3_CH_17_18,
        CLK_SRC_AES3_CH_21_22,
        CLK_SRC_AES3_CH_25_26,
        CLK_SRC_AES3_CH_29_30,
        CLK_SRC_AES3_CH_33_34,
        CLK_SRC_AES3_CH_37_38,
        CLK_SRC_AES3_CH_41_42,
        CLK_SRC_AES3_CH_45_46,
        CLK_SRC_AES3_CH_49_50,
        CLK_SRC_AES3_CH_53_54,
        CLK_SRC_AES3_CH_57_58,
        CLK_SRC_AES3_CH_61_62, // 47

        /// <summary>
        /// Value 48 + k selects channels 4k+3 and 4k+4. Example: 49 is CH_07_08 and 63 is CH_63_64.
        /// The two AES3 blocks together cover channels 1 to 64 in pairs.
        /// </summary>
        CLK_SRC_AES3_CH_03_04 = 48,
        CLK_SRC_AES3_CH_07_08,
        CLK_SRC_AES3_CH_11_12,
        CLK_SRC_AES3_CH_15_16,
        CLK_SRC_AES3_CH_19_20,
        CLK_SRC_AES3_CH_23_24,
        CLK_SRC_AES3_CH_27_28,
        CLK_SRC_AES3_CH_31_32,
        CLK_SRC_AES3_CH_35_36,
        CLK_SRC_AES3_CH_39_40,
        CLK_SRC_AES3_CH_43_44,
        CLK_SRC_AES3_CH_47_48,
        CLK_SRC_AES3_CH_51_52,
        CLK_SRC_AES3_CH_55_56,
        CLK_SRC_AES3_CH_59_60, // 62
        CLK_SRC_AES3_CH_63_64, // 63

        MAX_CLK_SRC,
        INVALID_CLK_SRC = 0xFF
    }
}
