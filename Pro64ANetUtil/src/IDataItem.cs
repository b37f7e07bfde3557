/*
 * Describes one data value with two sides: a pending value, generally from the user, and a current
 * value, generally from the device. All values are typed as object, so callers cast them to the
 * type the implementation stores.
 */
namespace Pro64ANetUtil
{
    public interface IDataItem : IDataNode
    {
        /// <summary>
        /// The error condition may be cleared if there is a set of appropriate
        /// conditions. When an implementation is driving a real device,
        /// the error could be cleared after an exchange with the device
        /// that generated the error condition.
        /// </summary>
        void OnError(ApiErrorId errorId);

        /// <summary>
        /// Generally speaking value expected from user.
        /// </summary>
        object GetPendingValue();

        /// <summary>
        /// Counterpart of GetPendingValue. The value is passed as object, and this interface
        /// applies no type check.
        /// </summary>
        void SetPendingValue(object newValue);

        /// <summary>
        /// This is usually going to be status from the device.
        /// </summary>
        object GetCurrentValue();

        /// <summary>
        /// Counterpart of GetCurrentValue, again passed as an untyped object.
        /// </summary>
        void SetCurrentValue(object newValue);

        /// <summary>
        /// Used to support API features that return objects; these objects
        /// are then used by calling application/service components when
        /// driving screen updates, etc.
        /// </summary>
        object GetBulkValue();

        /// <summary>
        /// Some apps need to force updates; usually these need to be corrected
        /// at some harder level.
        /// </summary>
        void ForceCurrentChanged();

    }
}
