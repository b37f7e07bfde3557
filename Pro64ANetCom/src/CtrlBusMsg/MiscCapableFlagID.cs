/*
 * Numbers five capability flags 0 to 4 as bytes, and MAX_MISC_CAPABLE_FLAG, 5, is their count and
 * exclusive bound.
 */
namespace Pro64ANetCom.CtrlBusMsg
{
    public enum MiscCapableFlagID : byte
    {
        CTRL_CLKM_CAPABLE_ID_START         = 0,
        CTRL_CLKM_CAPABLE_ID_END           = 1,
        CTRLS_CLKM_STEAL_CAPABLE           = 2,
        MIC_PRE_CONTROL_CAPABLE            = 3,
        REMOTE_SLOT_METERING_CAPABLE       = 4,

        MAX_MISC_CAPABLE_FLAG = 5
    }
}
