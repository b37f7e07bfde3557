/*
 * Adapts the generic custom event callback into a typed data item change callback, which
 * subclasses implement as OnDataItemChanged.
 */
using Pro64ANetUtil;

namespace Pro64AnetNim
{
    public abstract class DataItemBaseChangeEventHandler : CustomEventHandler, IDataItemChangedEventHandler
    {
        public delegate void OnDataItemBaseChangedDelegate(IDataItem di, IDataItemChangeEventArgs e);

        public abstract void OnDataItemChanged(IDataItem di, IDataItemChangeEventArgs e);

        public override void HandleEvent(object sender, ICustomEventArgs e)
        {
            OnDataItemChanged((IDataItem)sender, (IDataItemChangeEventArgs)e);
        }
    }
}
