/*
 * Extends the base change processor so that, once initialized, it receives every change raised
 * anywhere in the device list subtree.
 */
namespace Pro64AnetNim
{
    /// <summary>
    /// This is the base class for a Device Data Store Change Processor. These are classes that are meant to process state changes within a device's Data Store.
    /// State machines can derive from this base class to handle state changes that are relevant.
    /// </summary>
    public abstract class DeviceDataStoreChangeProcessor : DataStoreChangeProcessor
    {
        /// <summary>
        /// This method initialized the state machine. Your state machine should be added to the list of processors in ProcessorMgr.
        /// DeviceDataStoreChangeProcessor will hook the OnDataItemChanged event of DataStore.
        /// </summary>
        /// <param name="apiObj">The API Interface object</param>
        public override void Initialize(Pro64AnetNimApi apiObj)
        {
            base.Initialize(apiObj);
            // Runs after base.Initialize, so the root handle is already stored when this processor
            // is subscribed.
            apiObj.DS.DeviceList.DataItemChangedEvent.AddEventHandler(this);
        }
    }
}
