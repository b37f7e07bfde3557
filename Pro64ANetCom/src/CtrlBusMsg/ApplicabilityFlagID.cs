/*
 * Numbers four applicability flags 0 to 3 in a byte-backed enum, and MAX_APPLICABILITY_FLAG_ID, 4,
 * gives their count.
 */
namespace Pro64ANetCom.CtrlBusMsg
{
    public enum ApplicabilityFlagID : byte
    {
        
        MISC_MSG_DATA_APPLICABLE          = 0,
        AUDIO_INPUT_MSG_DATA_APPLICABLE   = 1,
        AUDIO_OUTPUT_MSG_DATA_APPLICABLE  = 2,
        VDC_MSG_DATA_APPLICABLE           = 3,

        MAX_APPLICABILITY_FLAG_ID      = 4
    }
}
