/*
 * Defines the local 0 and remote 1 paths, and uses 0xFF, the largest byte, to mark an invalid
 * path.
 */
namespace Pro64ANetCom.CtrlBusMsg
{
    public enum CodeUpdatePath : byte
    {
        CODE_UPDATE_PATH_LOCAL = 0,
        CODE_UPDATE_PATH_REMOTE = 1,

        INVALID_CODE_UPDATE_PATH = 0xFF
    }
}
