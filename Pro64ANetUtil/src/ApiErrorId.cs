/*
 * Lists error codes as consecutive byte values, from API_ERROR_NONE at 0 to 12. API_ERROR_MAX is
 * 13, one past the last code, and inserting a member anywhere renumbers every member after it.
 */
namespace Pro64ANetUtil
{
    public enum ApiErrorId : byte
    {
        API_ERROR_NONE = 0,

        API_ERROR_NOT_IMPLEMENTED,

        API_ERROR_CHANGE_REQUEST_TIMEOUT,

        API_ERROR_COM_PORT_ERROR,

        API_ERROR_DEVICE_NOT_PRESENT,

        API_ERROR_DEVICE_NOT_CAPABLE,

        API_ERROR_CHANGE_DENIED,

        API_ERROR_INVALID_SLOT,

        API_ERROR_VALUE_IS_READ_ONLY,

        API_ERROR_INVALID_PATH,

        API_ERROR_SLOT_NOT_INITIALIZED,

        API_ERROR_COM_PORT_CONNECTION_INTERRUPTED,

        API_ERROR_AES_SRC_SELECTION_INVALID,

        API_ERROR_MAX
    }
}
