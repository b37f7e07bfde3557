/*
 * Numbers the states of the device code update process, from STATE_IDLE at 0 to
 * STATE_PARSING_UPD_FILES at 5. Values follow declaration order, so a state inserted among them
 * renumbers the rest. Adding one just before MAX_STATE keeps the existing values.
 */
namespace Pro64ANetUtil
{
    public enum CodeUpdateStateIdEnum : byte
    {
        /// <summary>
        /// Generally non-functional at driver state machine level;
        ///     application/OS/FW presumably provides Connection-specific
        ///     behavior.
        /// </summary>
        STATE_IDLE = 0,

        /// <summary>
        /// Begins when api calls connectToDeviceNetwork.
        /// </summary>
        STATE_FIND_UPDATE_CANDIDATE,

        /// <summary>
        /// Begins when the device is handed to the optional_session driver
        ///     code for upgrade operations; ends when the update is
        ///     initialized.
        /// </summary>
        STATE_INIT_DEVICE,

        /// <summary>
        /// Begins when the code update process is initiated; ends when
        ///     the code update process has been completed.
        /// </summary>
        STATE_UPDATE_DEVICE,

        /// <summary>
        /// Begins when the code update process has been completed; ends when
        ///     the device connection either is not reestablished or is
        ///     re-established.
        /// </summary>
        STATE_AWAIT_DEVICE_RETURN,

        /// <summary>
        /// Begins when .upd code image files are read from a network share; ends
        ///     when .upd code image files have been read and parsed.
        /// </summary>
        STATE_PARSING_UPD_FILES,

        /// <summary>
        /// MAX_STATE is 6, one past the last state, and serves as the upper bound of the valid
        /// range.
        /// </summary>
        MAX_STATE
    }
}
