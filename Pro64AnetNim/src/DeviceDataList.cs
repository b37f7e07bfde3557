/*
 * Keeps the collection of known devices and offers lookups used elsewhere, such as by the code
 * update states. A device can be looked up by network id, by parent reference, by unique id, or by
 * the attributes that survive a re-enumeration. The list is built either as the main device list,
 * which observes its children and can raise DeviceExited, or as a link list, which does neither.
 * AddDevice creates a device through DeviceDataFactory, adds it, and marks it functional.
 * FindEquivalentDevice narrows several attribute matches by unique id and then by parent network
 * id.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Pro64ANetUtil;
using Pro64ANetCom;

namespace Pro64AnetNim
{
    /// <summary>
    /// DeviceDataList is an unique implementation of an observable
    /// data collection that provides specialized methods for device functions.
    /// </summary>

    public class DeviceDataList : ObservableDataStoreCollectionBase
    {
        /// <summary>
        /// Created only for the main list, not for a link list, so it stays null for link lists.
        /// </summary>
        private CustomEvent _deviceExitedEvent;

        /// <summary>
        /// DeviceExited event invoked when a device exits the device list collection.
        /// </summary>
        public CustomEvent DeviceExited
        {
            // Returns null on a link list.
            get { return _deviceExitedEvent; }
        }

        /// <summary>
        /// The link flag decides the list's role. The main list observes child events and owns the
        /// DeviceExited event, while a link list does neither.
        /// </summary>
        public DeviceDataList(string name, bool link)
            : base(name, link)
        {
            // ** Override the base class's _observeChildEvents ctor parameter from constraint **
            _observeChildEvents = !link;

            // Only the main list gets the DeviceExited event.
            if (!link)
            {
                // Names the change event for the main list.
                _dataItemChangeEvent.Name = "DeviceList";
                // Only the main list can raise DeviceExited.
                _deviceExitedEvent = new CustomEvent();
            }
            else
            {
                // Link lists are only renamed.
                _dataItemChangeEvent.Name = "DeviceLinkList";
            }
        }

        /// <summary>
        /// The exit event's name uses FQName, so it is set here after base initialization.
        /// </summary>
        public override void InitComplete()
        {
            // Base initialization runs first, before FQName is used.
            base.InitComplete();
            // Link lists have no exit event to name.
            if (_deviceExitedEvent != null)
            {
                // Builds the event name from the list's full name.
                _deviceExitedEvent.Name = this.FQName + "-DeviceExitedEvent";
            }
        }

        /// <summary>
        /// Adds device specfic data objects to the device list collection.
        /// Returns added device's Data Store object.
        /// Adapter callback.
        /// </summary>
        public delegate DeviceData AddDeviceDelegate(DeviceTypeId type,
                                                     string devTypeDescription,
                                                     Guid uniqueId,
                                                     DateTime ts);
        /// <summary>
        /// Forwards to onAddDevice and returns the new device.
        /// </summary>
        public DeviceData AddDevice(DeviceTypeId type,
                                    string devTypeDescription,
                                    Guid uniqueId,
                                    DateTime ts)
        {
            // The device is already in the list when it is returned.
            DeviceData device = onAddDevice(type, devTypeDescription, uniqueId, ts);
            // Returns the device created by onAddDevice.
            return device;
        }
        
        /// <summary>
        /// The factory picks the device class from the type. The device is added to the list before
        /// its description, unique id and timestamp are written, and every new device starts marked
        /// functional.
        /// </summary>
        private DeviceData onAddDevice(DeviceTypeId type,
                                       string devTypeDescription,
                                       Guid uniqueId,
                                       DateTime ts)
        {
            //create and init new device connection object and add it to the list
            DeviceData newDevice = DeviceDataFactory.CreateDeviceDataObject(type);
            // Added first, then filled in.
            this.Add(newDevice);
            // The identity fields are written after the Add.
            newDevice.Standard.TypeDescription.CurrentValue = devTypeDescription;
            // Stores the given unique id.
            newDevice.Standard.UniqueId.CurrentValue = uniqueId;
            // Stores the given timestamp.
            newDevice.Standard.TimeStamp.CurrentValue = ts;
            // New devices always start functional.
            newDevice.Standard.DeviceFunctionalFlag.CurrentValue = true;

            // Returns the device that was just added.
            return newDevice;
        }
       
        /// <summary>
        /// Find device in collection given a Network Id.
        /// </summary>
        /// <param name="enumId">Device Network ID</param>
        /// <returns></returns>
        public DeviceData FindDeviceByEnumId(UInt16 enumId)
        {
            // Stays null if the lookup by index fails.
            DeviceData foundDevice = null;
            // Fast path: the network id is used as an index into the connection list, and only
            // when it is in range.
            if (enumId < ((RootDataStore)Root).Network.DeviceConnectionList.Count)
            {
                // The entry's DeviceObj may be null.
                foundDevice = ((RootDataStore)Root).Network.DeviceConnectionList[enumId].DeviceObj;
            }
            // Falls back to a linear scan by NetworkId when the index is out of range or holds no
            // device; if that also fails, null is returned.
            if (foundDevice == null)
            {
                // fail out to slow check that can take care of possibly out of sync events
                foreach (DeviceData listDevice in this.Items)
                {
                    // Compares each device's network id with the one requested.
                    if (listDevice.Standard.NetworkId.CurrentValue == enumId)
                    {
                        // The first device with that network id is returned.
                        return listDevice;
                    }
                }
            }
            // Null when neither the index nor the scan found a device.
            return foundDevice;

        }

        /// <summary>
        /// UInt16.MaxValue is treated as having no parent and always returns null. Otherwise it
        /// returns the first device whose parent id and port both match.
        /// </summary>
        public DeviceData FindDeviceByParentRef(UInt16 parentEnumId, byte parentPort) 
        {
            
            // A parent id of UInt16.MaxValue always yields null.
            if (parentEnumId == UInt16.MaxValue)
                return null;
            // Scans the list in order.
            foreach (DeviceData device in this.Items)
            {
                // Both the parent network id and the parent port must match.
                if ((device.Standard.ParentNetworkId.CurrentValue == parentEnumId)
                  && (device.Standard.ParentPort.CurrentValue == parentPort))
                    return device;
            }
            // Null when no device has this parent reference.
            return null;
        }

        /// <summary>
        /// Find device in collection given a GUID.
        /// </summary>
        /// <param name="guid"></param>
        /// <returns></returns>
        public DeviceData FindDeviceByUniqueId(Guid guid)
        {
            // Scans the list in order.
            foreach (DeviceData device in this.Items)
            {
                // A matching GUID is ignored while the device's timestamp is still zero ticks, so
                // only resolved devices are returned.
                if (device.Standard.UniqueId.CurrentValue == guid &&
                    device.Standard.TimeStamp.CurrentValue.Ticks != 0) // ** Ensure device has resolved **
                {   
                    // Returns the first resolved device with the GUID.
                    return device;
                }
            }
            // Null when no resolved device has this GUID.
            return null;
        }

        /// <summary>
        /// Given device type, ParentPort, and HopsToCtrlM, returns a set or
        /// devices with matching attributes.
        /// </summary>
        /// <returns></returns>
        public List<DeviceData> FindDevicesByImmutableAttribs(DeviceTypeId type, byte parentPort, ushort hopsToCtrlM)
        {
            // Always returns a list, which is empty when nothing matches.
            List<DeviceData> deviceList = new List<DeviceData>();

            // Every device is checked.
            foreach (DeviceData device in this.Items)
            {
                // All three attributes must be equal.
                if ( device.Standard.TypeId.CurrentValue == type
                    && device.Standard.ParentPort.CurrentValue == parentPort
                    && device.Standard.HopsToCtrlMaster.CurrentValue == hopsToCtrlM)
                {   
                    // Matches keep list order.
                    deviceList.Add(device);
                }
            }
            // May hold several devices with the same attributes.
            return deviceList;
        }

        /// <summary>
        /// Given a device use it's type, parent port, and hops to ctrl to check for an equivalent
        /// device and if found return it.
        /// ** Hard to find a device based on these attributes alone if there were more than one Director. **
        /// </summary>
        /// <param name="givenDev"></param>
        /// <returns></returns>
        public DeviceData FindEquivalentDevice(DeviceData givenDev)
        {
            // Stays null on an empty list or a null argument.
            DeviceData equivDevice = null;

            // An empty list or a null device returns null at once.
            if (Count > 0 && givenDev != null)
            {
                // ** Search for an equivalent device in the list **
                List<DeviceData> foundDevices = this.FindDevicesByImmutableAttribs(givenDev.Standard.TypeId.CurrentValue,
                                          givenDev.Standard.ParentPort.CurrentValue,
                                          givenDev.Standard.HopsToCtrlMaster.CurrentValue);
                // ** fix for dart controller merger bug **
                // ** if devType is DEVICE_TYPE_MERGER_0 and no device is found, search for a contrl merger with same parport and hops **
                if (foundDevices.Count == 0 && givenDev.Standard.TypeId.CurrentValue == DeviceTypeId.DEVICE_TYPE_MERGER_0)
                {
                    // When a DEVICE_TYPE_MERGER_0 has no match, a two-port controller merger with
                    // the same parent port and hops is accepted in its place.
                    foundDevices = this.FindDevicesByImmutableAttribs(DeviceTypeId.DEVICE_TYPE_MERGER_1,
                                            givenDev.Standard.ParentPort.CurrentValue,
                                            givenDev.Standard.HopsToCtrlMaster.CurrentValue);
                }
                // With exactly one match, it is returned without any identity check.
                if (foundDevices.Count == 1)
                    equivDevice = foundDevices[0]; //the found match
                else if (foundDevices.Count > 1) //more than one match - confusing
                {
                    // ** If timestamp exists, check for UniqueId match **
                    if (givenDev.Standard.TimeStamp.CurrentValue.Ticks != 0)
                    {
                        // With several matches, a resolved device (non-zero timestamp) is matched
                        // by UniqueId first. For example, with candidates A and B and a given
                        // device whose UniqueId equals B's, B is returned.
                        for (int i = 0; i < foundDevices.Count; i++)
                        {
                            // Compares unique ids.
                            if (foundDevices[i].Standard.UniqueId.CurrentValue == givenDev.Standard.UniqueId.CurrentValue)
                            {
                                // The first unique-id match wins.
                                equivDevice = foundDevices[i];
                                // Stops at the first unique-id match.
                                break;
                            }
                        }
                    }
                    // ** If unique id not found, check for ParentNetworkId match **
                    if (equivDevice == null)
                    {
                        // Used when the given device is unresolved or no UniqueId matched. The
                        // first candidate with the same ParentNetworkId is taken; if none matches,
                        // null is returned.
                        for (int i = 0; i < foundDevices.Count; i++)
                        {
                            // Compares parent network ids.
                            if (foundDevices[i].Standard.ParentNetworkId.CurrentValue == givenDev.Standard.ParentNetworkId.CurrentValue)
                            {
                                // The first parent-id match wins.
                                equivDevice = foundDevices[i];
                                // Stops at the first parent-id match.
                                break;
                            }
                        }
                    }
                }
            }
            // Null when several candidates remain and none matches by unique id or parent id.
            return equivDevice;
        }

        #region Events

        /// <summary>
        /// Event triggered when the given device exits the device list.
        /// </summary>
        /// <param name="dev"></param>
        /// <param name="index"></param>
        internal void OnDeviceExited(DeviceData dev, int index)
        {
            // Raised only by the main list; on a link list the call does nothing.
            if (_deviceExitedEvent != null)
                _deviceExitedEvent.RaiseEventHandlers(this, new DeviceExitedEventArgs(dev, index));
        }



        #endregion
    }

        #region Event Args

    /// <summary>
    /// Event information for when the DeviceExited event is invoked.
    /// </summary>
    public class DeviceExitedEventArgs : ICustomEventArgs
    {
        /// <summary>
        /// The device that left the list.
        /// </summary>
        private DeviceData _device;
        /// <summary>
        /// The index the device had in the list when it left, as given by the caller.
        /// </summary>
        private int _index;

        /// <summary>
        /// Returns the device passed to the constructor.
        /// </summary>
        public DeviceData Device
        { get { return _device; } }

        /// <summary>
        /// Returns the index passed to the constructor.
        /// </summary>
        public int Index
        { get { return _index; } }

        /// <summary>
        /// Both values are fixed at construction.
        /// </summary>
        public DeviceExitedEventArgs(DeviceData dev, int index)
        {
            // Stores the device.
            _device = dev;
            // Stores the index.
            _index = index;
        }
    }
    #endregion
}
