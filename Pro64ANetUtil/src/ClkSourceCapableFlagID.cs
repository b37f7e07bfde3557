/*
 * Numbers the clock-source capability flags in three blocks: fixed sources at 0 to 4, sixteen WCLK
 * modules at 16 to 31, and thirty-two AES entries at 32 to 63. Values 5 to 15 are unassigned, and
 * MAX_CLK_SRC_CAPABLE_FLAG is 64. The values line up numerically with DeviceClkSource; for
 * example, WCLK_03_CLK_SRC_CAPABLE and CLK_SRC_WCLK_MODULE_03 are both 19.
 */
namespace Pro64ANetUtil
{
    public enum ClkSourceCapableFlagID : byte
    {
        PRO64_CLK_SRC_CAPABLE,

        WORD_CLK_SRC_CAPABLE,

        DCLK0_CLK_SRC_CAPABLE,

        DCLK3_CLK_SRC_CAPABLE,

        DCLK6_CLK_SRC_CAPABLE,

        WCLK_00_CLK_SRC_CAPABLE = 16,
        WCLK_01_CLK_SRC_CAPABLE,
        WCLK_02_CLK_SRC_CAPABLE,
        WCLK_03_CLK_SRC_CAPABLE,
        WCLK_04_CLK_SRC_CAPABLE,
        WCLK_05_CLK_SRC_CAPABLE,
        WCLK_06_CLK_SRC_CAPABLE,
        WCLK_07_CLK_SRC_CAPABLE,
        WCLK_08_CLK_SRC_CAPABLE,
        WCLK_09_CLK_SRC_CAPABLE,
        WCLK_10_CLK_SRC_CAPABLE,
        WCLK_11_CLK_SRC_CAPABLE,
        WCLK_12_CLK_SRC_CAPABLE,
        WCLK_13_CLK_SRC_CAPABLE,
        WCLK_14_CLK_SRC_CAPABLE,
        WCLK_15_CLK_SRC_CAPABLE,

        /// <summary>
        /// The AES flags are numbered 00-31 by position only. AES_00 (32) has the same value as
        /// CLK_SRC_AES3_CH_01_02, and AES_16 (48) the same as CLK_SRC_AES3_CH_03_04, so AES_n does
        /// not mean channel pair n.
        /// </summary>
        AES_00_CLK_SRC_CAPABLE = 32,
        AES_01_CLK_SRC_CAPABLE,
        AES_02_CLK_SRC_CAPABLE,
        AES_03_CLK_SRC_CAPABLE,
        AES_04_CLK_SRC_CAPABLE,
        AES_05_CLK_SRC_CAPABLE,
        AES_06_CLK_SRC_CAPABLE,
        AES_07_CLK_SRC_CAPABLE,
        AES_08_CLK_SRC_CAPABLE,
        AES_09_CLK_SRC_CAPABLE,
        AES_10_CLK_SRC_CAPABLE,
        AES_11_CLK_SRC_CAPABLE,
        AES_12_CLK_SRC_CAPABLE,
        AES_13_CLK_SRC_CAPABLE,
        AES_14_CLK_SRC_CAPABLE,
        AES_15_CLK_SRC_CAPABLE,
        AES_16_CLK_SRC_CAPABLE,
        AES_17_CLK_SRC_CAPABLE,
        AES_18_CLK_SRC_CAPABLE,
        AES_19_CLK_SRC_CAPABLE,
        AES_20_CLK_SRC_CAPABLE,
        AES_21_CLK_SRC_CAPABLE,
        AES_22_CLK_SRC_CAPABLE,
        AES_23_CLK_SRC_CAPABLE,
        AES_24_CLK_SRC_CAPABLE,
        AES_25_CLK_SRC_CAPABLE,
        AES_26_CLK_SRC_CAPABLE,
        AES_27_CLK_SRC_CAPABLE,
        AES_28_CLK_SRC_CAPABLE,
        AES_29_CLK_SRC_CAPABLE,
        AES_30_CLK_SRC_CAPABLE,
        AES_31_CLK_SRC_CAPABLE,

        MAX_CLK_SRC_CAPABLE_FLAG
    }
}
