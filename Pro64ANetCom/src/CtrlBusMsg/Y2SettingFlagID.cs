/*
 * Numbers eight flags 0 to 7. CTRL_01_16 through CTRL_49_64 take 1 to 4 and split the range 01 to
 * 64 into four blocks of sixteen.
 */
namespace Pro64ANetCom.CtrlBusMsg
{
    public enum Y2SettingFlagID : byte
    {
        CTRL_SOURCE   = 0,
        CTRL_01_16    = 1,
        CTRL_17_32    = 2,
        CTRL_33_48    = 3,
        CTRL_49_64    = 4,
        MY_MODE       = 5,
        SWITCH_BYPASS = 6,
        PAD_DEFEAT    = 7,

        MAX_Y2_SETTING_FLAG = 8
    }
}
