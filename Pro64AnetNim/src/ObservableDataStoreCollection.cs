/*
 * Data store collection that passes false to its base, observes its children's item changes and
 * gives its change event a fixed name.
 */
using Pro64ANetUtil;


namespace Pro64AnetNim
{
    public class ObservableDataStoreCollection : ObservableDataStoreCollectionBase
    {
        /// <summary>
        /// Initializes a new instance of the <see cref="ObservableDataStoreCollection"/> class.
        /// </summary>
        /// <param name="dsName">Name of the ds.</param>
        public ObservableDataStoreCollection(string dsName) : base(dsName, false)
        {
            _observeChildEvents = true; //observe for dataitemchanged event and fire event para  as this list

            // The change event carries this fixed name for every instance, whatever dsName is.
            _dataItemChangeEvent.Name = "ObservableDataStoreCollection";
        }
    }
}
