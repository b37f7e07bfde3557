/*
 * Marker for the data that CustomEvent passes to its handlers. It declares no members; handlers
 * cast it to the argument type they expect.
 */
namespace Pro64ANetUtil
{
    public interface ICustomEventArgs
    {
    }
}
