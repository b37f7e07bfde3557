/*
 * UART parity, baud rate and signal inversion settings as int enums, each with byte.MaxValue (255)
 * as its undefined marker.
 */
namespace Pro64ANetUtil
{
    public enum UartParityId : int
    {
        PARITY_NONE = 0,
        PARITY_ODD,
        PARITY_EVEN,

        UNDEFINED_PARITY = byte.MaxValue
    }

    public enum UartBaudRateId : int
    {
        BAUD_1200 = 0,
        BAUD_2400,
        BAUD_4800,
        BAUD_7200,
        BAUD_9600,
        BAUD_14400,
        BAUD_19200,
        BAUD_28800,
        BAUD_38400,
        BAUD_57600,
        /// <summary>
        /// BAUD_31250 is 10 and comes after BAUD_57600, so the codes are not in ascending rate
        /// order; codes 11 to 15 are unused.
        /// </summary>
        BAUD_31250,

        UNUSED_BAUD_0B,
        UNUSED_BAUD_0C,
        UNUSED_BAUD_0D,
        UNUSED_BAUD_0E,
        UNUSED_BAUD_0F,

        UNDEFINED_BAUD_RATE = byte.MaxValue
    }

    public enum UartSignalInvertId : int
    {
        INVERT_NONE = 0,
        INVERT_TX,
        INVERT_RX,
        INVERT_TX_RX,

        UNDEFINED_PARITY = byte.MaxValue
    }

}
