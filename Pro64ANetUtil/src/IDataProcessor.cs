/*
 * Start and stop hooks for a component that processes data.
 */
namespace Pro64ANetUtil
{
    public interface IDataProcessor
    {
        // called after all references/links established
        void StartProcessing();
        void StopProcessing();
    }
}
