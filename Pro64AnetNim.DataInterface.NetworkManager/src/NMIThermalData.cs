/*
 * Read-only bindable wrapper for one temperature reading. Id and ThermalMeasurement come straight
 * from the ThermalData. Data-store changes become property notifications, and errors are raised on
 * this item and then on its container list when one is set. The handler added in the constructor
 * stays until Unlink removes it.
 */
using Pro64ANetUtil;

namespace Pro64AnetNim.DataInterface.NetworkManager
{
    public class NMIThermalData : NMIBase
    {
        private ThermalData thermalData;
        private NMIThermalDataList _container;

        #region NMI Interface
        public int Id
        {
            get { return thermalData.Id; }
        }

        /// <summary>
        /// There is no setter, so only the data store changes this value; updates arrive through
        /// OnDataItemChanged.
        /// </summary>
        public byte ThermalMeasurement
        {
            get { return thermalData.ThermalMeasurement.Value; }
        }
        #endregion

        public NMIThermalData(Pro64AnetNimApi apiObj, NetworkManagerInterface top, ThermalData tData, NMIThermalDataList container)
            : base(apiObj, top)
        {
            thermalData = tData;
            _container = container;

            thermalData.DataItemChangedEvent.AddEventHandler(this);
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
                    _container.RaiseItemErrored(new ListItemEventArgs<NMIThermalData>(this, e, di.Name));
                }
            }
        }

        /// <summary>
        /// Removes the data-store handler once, guarded by _unlinked, and then runs the base
        /// unlink.
        /// </summary>
        internal override void Unlink()
        {
            if (!_unlinked)
            {
                thermalData.DataItemChangedEvent.RemoveEventHandler(this);
            }
            base.Unlink();
        }
    }
}
