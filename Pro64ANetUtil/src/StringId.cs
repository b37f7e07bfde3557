/*
 * Indexes the messages the tool reports: event kinds, connection state, code image updates,
 * validation of device capability data, slot resource conflicts, and versions of an image that is
 * not running. Values run from 0 to 25, so MAX_STRING_ID (26) equals the message count.
 */
namespace Pro64ANetUtil
{
    public enum StringId : int
    {
        STRING_WARNING_EVENT = 0,
        STRING_ERROR_EVENT,
        STRING_DEBUG_EVENT,
        STRING_LOCAL_DEVICE_AWAITING_CODE_IMAGE,
        STRING_CONNECTED_TO_DEVICE,
        STRING_CONNECTED_TO_NETWORK,
        STRING_NO_CONNECTION_PRESENT,
        STRING_SERIAL_PORT_OPEN_ERROR,
        STRING_CODE_UPDATE_BEGIN,
        STRING_CODE_UPDATE_END,
        STRING_CODE_UPDATE_CANCELLED,
        STRING_CODE_UPDATE_FILE_INVALID,
        STRING_ANET_PORT_CT_INVALID,
        STRING_CTRL_CLK_MASTER_CAP_INVALID,
        STRING_DEVICE_TYPE_INVALID,
        STRING_AUDIO_IN_CHAN_CT_INVALID,
        STRING_AUDIO_OUT_CHAN_CT_INVALID,
        STRING_CLK_SRC_CAP_INVALID,
        STRING_SAMPLE_RATE_CAP_INVALID,
        STRING_VDC_PORT_CAP_INVALID,
        STRING_DATA_VALIDATION_SUCCESSFUL,
        STRING_AUDIO_SLOT_RESOURCE_CONFLICT,
        STRING_VDC_SLOT_RESOURCE_CONFLICT,
        STRING_FIRMWARE_REV_INVALID,
        /// <summary>
        /// STRING_INFO_EVENT is 24, apart from the other event kinds at 0 to 2.
        /// </summary>
        STRING_INFO_EVENT,
        STRING_VERSION_NOT_RUNNING,
        MAX_STRING_ID
    }
}
