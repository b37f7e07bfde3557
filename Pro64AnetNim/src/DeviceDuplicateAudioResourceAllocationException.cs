/*
 * Validation exception for an audio channel allocated more than once, with the channel appended to
 * the description; "Slot in use" with channel 3 gives "<device>: Slot in use (Channel 3)".
 */
using System;

namespace Pro64AnetNim
{
    public class DeviceDuplicateAudioResourceAllocationException : DeviceDataValidationException
    {
        /// <summary>
        /// Holds Byte.MaxValue only until the constructor overwrites it.
        /// </summary>
        private byte chanId = Byte.MaxValue;
        private byte ChanId
        {
            get{return chanId;}
        }

        /// <summary>
        /// Device Duplicate Audio Resource Allocation Exception constructor
        /// </summary>
        /// <param name="di">The data item which caused the error</param>
        /// <param name="channelId">The audio channel that's multiply allocated</param>
        /// <param name="description">Error description</param>
        public DeviceDuplicateAudioResourceAllocationException(DataItemBase di, byte channelId, String description)
            :base(di, description + " (Channel " + channelId + ")")
        {
            chanId = channelId;
        }
    }
}
