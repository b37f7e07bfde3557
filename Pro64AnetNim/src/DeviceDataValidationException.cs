/*
 * Validation exception tied to the data item that failed, with its message prefixed by the string
 * form of that item's device. The item must belong to a device: with no device, building the
 * message calls ToString on null and throws.
 */
using System;

namespace Pro64AnetNim
{
    public class DeviceDataValidationException : Exception
    {
        private DataItemBase dataItem;
        private DataItemBase DataItem
        {
            get{return dataItem;}
        }

        /// <summary>
        /// Device Data Validation Exception constructor
        /// </summary>
        /// <param name="di">The data item which caused the error</param>
        /// <param name="description">Error description</param>
        public DeviceDataValidationException(DataItemBase di, String description)
            :base(((DeviceData)di.Parent.Device).ToString() + ": " + description)
        {
            dataItem = di;
        }
    }
}
