/*
 * Marks whether a level has changes pending; API_PENDING_MAX bounds the values.
 */
namespace Pro64AnetNim {
    public enum ApiPendingStatusId : byte {
        API_PENDING_NONE = 0,  // nothing is pending at this level
        API_PENDING_CHANGE_REQUESTED = 1, // one or more lower levels is pending change
        API_PENDING_MAX = 2
    }
}
