/*
 * Numbers the network data change flags as byte values 0 to 12, with MAX_NETWORK_DATA_FLAG, 13, as
 * their count and exclusive bound.
 */
namespace Pro64ANetCom.CtrlBusMsg
{
    public enum NetworkDataChangedFlagId  : byte
    {
        NETWORK_DATA_FLAG_AUTO_MODE_FLAG                = 0,
        NETWORK_DATA_FLAG_SAMPLE_RATE                   = 1,
        NETWORK_DATA_FLAG_DEVICE_ENTRY                  = 2,
        NETWORK_DATA_FLAG_DEVICE_EXIT                   = 3,
        /// <summary>
        /// The reserved names are not in value order: RESERVED_03 is 4, while RESERVED_01 and
        /// RESERVED_02 are 8 and 9.
        /// </summary>
        NETWORK_DATA_FLAG_RESERVED_03                   = 4,
        NETWORK_DATA_FLAG_USER_MUTE                     = 5,
        NETWORK_DATA_FLAG_SERIAL_SLOT_DATA_TYPE         = 6,
        NETWORK_DATA_FLAG_SERIAL_SLOT_OWNER_LIST        = 7,
        NETWORK_DATA_FLAG_RESERVED_01                   = 8,
        NETWORK_DATA_FLAG_RESERVED_02                   = 9,
        NETWORK_DATA_FLAG_SA_VALUE_SELECT               = 10,
        NETWORK_DATA_FLAG_AUDIO_SLOT_OWNER_LIST         = 11,
        NETWORK_DATA_FLAG_COMMUNICATION_ERR_DEVICE_LIST = 12,

        MAX_NETWORK_DATA_FLAG                           = 13
    }
}
