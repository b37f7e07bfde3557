/*
 * Adapts a plain delegate to the DataItemBaseChangeEventHandler type, so an ordinary method such
 * as DeviceListMgr.onDataItemBaseChanged can be registered with a CustomEvent. Every change
 * notification is forwarded unchanged to that delegate.
 */
using Pro64ANetUtil;

namespace Pro64AnetNim
{
    /// <summary>
    /// This class defines an instance of the DataItemBaseChangeEventHandler interface, and provides a 
    /// proxy for the instance delegate.  That is: an instance of this object is used as an argument for
    /// a DataItem.DataItemChanged event registration.  The constructor for this object takes a
    /// delegate to the desired event handler method that will run when the event is triggered.
    /// </summary>
    public class DataItemBaseChangedEventHandlerProxy : DataItemBaseChangeEventHandler
    {
        OnDataItemBaseChangedDelegate _eventHandler;

        public DataItemBaseChangedEventHandlerProxy(OnDataItemBaseChangedDelegate yourHandler) : base()
        {
            _eventHandler = yourHandler;
        }

        ~DataItemBaseChangedEventHandlerProxy()
        {
            // Only clears the delegate reference. It does not unregister from any event.
            _eventHandler = null;
        }

        /// <summary>
        /// The Event handler for any changes in a DataItemBase
        /// </summary>
        public override void OnDataItemChanged(IDataItem di, IDataItemChangeEventArgs e)
        {
            // Invokes the delegate on the thread that raised the event. A null delegate passed to
            // the constructor throws NullReferenceException here.
            _eventHandler(di, e);
        }

    }
}
