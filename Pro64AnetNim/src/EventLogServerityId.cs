/*
 * Lists the event log severity levels, stored in one byte.
 */
namespace Pro64AnetNim
{
    public enum EventLogServerityId : byte
    {
        INFO = 0,
        WARNING = 1,
        ERROR = 2,
        DEBUG = 3
    }
}
