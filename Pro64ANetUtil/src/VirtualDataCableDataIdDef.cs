/*
 * Identifiers for virtual data cable ports: the type of data a port carries, the port numbers
 * themselves, and the bit positions of port capability flags. VDCDataType splits its byte into two
 * ranges, 0x00 to 0x1F for unidirectional types and 0x20 to 0x3F for bidirectional ones. Each
 * range opens with named types (GPIO and MIDI, or RSXXX), then reserved codes, then sixteen
 * generic UART codes. VDCPortId numbers the UARTs first and puts GPIO right after them.
 */
namespace Pro64ANetUtil
{
    public enum VDCDataType : byte
    {
        /// <summary>
        /// Bit 0x20 divides the space: codes below 0x20 are unidirectional, and codes from 0x20 up
        /// are bidirectional. GPIO takes 0x00 and MIDI 0x01, so the reserved codes that follow
        /// carry their own value in the suffix, running from _02 at 0x02 to _0F at 0x0F.
        /// </summary>
        SERIAL_PORT_TYPE_GPIO = 0,
        SERIAL_PORT_TYPE_MIDI,

        // unidirectional serial types defined below
        SERIAL_PORT_TYPE_GARVAVIK_RESERVED_UNIDIRECTIONAL_02,
        SERIAL_PORT_TYPE_GARVAVIK_RESERVED_UNIDIRECTIONAL_03,
        SERIAL_PORT_TYPE_GARVAVIK_RESERVED_UNIDIRECTIONAL_04,
        SERIAL_PORT_TYPE_GARVAVIK_RESERVED_UNIDIRECTIONAL_05,
        SERIAL_PORT_TYPE_GARVAVIK_RESERVED_UNIDIRECTIONAL_06,
        SERIAL_PORT_TYPE_GARVAVIK_RESERVED_UNIDIRECTIONAL_07,
        SERIAL_PORT_TYPE_GARVAVIK_RESERVED_UNIDIRECTIONAL_08,
        SERIAL_PORT_TYPE_GARVAVIK_RESERVED_UNIDIRECTIONAL_09,
        SERIAL_PORT_TYPE_GARVAVIK_RESERVED_UNIDIRECTIONAL_0A,
        SERIAL_PORT_TYPE_GARVAVIK_RESERVED_UNIDIRECTIONAL_0B,
        SERIAL_PORT_TYPE_GARVAVIK_RESERVED_UNIDIRECTIONAL_0C,
        SERIAL_PORT_TYPE_GARVAVIK_RESERVED_UNIDIRECTIONAL_0D,
        SERIAL_PORT_TYPE_GARVAVIK_RESERVED_UNIDIRECTIONAL_0E,
        SERIAL_PORT_TYPE_GARVAVIK_RESERVED_UNIDIRECTIONAL_0F,

        /// <summary>
        /// Generic unidirectional UART codes start at 0x10, so _00 is 0x10 and _0F is 0x1F.
        /// </summary>
        SERIAL_PORT_TYPE_UART_GENERIC_UNIDIRECTIONAL_00,
        SERIAL_PORT_TYPE_UART_GENERIC_UNIDIRECTIONAL_01,
        SERIAL_PORT_TYPE_UART_GENERIC_UNIDIRECTIONAL_02,
        SERIAL_PORT_TYPE_UART_GENERIC_UNIDIRECTIONAL_03,
        SERIAL_PORT_TYPE_UART_GENERIC_UNIDIRECTIONAL_04,
        SERIAL_PORT_TYPE_UART_GENERIC_UNIDIRECTIONAL_05,
        SERIAL_PORT_TYPE_UART_GENERIC_UNIDIRECTIONAL_06,
        SERIAL_PORT_TYPE_UART_GENERIC_UNIDIRECTIONAL_07,
        SERIAL_PORT_TYPE_UART_GENERIC_UNIDIRECTIONAL_08,
        SERIAL_PORT_TYPE_UART_GENERIC_UNIDIRECTIONAL_09,
        SERIAL_PORT_TYPE_UART_GENERIC_UNIDIRECTIONAL_0A,
        SERIAL_PORT_TYPE_UART_GENERIC_UNIDIRECTIONAL_0B,
        SERIAL_PORT_TYPE_UART_GENERIC_UNIDIRECTIONAL_0C,
        SERIAL_PORT_TYPE_UART_GENERIC_UNIDIRECTIONAL_0D,
        SERIAL_PORT_TYPE_UART_GENERIC_UNIDIRECTIONAL_0E,
        SERIAL_PORT_TYPE_UART_GENERIC_UNIDIRECTIONAL_0F,

        /// <summary>
        /// Set explicitly to 0x1F, the same value as
        /// SERIAL_PORT_TYPE_UART_GENERIC_UNIDIRECTIONAL_0F, so it marks the last unidirectional
        /// code inclusively and is not a count.
        /// </summary>
        MAX_SERIAL_PORT_TYPE_UNIDIRECTIONAL = 0x1F,
        //~unidirectional

        SERIAL_PORT_TYPE_RSXXX = 0x20,

