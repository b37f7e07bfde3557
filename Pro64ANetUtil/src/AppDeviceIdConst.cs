using System;

namespace Pro64ANetUtil
{

    /// <summary>
    /// The ID is 16 bits; no need to mess about with defines. This module is the appropriate
    /// location to describe the range at which enumeration IDs are legal and what they
    /// should mean.
    /// </summary>
    public static class AppDeviceIdConst
    {
        /// <summary>
        /// Before a device is part of the network, it has an application device idientifier
        /// of UNINITIALIZED_ID.
        /// </summary>
        public const UInt16 UNINITIALIZED_ID = 0xFFFF;
    }
}
