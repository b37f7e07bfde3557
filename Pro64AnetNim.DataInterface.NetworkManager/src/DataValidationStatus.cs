/*
 * Defines the result codes of the manual data consistency check as byte values. Zero means the
 * check passed. Each following value names one kind of failure: conflicting parameters between
 * devices, an audio or VDC slot block that does not fit within the system's slot bounds, or a
 * parameter outside its allowed range.
 */
namespace Pro64AnetNim.DataInterface.NetworkManager
{
    /// <summary>
    /// NIM data manual validation code indicates an error of some kind from the ValidateData() call.
    /// </summary>
    public enum DataValidationStatus : byte
    {
        /// <summary>
        /// This option indicates that the manual data validation ValidateData() call passed
        /// successfully i.e. there are no conflicts with the data.
        /// </summary>
        DATA_VALIDATION_SUCCESS = 0,
        /// <summary>
        /// This option indicates that the manual data validation ValidateData() call detected
        /// a parameter conflict.  For example, there are two devices with the same self slot offset.
        /// </summary>
        DATA_VALIDATION_PARAMETER_CONFLICT_ERROR,
        /// <summary>
        /// This option indicates that the manual data validation ValidateData() call detected an
        /// audio slot block in the data that will not safely fit within the slot boundaries of the system.
        /// </summary>
        DATA_VALIDATION_AUDIO_SLOT_RESOURCE_ERROR,
        /// <summary>
        /// This option indicates that the manual data validation ValidateData() call detected an
        /// audio slot or VDC slot block in the data that will not safely fit within the slot boundaries
        /// of the system.
        /// </summary>
        DATA_VALIDATION_VDC_SLOT_RESOURCE_ERROR,
        /// <summary>
        /// This option indicates that the manual data validation ValidateData() call detected a parameter
        /// that is invalid because it does not have a value within the valid range.  For example,
        /// an attempt was made to assign an number of audio input channels outside the range 0 to 31.
        /// </summary>
        DATA_VALIDATION_PARAMETER_LIMIT_ERROR,
        /// <summary>
        /// Not a status itself: it equals the number of codes before it (five, counting success at
        /// zero), so it can serve as a count or an upper bound for range checks.
        /// </summary>
        MAX_DATA_VALIDATION_STATUS
    };
}
