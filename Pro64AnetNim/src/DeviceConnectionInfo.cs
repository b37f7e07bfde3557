/*
 * Tracks one device's discovery status, parent link and communication state. Setting DeviceType,
 * Functional, CommError, ParentNetworkId or ParentPort to a different value sets DeviceChanged.
 * Any write to DeviceChanged drops the cached DeviceObj and clears DeviceResolved, so the device
 * has to be resolved again. Presence depends only on having a parent network id.
 */
using Pro64ANetUtil;
using System;
using System.Net.NetworkInformation;




namespace Pro64AnetNim {
    // Class to hold list of devices detected by DDP
    // as well as the list of device entities set up in the API
    public class DeviceConnectionInfo {

        // Items at this level that we want to track for change notification


        private bool commError;
        private bool functional;
        private bool deviceChanged;
        private bool deviceCanRun;
        private bool deviceResolved;
        private DeviceData deviceObj;
        
        // status/info from DDP
        private DeviceTypeId deviceType = DeviceTypeId.DEVICE_TYPE_UNDEFINED; // DEVICE_TYPE_UNDEFINED == 0xFF
        public DeviceTypeId DeviceType { get { return deviceType; } set { if (value != deviceType) { deviceType = value; DeviceChanged = true; } } }

        public bool Functional { get { return functional; } set { if (value != functional) { functional = value; DeviceChanged = true; } } }
        public bool CommError { get { return commError; } set { if (value != commError) { commError = value; DeviceChanged = true; } } }

        // parent present in the DDP list?
        private UInt16 parentNetworkId = 0xFFFF;
        public UInt16 ParentNetworkId { get { return parentNetworkId; } set { if (value != parentNetworkId) { parentNetworkId = value; DeviceChanged = true; } } }
        private Byte parentPort = 0xFF;
        public Byte ParentPort { get { return parentPort; } set { if (value != parentPort) { parentPort = value; DeviceChanged=true;} } }


        // state of communications with device
        // need to create device/entity if doesn't exist
        // update status/attributes from DDP
        public bool DeviceChanged { get { return deviceChanged; } set { deviceObj = null;deviceResolved = false; deviceChanged=value;} }

        // can we communicate with the device at this time...
        public bool DeviceCanRun { get { return deviceCanRun; } set { deviceCanRun = value; } }

        // resolution items that don't really belong at this level.
        // should probably be captured in a structure used by the device creation logic 
        // to hold its state vars
        public bool DeviceResolved { get { return deviceResolved; } set { deviceResolved = value; } }
        public DeviceData DeviceObj { get { return deviceObj; } set { deviceObj = value; } }

        // This device is currently connected at the hardware level and to our parent
        public bool Present {
            get {
                // Currently assumes if you have a parent, you are present.  Could/Should
                // be improved to make sure parent is present.
                return (parentNetworkId != 0xFFFF); // no parent means we're not currently present
            }
        }

        public DeviceConnectionInfo() {
            Init();
        }

        public void Init() {
            // After construction these writes match the defaults and change nothing. On a later
            // reset, a differing value sets DeviceChanged, and the write of false below then
            // clears it; keeping that write after the property setters leaves the flag false.
            DeviceType = DeviceTypeId.DEVICE_TYPE_UNDEFINED;
            Functional = false;
            CommError = false;
            ParentNetworkId = 0xFFFF;
            ParentPort = 0xFF;
            DeviceCanRun = false;
            DeviceChanged = false;
            deviceResolved = false;
            DeviceObj = null;
        }
    }

}
