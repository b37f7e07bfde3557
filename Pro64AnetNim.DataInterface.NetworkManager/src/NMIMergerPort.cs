/*
 * Bindable wrapper for one merger port. Label reads and writes the port's label data item, and
 * data-store changes come back as property notifications named after the changed item. Errors are
 * raised on the port and passed to the owning list when there is one. The constructor subscribes
 * and Unlink unsubscribes, which is why the owning list unlinks the ports it removes.
 */
using Pro64ANetUtil;

namespace Pro64AnetNim.DataInterface.NetworkManager
{
    public class NMIMergerPort : NMIBase
    {
        private MergerPortData mergerPort;
        private NMIMergerPortList _container;

        #region NMI Interface
        public int Id
        {
            get { return mergerPort.Id; }
        }

        public string Label
        {
            get { return mergerPort.Label.Value; }
            // No notification is raised by this setter. Bound controls hear of the change when the
            // data store reports CURRENT_CHANGED for Label.
            set { mergerPort.Label.Value = value; }
        }
        #endregion

        public NMIMergerPort(Pro64AnetNimApi apiObj, NetworkManagerInterface top, MergerPortData port, NMIMergerPortList container)
            : base(apiObj, top)
        {
            mergerPort = port;
            _container = container;

            mergerPort.DataItemChangedEvent.AddEventHandler(this);
        }

        public override void OnDataItemChanged(IDataItem di, IDataItemChangeEventArgs e)
        {
            if (e.ChangeType == DataItemChangeTypeId.CURRENT_CHANGED)
            {
                OnPropertyValueChanged(di.Name);
            }
            else if (e.ChangeType == DataItemChangeTypeId.PENDING_CHANGE_ERROR)
            {
                OnPropertyErrored(di.Name, e);
                if (_container != null)
                {
                    _container.RaiseItemErrored(new ListItemEventArgs<NMIMergerPort>(this, e, di.Name));
                }
            }
        }

        internal override void Unlink()
        {
            if (!_unlinked)
            {
                mergerPort.DataItemChangedEvent.RemoveEventHandler(this);
            }
            base.Unlink();
        }

    }
}