        // bidirectional serial types defined below (not supported to preserve simple implementation)
        SERIAL_PORT_TYPE_GARVAVIK_RESERVED_BIDIRECTIONAL_01,
        /// <summary>
        /// Reserved bidirectional codes follow RSXXX at 0x20, so their suffix is the low nibble:
        /// _01 is 0x21 and _0F is 0x2F.
        /// </summary>
        SERIAL_PORT_TYPE_GARVAVIK_RESERVED_BIDIRECTIONAL_02,
        SERIAL_PORT_TYPE_GARVAVIK_RESERVED_BIDIRECTIONAL_03,
        SERIAL_PORT_TYPE_GARVAVIK_RESERVED_BIDIRECTIONAL_04,
        SERIAL_PORT_TYPE_GARVAVIK_RESERVED_BIDIRECTIONAL_05,
        SERIAL_PORT_TYPE_GARVAVIK_RESERVED_BIDIRECTIONAL_06,
        SERIAL_PORT_TYPE_GARVAVIK_RESERVED_BIDIRECTIONAL_07,
        SERIAL_PORT_TYPE_GARVAVIK_RESERVED_BIDIRECTIONAL_08,
        SERIAL_PORT_TYPE_GARVAVIK_RESERVED_BIDIRECTIONAL_09,
        SERIAL_PORT_TYPE_GARVAVIK_RESERVED_BIDIRECTIONAL_0A,
        SERIAL_PORT_TYPE_GARVAVIK_RESERVED_BIDIRECTIONAL_0B,
        SERIAL_PORT_TYPE_GARVAVIK_RESERVED_BIDIRECTIONAL_0C,
        SERIAL_PORT_TYPE_GARVAVIK_RESERVED_BIDIRECTIONAL_0D,
        SERIAL_PORT_TYPE_GARVAVIK_RESERVED_BIDIRECTIONAL_0E,
        SERIAL_PORT_TYPE_GARVAVIK_RESERVED_BIDIRECTIONAL_0F,

        /// <summary>
        /// Generic bidirectional UART codes run from 0x30 for _00 to 0x3F for _0F.
        /// </summary>
        SERIAL_PORT_TYPE_UART_GENERIC_BIDIRECTIONAL_00,
        SERIAL_PORT_TYPE_UART_GENERIC_BIDIRECTIONAL_01,
        SERIAL_PORT_TYPE_UART_GENERIC_BIDIRECTIONAL_02,
        SERIAL_PORT_TYPE_UART_GENERIC_BIDIRECTIONAL_03,
        SERIAL_PORT_TYPE_UART_GENERIC_BIDIRECTIONAL_04,
        SERIAL_PORT_TYPE_UART_GENERIC_BIDIRECTIONAL_05,
        SERIAL_PORT_TYPE_UART_GENERIC_BIDIRECTIONAL_06,
        SERIAL_PORT_TYPE_UART_GENERIC_BIDIRECTIONAL_07,
        SERIAL_PORT_TYPE_UART_GENERIC_BIDIRECTIONAL_08,
        SERIAL_PORT_TYPE_UART_GENERIC_BIDIRECTIONAL_09,
        SERIAL_PORT_TYPE_UART_GENERIC_BIDIRECTIONAL_0A,
        SERIAL_PORT_TYPE_UART_GENERIC_BIDIRECTIONAL_0B,
        SERIAL_PORT_TYPE_UART_GENERIC_BIDIRECTIONAL_0C,
        SERIAL_PORT_TYPE_UART_GENERIC_BIDIRECTIONAL_0D,
        SERIAL_PORT_TYPE_UART_GENERIC_BIDIRECTIONAL_0E,
        SERIAL_PORT_TYPE_UART_GENERIC_BIDIRECTIONAL_0F,

        /// <summary>
        /// Again equals the last generic code, 0x3F; MAX_SERIAL_PORT_TYPE adds one to get 0x40, the
        /// number of codes from 0x00 to 0x3F.
        /// </summary>
        MAX_SERIAL_PORT_TYPE_BIDIRECTIONAL = 0x3F,
        //~bidirectional

        MAX_SERIAL_PORT_TYPE = MAX_SERIAL_PORT_TYPE_BIDIRECTIONAL + 1,
        /// <summary>
        /// 255 lies outside the defined codes 0x00 to 0x3F.
        /// </summary>
        UNDEFINED_SERIAL_PORT_TYPE = byte.MaxValue
    }

    public enum VDCPortId : byte
    {
        VDC_UART_0 = 0,
        VDC_UART_1,
        /// <summary>
        /// MAX_VDC_UARTS is 2, the UART count. VDC_GPIO is set equal to it so GPIO takes the next
        /// port number, which makes MAX_VDC_SERIAL_PORTS 3.
        /// </summary>
        MAX_VDC_UARTS,

        VDC_GPIO = MAX_VDC_UARTS,
        MAX_VDC_SERIAL_PORTS,

        UNDEFINED_VDC_SERIAL_PORT = byte.MaxValue,
        /// <summary>
        /// Shares 255 with UNDEFINED_VDC_SERIAL_PORT, so the two compare equal; the meaning depends
        /// on where the value is used.
        /// </summary>
        REQUEST_ALL_SERIAL_PORTS = byte.MaxValue
    }

    public enum VDCPortCapableFlagID : byte
    {
        /// <summary>
        /// Order differs from VDCPortId: GPIO is flag 0 here but port 2 there, and UART0 is flag 1
        /// here but port 0 there.
        /// </summary>
        GPIO_PORT_CAPABLE = 0,
        UART0_PORT_CAPABLE,
        UART1_PORT_CAPABLE,
        MAX_VDC_PORT_CAPABLE_FLAG
    }
}
