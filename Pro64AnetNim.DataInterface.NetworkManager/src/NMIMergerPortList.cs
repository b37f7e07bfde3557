/*
 * Builds one merger port wrapper for each port in the given collection, each pointing back to this
 * list for error reporting. Later changes to the collection are not followed.
 */
namespace Pro64AnetNim.DataInterface.NetworkManager
{
    public class NMIMergerPortList : NMISortableBindingList<NMIMergerPort>
    {
        public NMIMergerPortList(Pro64AnetNimApi apiObj, NetworkManagerInterface top, ObservableDataStoreCollection list)
            : base(apiObj, top)
        {
            foreach (MergerPortData port in list)
            {
                Add(new NMIMergerPort(this._api, top, port, this));
            }
        }

        protected override void OnRemovingItem(NMIMergerPort item, int index)
        {
            base.OnRemovingItem(item, index);

            // Unlinks the removed wrapper so it stops receiving data-store events.
            item.Unlink();
        }

    }
}
