/*
 * Numbers five read-only flags 0 to 4. Its terminator shares the name MAX_AUDIO_SETTING_FLAG with
 * MicPreAudioSettingFlagID but is 5 here.
 */
namespace Pro64ANetCom.CtrlBusMsg
{
    public enum ReadOnlyFlagID : byte
    {
        THERMAL_WARNING             = 0,
        THERMAL_ERROR               = 1,
        HARD_STANDBY                = 2,
        LED_DARK_MODE               = 3,
        STANDBY_STATUS              = 4,

        MAX_AUDIO_SETTING_FLAG      = 5
    }
}
