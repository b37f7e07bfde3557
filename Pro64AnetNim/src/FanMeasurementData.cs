/*
 * Holds the measurements for one fan as a small data store. The constructor keys it by fan number
 * under the name "FanMeasurementData", and Init creates a single Speed item starting at 0 before
 * handing over to the base Init. DTAllFrameData creates three of these, with ids 0 to 2.
 */
using Pro64ANetUtil;

namespace Pro64AnetNim
{
    /// <summary>
    /// A fan measurement data structure to hold the fan measurement data for a single fan.
    /// </summary>
    public class FanMeasurementData : DataStore
    {
        /// <summary>
        /// Constructor
        /// </summary>
        public FanMeasurementData(int fanId) :
            base("FanMeasurementData", fanId)
        {
            id = fanId;
        }

        /// <summary>
        /// Overriden Init() function. Called after device has been added to device list.
        /// </summary>
        public override void Init(IDataStore parent)
        {
            // Speed stays null until this runs, since the constructor sets only the id.
            speed = new DataItem<byte>("Speed", this, 0);

            base.Init(parent);
        }

        /// <summary>
        /// Overriden InitComplete() function. Called after all data types have been initialized.
        /// </summary>
        public override void InitComplete()
        {
            base.InitComplete();
        }
        #region private data members
        private int id;
        private DataItem<byte> speed;
        #endregion
        #region public properties
        public int Id
        {
            get { return id; }
        }
        public DataItem<byte> Speed
        {
            get { return speed; }
        }
        #endregion
    } // class FanMeasurementData
}
