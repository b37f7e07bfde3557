/*
 * Names the execution modes as byte values 0 to 3, with MAX_API_EXEC_MODE at 4, one past the end.
 */
namespace Pro64ANetUtil
{
    public enum ApiExecMode : byte
    {
        API_EXEC_MODE_NONE = 0,

        API_EXEC_LOCAL_MODE,

        API_EXEC_LIVE_MODE,

        API_EXEC_SUPERVISOR_MODE,

        MAX_API_EXEC_MODE
    }
}
