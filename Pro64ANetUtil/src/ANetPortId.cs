/*
 * Holds port counts, the invalid-port sentinel and the port configuration choices.
 * MAX_ANET_PORT_CFG is 4, one past the last choice, while 0xFF marks an invalid configuration
 * outside that range.
 */
using System;

namespace Pro64ANetUtil
{
    public static class ANetPortConst
    {
        public const Byte ASI_PORT_CT = 4;

        public const Byte MAX_DEVICE_PORTS = 15;

        public const Byte INVALID_PORT = 0xFF;
    }

    public enum AnetPortConfigId : byte
    {
        ANET_PORT_CFG_AUTO = 0, // Whatever is legal

        ANET_PORT_CFG_A = 1,

        ANET_PORT_CFG_B = 2,

        ANET_PORT_CFG_AB = 3, // For ports that support one or the other.

        MAX_ANET_PORT_CFG,

        ANET_PORT_CFG_INVALID = 0xFF
    }
}
