/*
 * Builds a fixed list of NMISignalLevel wrappers from a store collection whose entries must all be
 * SignalLevelData, and it does not follow later store changes.
 */
using Pro64ANetUtil;

namespace Pro64AnetNim.DataInterface.NetworkManager
{
    public class NMISignalLevelList : NMISortableBindingList<NMISignalLevel>
    {
        public NMISignalLevelList(Pro64AnetNimApi apiObj, NetworkManagerInterface top, ObservableDataStoreCollection list) : base (apiObj, top)
        {
            SignalLevelData data;
            foreach (IDataStore o in list)
            {
                data = (SignalLevelData)o;
                Add(new NMISignalLevel(_api, top, data, this));
            }
        }

        protected override void OnRemovingItem(NMISignalLevel item, int index)
        {
            // Each removed wrapper is unlinked after base removal handling.
            base.OnRemovingItem(item, index);
            item.Unlink();
        }
    }
}
