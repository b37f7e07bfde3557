/*
 * Phase of a state operation: entry 0, processing 1, exit 2, then UNDEFINED 3.
 */
namespace Pro64ANetUtil
{
    public enum StateOpId : int
    {
        ENTER_STATE = 0,
        PROCESS_STATE,
        EXIT_STATE,

        UNDEFINED
    }
}
