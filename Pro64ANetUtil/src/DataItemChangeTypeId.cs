/*
 * Defines the kinds of data item change, 0 to 3, with 0xff marking invalid.
 */
namespace Pro64ANetUtil
{
    public enum DataItemChangeTypeId
    {
        PENDING_CHANGED,

        VALIDATE_PENDING_CHANGE,

        PENDING_CHANGE_ERROR,

        CURRENT_CHANGED,

        INVALID_CHANGE = 0xff
    }
}
