/*
 * Lists device types as byte codes 0 to 13 in declaration order, with MAX_DEVICE_TYPE at 14 and
 * 0xFF for undefined. The _0 and _1 suffixes mark separate types, such as MERGER_0 at 2 and
 * MERGER_1 at 10.
 */
namespace Pro64ANetUtil
{
    public enum DeviceTypeId : byte
    {

        DEVICE_TYPE_ANALOG_IN_0 = 0,

        DEVICE_TYPE_ANALOG_OUT_0,

        DEVICE_TYPE_MERGER_0,

        DEVICE_TYPE_ANALOG_IN_OUT_0,

        DEVICE_TYPE_MIC_IN_0,

        DEVICE_TYPE_DIGITAL_IN_OUT_0,

        DEVICE_TYPE_CHIPSET_0,

        DEVICE_TYPE_MIXER_0,

        DEVICE_TYPE_ASI_0,

        DEVICE_TYPE_CONSOLE_CARD_0,

        DEVICE_TYPE_MERGER_1,

        DEVICE_TYPE_REMOTE_CONTROL_INTERFACE_0,

        DEVICE_TYPE_CONSOLE_CARD_1,

        DEVICE_TYPE_ALLFRAME_0,

        MAX_DEVICE_TYPE,

        DEVICE_TYPE_UNDEFINED = 0xFF
    }
}
