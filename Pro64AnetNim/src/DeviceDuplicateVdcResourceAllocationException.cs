/*
 * Validation exception for a VDC port allocated more than once; the port's enum name is appended,
 * so the message reads "<device>: <description> (Port <name>)".
 */
using System;

namespace Pro64AnetNim
{
    using Pro64ANetUtil;

    public class DeviceDuplicateVdcResourceAllocationException : DeviceDataValidationException
    {
        /// <summary>
        /// UNDEFINED_VDC_SERIAL_PORT is only the initial value; the constructor always replaces it.
        /// </summary>
        private VDCPortId portId = VDCPortId.UNDEFINED_VDC_SERIAL_PORT;
        private VDCPortId PortId
        {
            get{return portId;}
        }

        /// <summary>
        /// Device Duplicate VDC Resource Allocation Exception constructor
        /// </summary>
        /// <param name="di">The data item which caused the error</param>
        /// <param name="portId">The VDC port that's multiply allocated</param>
        /// <param name="description">Error description</param>
        public DeviceDuplicateVdcResourceAllocationException(DataItemBase di, VDCPortId portId, String description)
            :base(di, description + " (Port " + portId + ")")
        {
            this.portId = portId;
        }
    }
}
