/*
 * Signed one-byte error codes where zero means success and each failure is negative.
 */
namespace Pro64ANetCom
{
    public enum ErrorId : sbyte
    {
        NO_ERROR = 0,
        ERROR_PORT_NOT_AVAILABLE = -1,
        ERROR_CABLE_UNPLUGGED = -2,
        ERROR_FAR_END_CONNECTION_RESET = -3,
    }
}
