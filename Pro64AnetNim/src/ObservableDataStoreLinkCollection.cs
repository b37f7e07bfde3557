/*
 * A link-mode store collection: its children are stores owned elsewhere, keyed by EHId and never
 * initialised or recursed into. The one-argument constructor observes child change events, and the
 * two-argument constructor lets the caller choose.
 */
using System.Security.Permissions;
using Pro64ANetUtil;

namespace Pro64AnetNim
{
    /// <summary>
    /// A data store collection whose children are symbolic links to
    /// data stores owned elsewhere in the data tree.
    /// </summary>
    public class ObservableDataStoreLinkCollection : ObservableDataStoreCollectionBase
    {
        public ObservableDataStoreLinkCollection(string dsName) : 
            base (dsName, true)
        {
            _observeChildEvents = true;
            // A fixed event name that InitComplete later replaces with the collection's FQName.
            _dataItemChangeEvent.Name = "ObservableDataStoreLinkCollection";
        }

        public ObservableDataStoreLinkCollection(string dsName, bool observeChildEvents) :
            base(dsName, true)
        {
            _observeChildEvents = observeChildEvents;
            _dataItemChangeEvent.Name = "ObservableDataStoreLinkCollection";
        }
    }
}
