/*
 * Fills a bindable list with one wrapper per ASI port, each pointing back to this list. Wrappers
 * are unlinked as they are removed, and later collection changes are not followed.
 */
namespace Pro64AnetNim.DataInterface.NetworkManager
{
    public class NMIAsiPortList : NMISortableBindingList<NMIAsiPort>
    {
        public NMIAsiPortList(Pro64AnetNimApi apiObj, NetworkManagerInterface top, ObservableDataStoreCollection list)
            : base(apiObj, top)
        {
            foreach (AsiPortData port in list)
            {
                Add(new NMIAsiPort(this._api, top, port, this));
            }
        }

        protected override void OnRemovingItem(NMIAsiPort item, int index)
        {
            base.OnRemovingItem(item, index);

            item.Unlink();
        }

    }
}
