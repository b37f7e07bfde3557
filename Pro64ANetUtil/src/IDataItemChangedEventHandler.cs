/*
 * Adds a data-item callback to ICustomEventHandler. An implementation must also supply HandleEvent
 * and a non-empty EHId, or CustomEvent.AddEventHandler rejects it.
 */
namespace Pro64ANetUtil
{
    public interface IDataItemChangedEventHandler : ICustomEventHandler
    {
        /// <summary>
        /// Fires for _both_ pending VALUE changed and current VALUE changed, even
        /// though the values are identical. The event handler needs to be configured only
        /// to respond to the VALUE event in which it is interested in order for the
        /// proper results to be had. For example, a PENDING_CHANGED event handler will
        /// not be triggered after an exchange with hardware that sets the current VALUE.
        /// A CURRENT_CHANGED event handler will not be triggered when a user makes an
        /// alteration to a pending VALUE.
        /// </summary>
        void OnDataItemChanged(IDataItem di, IDataItemChangeEventArgs e);
    }

}
