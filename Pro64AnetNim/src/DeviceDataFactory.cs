/*
 * Builds the device data object for a given device type id, choosing the concrete subclass with a
 * switch over DeviceTypeId. Every branch assigns a new object, and any id without its own case
 * falls back to a plain DeviceData, so the result is never null.
 */
using Pro64ANetUtil;

namespace Pro64AnetNim
{
    /// <summary>
    /// Implements the Factory design pattern. Creates concrete
    /// devices which are subclasses of DeviceData.
    /// </summary>
    public static class DeviceDataFactory // class open
    {
        #region public functions

        public static DeviceData CreateDeviceDataObject(DeviceTypeId         id)
        {
            DeviceData      retObj = null;

            // The object is only constructed here; neither Init nor InitComplete is called on it
            // by this method.
            switch (id)
            {
                case DeviceTypeId.DEVICE_TYPE_ANALOG_IN_0:
                    retObj = new DT6416iData();
                    break;
                case DeviceTypeId.DEVICE_TYPE_ANALOG_OUT_0:
                    retObj = new DT6416oData();
                    break;
                case DeviceTypeId.DEVICE_TYPE_MERGER_0:
                    retObj = new DTMh10Data();
                    break;
                case DeviceTypeId.DEVICE_TYPE_MIC_IN_0:
                    retObj = new DT6416mData();
                    break;
                case DeviceTypeId.DEVICE_TYPE_DIGITAL_IN_OUT_0:
                    retObj = new DT6416dioData();
                    break;
                case DeviceTypeId.DEVICE_TYPE_ANALOG_IN_OUT_0:
                    retObj = new DT64288ApiData();
                    break;
                case DeviceTypeId.DEVICE_TYPE_ASI_0:
                    retObj = new DTAsiData();
                    break;
                case DeviceTypeId.DEVICE_TYPE_CONSOLE_CARD_0:
                    retObj = new DT6416y2Data();
                    break;
                case DeviceTypeId.DEVICE_TYPE_MERGER_1:
                    retObj = new DTMh10fData();
                    break;
                case DeviceTypeId.DEVICE_TYPE_REMOTE_CONTROL_INTERFACE_0:
                    retObj = new DTRciData();
                    break;
                case DeviceTypeId.DEVICE_TYPE_CONSOLE_CARD_1:
                    retObj = new DT6416y2rData();
                    break;
                // AllFrame maps to DTAllFrameData, whose constructor marks the change item kinds
                // it supports.
                case DeviceTypeId.DEVICE_TYPE_ALLFRAME_0:
                    retObj = new DTAllFrameData();
                    break;
                // Unlisted ids get the base DeviceData type, so no input value makes this method
                // return null.
                default:
                    retObj = new DeviceData();
                    break;
            }
            return retObj;
        }
        #endregion
    } // class DeviceDataFactory
    // namespace
}
