/*
 * Byte-sized identifiers for the data model: network discovery progress, sample rates, module
 * types, remote control groups and merger port configurations. Most of these enums count up from
 * zero and end in a MAX_ entry equal to the number of values before it, which makes it usable as a
 * bound.
 */
namespace Pro64ANetUtil
{
    /// <summary>
    /// Steps run in order, from no device present (0) to network info ready (3).
    /// </summary>
    public enum NetworkPresentId : byte
    {
        NO_DEVICE_PRESENT = 0,
        GATHERING_CONNECTION_INFO,
        GATHERING_NETWORK_INFO,
        NETWORK_INFO_READY,
        MAX_NETWORK_PRESENT_ID
    }

    public enum SampleRateId : byte
    {
        SAMPLE_RATE_NONE = 0,
        SAMPLE_RATE_044_1,
        SAMPLE_RATE_048_0,
        SAMPLE_RATE_088_2,
        SAMPLE_RATE_096_0,
        SAMPLE_RATE_176_4,
        SAMPLE_RATE_192_0,
        MAX_SAMPLE_RATE
    }

    /// <summary>
    /// SampleRateId reserves 0 for SAMPLE_RATE_NONE, so each rate there is one higher than its flag
    /// here: SAMPLE_RATE_048_0 is 2, while SAMPLE_RATE_048_0K_CAPABLE is 1.
    /// </summary>
    public enum SampleRateCapableFlagID : byte
    {
        SAMPLE_RATE_044_1K_CAPABLE = 0,
        SAMPLE_RATE_048_0K_CAPABLE,
        SAMPLE_RATE_088_2K_CAPABLE,
        SAMPLE_RATE_096_0K_CAPABLE,
        SAMPLE_RATE_176_4K_CAPABLE,
        SAMPLE_RATE_192_0K_CAPABLE,
        MAX_SAMPLE_RATE_CAPABLE_FLAG
    }

    public enum ModuleTypeId : byte
    {
        MODULE_MIC_INPUT = 0,
        MODULE_ANALOG_OUTPUT,
        MODULE_DIGITAL_INPUT_OUTPUT,
        MODULE_ANALOG_INPUT,
        MODULE_VIRTUAL_DATA_CABLE,
        MODULE_MAX_MODULE_TYPE,

        /// <summary>
        /// These status codes take 253, 254 and 255 at the top of the byte range, well above the
        /// real module types 0 to 4.
        /// </summary>
        MODULE_UNRESPONSIVE = 253,
        MODULE_UNRECOGNIZED,
        MODULE_EMPTY_SLOT
    }


    // wireless
    public enum RemoteCtrlGroupId : byte
    {
        REMOTE_GROUP_OFF = 0,
        REMOTE_GROUP_1,
        REMOTE_GROUP_2,
        REMOTE_GROUP_3,
        REMOTE_GROUP_4,
        /// <summary>
        /// REMOTE_GROUP_UNDEFINED is 5, which is still below MAX_REMOTE_GROUP at 6.
        /// </summary>
        REMOTE_GROUP_UNDEFINED,
        MAX_REMOTE_GROUP
    }

    // merger
    public enum MergerPortCfgId : byte
    {
        MERGER_PORT_CFG_A_MERGE_ALL = 0,
        MERGER_PORT_CFG_B_MERGE_1_9,
        MERGER_PORT_CFG_C_MERGE_1_8,
        MAX_MERGER_PORT_CFG,

        /// <summary>
        /// 255 lies outside the valid configurations 0 to 2.
        /// </summary>
        INVALID_MERGER_PORT_CFG = 255
    }
}
