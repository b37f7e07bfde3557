/*
 * Holds a device's VDC port data in a store named "Vdc": a three-bit flag item marking which ports
 * work, the list of ports and a read-only list of serial slots that can receive data. Init builds
 * the items and the three ports, and then initialises the base store and the port collection.
 * InitComplete must follow Init, because it completes the base and then the ports. Device classes
 * such as DT6416mData then set the flags and port types.
 */
using Pro64ANetUtil;

namespace Pro64AnetNim
{
    /// <summary>
    /// This holds all the data items for the Device VDC.  There is no corresponding
    /// script API data structure, so the information is moved to the appropriate
    /// script objects.
    /// </summary>
    public class DeviceVDCData : DataStore
    {
        #region Data_Item_Properties
        /// <summary>
        /// This data item identifies which of the device's VDC ports are functional.
        /// </summary>
        public BitArrayDataItem VdcFunctionalPortFlags
        {
            get
            {
                return this.vdcFunctionalPortFlags;
            }
        }//property VdcFunctionalPortFlags
        private BitArrayDataItem vdcFunctionalPortFlags;

        /// <summary>
        /// VDC Port list
        /// </summary>
        public ObservableDataStoreCollection PortList
        {
            get
            {
                return portList;
            }
        }//property PortList
        private ObservableDataStoreCollection portList;

        /// <summary>
        /// This data item is an array of serial ports that can be configured for RX
        /// data.
        /// </summary>
        public ReadOnlyArrayDataItem<VDCPortId> RxSerialSlotList
        {
            get
            {
                return rxSerialSlotList;
            }
        }//property RxSerialSlotList
        private ReadOnlyArrayDataItem<VDCPortId> rxSerialSlotList;
        #endregion

        #region Methods

        /// <summary>
        /// Assign the value of the name property, this class' name, and all data 
        /// items.
        /// </summary>
        public DeviceVDCData()
            :base("Vdc")
        {

        }
        /// <summary>
        /// Initialize this class.
        /// </summary>
        /// <param name="parent">The parent root data store pointer.</param>
        override public void Init(IDataStore parent)
        {
            int i;

            portList = new ObservableDataStoreCollection("VdcPorts");

            // The functional-port flags have three bits, one for each port created below.
            vdcFunctionalPortFlags = new BitArrayDataItem(
                "VdcFunctionalPortFlags",  //name
                this,  //parent
                3);  //init value

            // Each RX serial slot entry holds up to 16 elements, and each element starts as
            // UNDEFINED_VDC_SERIAL_PORT.
            rxSerialSlotList = new ReadOnlyArrayDataItem<VDCPortId>(
                "RxSerialSlotList",  //name
                this,  //parent
                -1,  //min len
                16,  //max len
                VDCPortId.UNDEFINED_VDC_SERIAL_PORT);  //init value

            // The ports are created with ids 0, 1 and 2 in order, so a port's index in PortList
            // equals its VDCPortId. DT6416mData relies on this when it indexes PortList[0] to
            // PortList[2].
            for (i = 0; i < 3; i++)
            {
                portList.Add(new VDCPortData((VDCPortId)i));
            }

            // The data items and ports already exist when the base store is initialised with its
            // parent, and the port collection is initialised only afterwards, with this store as
            // its parent.
            base.Init(parent);

            portList.Init(this);

        }//Init()

        /// <summary>
        /// Calls its parent's InitComplete(), then resets the object's state.
        /// </summary>
        override public void InitComplete()
        {
            // The base completes first, then the ports, and then the functional-port flags are
            // forced to report their current value.
            base.InitComplete();
            portList.InitComplete();
            vdcFunctionalPortFlags.ForceCurrentChanged();
        }//InitComplete()
        #endregion


    }
}
