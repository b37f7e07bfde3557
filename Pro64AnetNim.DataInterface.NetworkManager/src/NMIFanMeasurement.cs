/*
 * Bindable wrapper for one fan's speed. Speed reads and writes the data store's item, and
 * data-store changes come back as property notifications. Errors are raised on this object only,
 * because it keeps no reference to a list. The handler added in the constructor is removed once,
 * by Unlink.
 */
using Pro64ANetUtil;

namespace Pro64AnetNim.DataInterface.NetworkManager
{
    public class NMIFanMeasurement : NMIBase
    {
        private FanMeasurementData fanMeasurement;

        #region NMI Interface
        public int Id
        {
            get { return fanMeasurement.Id; }
        }

        public byte Speed
        {
            get { return fanMeasurement.Speed.Value; }
            // The value is written to the data store; the UI hears of it when the store reports
            // CURRENT_CHANGED.
            set { fanMeasurement.Speed.Value = value; }
        }
        #endregion

        public NMIFanMeasurement(Pro64AnetNimApi apiObj, NetworkManagerInterface top, FanMeasurementData fm)
            : base(apiObj, top)
        {
            fanMeasurement = fm;

            fanMeasurement.DataItemChangedEvent.AddEventHandler(this);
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
            }
        }

        internal override void Unlink()
        {
            if (!_unlinked)
            {
                fanMeasurement.DataItemChangedEvent.RemoveEventHandler(this);
            }
            base.Unlink();
        }
    }
}
