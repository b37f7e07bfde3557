/*
 * Models one port of a merger device by its index and an editable text label that starts empty.
 * Init must run before Label is used, because it creates the item.
 */
using Pro64ANetUtil;

namespace Pro64AnetNim
{
    public class MergerPortData : DataStore
    {
        private int id;
        private DataItem<string> label;

        public int Id { get { return this.id; } }
        public DataItem<string> Label { get { return this.label; } }

        public MergerPortData(int portId)
            : base("MH10Ports", portId)
        {
            // The index is kept for Id and is also passed to the base under the "MH10Ports" name.
            this.id = portId;
        }

        public override void Init(IDataStore parent)
        {
            this.label = new DataItem<string>("Label", this, "");
            base.Init(parent);
        }

        public override void InitComplete()
        {
            base.InitComplete();
        }
    }
}
