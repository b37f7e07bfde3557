/*
 * Wraps every serial slot in the API's network data store, read once at construction, in a
 * bindable list; each wrapper gets this list as its container and is unlinked on removal.
 */
namespace Pro64AnetNim.DataInterface.NetworkManager
{
    public class NMISerialSlotInfoList : NMISortableBindingList<NMISerialSlotInfo>
    {
        public NMISerialSlotInfoList(Pro64AnetNimApi apiObj, NetworkManagerInterface top)
            : base(apiObj, top)
        {
            foreach (SerialSlotInfo item in apiObj.DS.Network.SerialSlotList)
            {
                Add(new NMISerialSlotInfo(apiObj, top, item, this));
            }
        }

        protected override void OnRemovingItem(NMISerialSlotInfo item, int index)
        {
            base.OnRemovingItem(item, index);

            item.Unlink();
        }

    }
}
