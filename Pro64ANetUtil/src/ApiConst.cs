/*
 * Groups fixed counts and limits as enum members, so code reads them with a cast, for example
 * (ushort)ApiConst.MAX_LABEL_CHARS. It also defines a three-state slot allocation status.
 */
namespace Pro64ANetUtil
{
    public enum ApiConst : ushort
    {
        MAX_LABEL_CHARS = 16,

        Y2_SWITCH_COUNT = 64,

        CODE_IMAGE_MAX_FRAME_SEGMENT = 138
    }

    public enum AllFrameConst : byte
    {
        MAX_MODULE_SLOTS = 16,

        F6_MODULE_SLOT_COUNT = 6,

        MAX_FANS = 8,

        F6_FAN_COUNT = 3,

        MAX_TEMP_SENSORS = 20,

        F6_TEMP_SENSOR_COUNT = 7,
    }

    public enum AudioSlotAllocationStatus : byte
    {
        AUDIO_SLOT_DEALLOCATED = 0,

        AUDIO_SLOT_ALLOCATED = 1,

        AUDIO_SLOT_OWNERSHIP_INDETERMINATE = 2,
    }
}
