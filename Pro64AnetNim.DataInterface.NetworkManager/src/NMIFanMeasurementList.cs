/*
 * Builds a fan speed wrapper for every entry in the given collection at construction. The wrappers
 * get no container, so their errors are not raised again at list level. Each wrapper is unlinked
 * when removed.
 */
using Pro64ANetUtil;

namespace Pro64AnetNim.DataInterface.NetworkManager
{
    public class NMIFanMeasurementList : NMISortableBindingList<NMIFanMeasurement>
    {
        public NMIFanMeasurementList(Pro64AnetNimApi apiObj, NetworkManagerInterface top, ObservableDataStoreCollection list)
            : base(apiObj, top)
        {
            foreach (FanMeasurementData fm in list)
            {
                Add(new NMIFanMeasurement(this._api, top, fm));
            }
        }

        protected override void OnRemovingItem(NMIFanMeasurement item, int index)
        {
            base.OnRemovingItem(item, index);

            item.Unlink();
        }
    }
}
