/*
 * Numbers twelve flags 0 to 11. Each WRITE flag for mute, phase, low cut, pad and phantom at n
 * pairs with its ENABLE at n + 6, for example MUTE_WRITE 1 with MUTE_ENABLE 7; GAIN_WRITE, 6, has
 * no ENABLE partner.
 */
namespace Pro64ANetCom.CtrlBusMsg
{
    public enum MicPreAudioSettingFlagID : byte
    {
        CHANNEL_ACTIVE             = 0,
        MUTE_WRITE                 = 1,
        PHASE_WRITE                = 2,
        LOW_CUT_WRITE              = 3,
        PAD_WRITE                  = 4,
        PHANTOM_WRITE              = 5,
        GAIN_WRITE                 = 6,
        MUTE_ENABLE                = 7,
        PHASE_ENABLE               = 8,
        LOW_CUT_ENABLE             = 9,
        PAD_ENABLE                 = 10,
        PHANTOM_ENABLE             = 11,

        MAX_AUDIO_SETTING_FLAG = 12
    }
}
