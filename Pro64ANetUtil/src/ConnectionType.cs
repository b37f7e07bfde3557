/*
 * Defines the connection states as bytes: none is 0, local update device 1, and network device 2.
 * MAX_CONNECTION_TYPE is 3, one past the end, and 0xFF means invalid.
 */
namespace Pro64ANetUtil
{
    /// <summary>
    /// This type describes the connection with the Pro64 network; it is not intended to be a way
    /// to describe the underlying type of connection per se. A "composer" interface is available
    /// using the Pro64 network connection.
    /// </summary>
    public enum ConnectionType : byte
    {
        NO_CONNECTION = 0,

        LOCAL_UPDATE_DEVICE_CONNECTED,

        NETWORK_DEVICE_CONNECTED,

        MAX_CONNECTION_TYPE,

        INVALID_CONNECTION = 0xff
    }
}
