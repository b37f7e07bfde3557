/*
 * Levels for log entries; numeric order does not follow importance, since SEVERITY_DEBUG, the
 * lowest level, has the highest real value.
 */
namespace Pro64ANetCom
{
    #region Public Enumerators - Log Info Severity Enumerator

    public enum LogInfoSeverity
    {
        SEVERITY_INFO = 0,	// Information.
        SEVERITY_WARNING = 1,	// Some problems seen but no errors.
        SEVERITY_ERROR = 2,	// Errors detected.
        SEVERITY_DEBUG = 3,	// Lowest level information.

        SEVERITY_INVALID = 4 // Invalid severity specifier
    }

    #endregion
}
