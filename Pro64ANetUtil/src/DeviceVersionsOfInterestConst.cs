/*
 * Holds firmware version thresholds as floats with two decimal places, in the order 3.00, 4.32,
 * 5.00, 5.06, 5.10. The second place matters: a "major.minor" string such as "5.10" from
 * Get2ByteVersionString becomes 5.1f through ByteArrayUtil.UnicodeToFloat, while "5.01" becomes
 * 5.01f. Such strings and these constants can therefore be compared as floats.
 */
using System;

namespace Pro64ANetUtil
{

    public static class DeviceVersionsOfInterestConst
    {
        /// <summary>
        /// The _minimum_ version of functioning code devices must have in order to be
        /// used as a Network Device.
        /// 
        /// This constant is in effect at device discovery, when the API performs an
        /// automatic table download, and whenever software attempts to establish A-Net
        /// address information by sending device query commands.
        /// </summary>
        public const Single MIN_COMPATIBLE_NETWORK_DEVICE_SW_VER = 3.00f; 

        /// <summary>
        /// This is the smallest version that should be on the network by default.
        /// 
        /// Some of the important features here are a more capable/complete ctrl master
        /// implementation, a proper hub query response, and
        /// a better performing method of clock recovery through the network. The older code
        /// often has an unacceptably narrow window in which it expects commands and responses,
        /// and it will not reliably remain active on the network given non-ideal conditions.
        /// 
        /// This constant is used to control the prompt for firmware updates during
        /// discovery and connect processes.
        /// </summary>
        public const Single MIN_REQUIRED_NETWORK_DEVICE_SW_VER = 5.10f;

        /// <summary>
        /// Used as notification that a device supports port defeat at level
        /// scale's offset (-96dB) + pad(20dB) + value.
        /// Devices with code at or above this value appear to be busted.
        /// </summary>
        public const Single Y2_PAD_DEFEAT_FEATURE = 4.32f;

        /// <summary>
        /// Has the same value, 5.00, as MIN_REQUIRED_VER_ENFORCEMENT_FEATURE, but the two are
        /// separate constants, so changing one does not change the other.
        /// </summary>
        public const Single ALLFRAME_C4DIO_SUPPORT_FEATURES = 5.00f;

        /// <summary>
        /// Enables com port crc mechanism for VCM-6,7 which have
        /// broken serial crc 
        /// </summary>
        public const Single COM_PORT_CRC_FEATURE = 5.06f;

        /// <summary>
        /// Enables processing crc of downloaded config upd by SPUD TCPIP server App function for VCM-6,7
        /// </summary>
        public const Single MIN_REQUIRED_VER_ENFORCEMENT_FEATURE = 5.00f;
    }
}
