/*
 * Wraps the device passed to its constructor for the DeviceResolved event, which
 * RootDataStore.OnDeviceResolved raises with the newly resolved device.
 */
using System;

namespace Pro64AnetNim
{
    /// <summary>
    /// Object passed on specific device event notification.
    /// </summary>
    public class DeviceEventArgs : EventArgs
    {
        #region public properties
        public DeviceData Device
        {
            get { return device; }
        }
        #endregion

        #region constructors
        public DeviceEventArgs(DeviceData dev)
        {
            device = dev;
        }
        #endregion
        #region private data members
        private DeviceData device = null;
        #endregion
    } // class DeviceEventArgs
}
