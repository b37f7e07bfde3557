/*
 * Numbers the baud-rate choices and the code-update message types.
 */
namespace Pro64ANetCom.CodeUpdateMsg
{
    // CodeUpdateBaudRateId is a list of supported serial baud rates.
    public enum CodeUpdateBaudRateId : int
    {
        BAUD_1200 = 0,
        BAUD_2400 = 1,
        BAUD_4800 = 2,
        BAUD_7200 = 3,	// Not supported on some hardware.
        BAUD_9600 = 4,
        BAUD_14400 = 5,
        BAUD_19200 = 6,
        BAUD_28800 = 7,
        BAUD_38400 = 8,
        BAUD_57600 = 9,
        /// <summary>
        /// Values are positions, not rates: 31250 takes 10, after 57600.
        /// </summary>
        BAUD_31250 = 10,
        UNDEFINED = 255,
    }

    /// <summary>
    /// IsRxMsgHeaderValid casts a received byte to this type, so each value must fit in one byte.
    /// </summary>
    public enum CodeUpdateMsgId : int
    {
        INVALID = 0x00,
        DEVICE_INFO_REQ = 0x01,
        DEVICE_INFO_STATUS = 0x02,
        BEGIN_UPDATE = 0x03,
        APP_CONTINUE = 0x04,
        ERROR_OK = 0x11,
        ERROR_CRC = 0x22
    }
}
