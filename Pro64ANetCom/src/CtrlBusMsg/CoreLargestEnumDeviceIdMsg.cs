/*
 * Core ctrl bus message that reports the largest assigned device ID and the maximum number of
 * devices supported. A status request holds only the command and parameter fields. Other commands
 * add two 2-byte counts. Serialize and DeSerialize handle both counts at fixed offsets 5 and 7 for
 * every command except a core status request, so writes and replies share one layout.
 */
using System;
using Pro64ANetUtil;

namespace Pro64ANetCom.CtrlBusMsg
{
    /// <summary>
    /// Core ctrl bus message carrying the largest assigned device ID and the maximum device count.
    /// </summary>
    public class CoreLargestEnumDeviceIdMsg : CoreCtrlBusMsg
    {
        /// <summary>
        /// Fixed field lengths
        /// </summary>
        public const UInt16 COUNT_LENGTH    = 2;

        /// <summary>
        /// These offsets are fixed numbers rather than being derived from CORE_PARAM_DATA_OFFSET. The two
        /// counts sit back to back, in bytes 5–6 and 7–8 after offset.
        /// </summary>
        public const UInt16 LARGEST_ENUM_ID_OFFSET = 5;
        public const UInt16 MAX_DEVICES_OFFSET     = 7;

        /// <summary>
        /// Largest assigned device ID
        /// </summary>
        UInt16 largestEnumId;
        public UInt16 LargestEnumId
        {
            get { return largestEnumId; }
            set { largestEnumId = value; }
        }

        /// <summary>
        /// Largest number of devices supported by the device
        /// </summary>
        UInt16 maxDevices;
        public UInt16 MaxDevices
        {
            get { return maxDevices; }
            set { maxDevices = value; }
        }
        

        /// <summary>
        /// Constructs a core ctrl bus msg instance of a specified type
        /// </summary>
        /// <param name="cmdId">message command ID type</param>
        public CoreLargestEnumDeviceIdMsg(CtrlBusMsgCmdId cmdId) :
            base(cmdId, CoreCtrlBusMsgParamId.PARAM_ID_CORE_LARGEST_ASSIGNED_DEVICE_ID)
        {
            switch (cmdId)
            {
                case CtrlBusMsgCmdId.CMD_ID_CORE_STATUS_REQ:
                    // A request holds only the command ID and parameter ID fields.
                    Length = CORE_PARAM_ID_LENGTH;
                    break;
                default:
                    // Other commands add 2 + 2 bytes for the largest ID and the max device count.
                    Length = CORE_PARAM_ID_LENGTH + COUNT_LENGTH + COUNT_LENGTH;
                    break;
            }

        }

        /// <summary>
        /// Process this instance in the same protocol as any other CoreCtrlBusMsg instance.
        /// </summary>
        /// <param name="processor">object to perform type-specific callback</param>
        public override void Process(CoreCtrlBusMsgProcessor processor)
        {
            processor.ProcessCoreLargestEnumDeviceIdMsg(this);
        }

        /// <summary>
        /// Writes message instance data into a buffer
        /// </summary>
        /// <param name="buffer">buffer into which to write message data</param>
        /// <param name="offset">offset at which to begin</param>
        public override void Serialize(byte[] buffer, int offset)
        {
            base.Serialize(buffer, offset);

            // The counts are written for every command except a request, using the same test
            // DeSerialize uses.
            if (this.CmdId != CtrlBusMsgCmdId.CMD_ID_CORE_STATUS_REQ)
            {
                ByteArrayUtil.Set2ByteInt(buffer, LARGEST_ENUM_ID_OFFSET + offset, largestEnumId);
                ByteArrayUtil.Set2ByteInt(buffer, MAX_DEVICES_OFFSET + offset, maxDevices);
            }
        }

        /// <summary>
        /// Update object from buffer
        /// </summary>
        /// <param name="data">byte buffer containing data to update this object instance</param>
        /// <param name="offset">offset at which to begin</param>
        public override void DeSerialize(byte[] data, int length, int offset)
        {
            base.DeSerialize(data, length, offset);
            // For a request the two counts are not read and keep their earlier values.
            if (this.CmdId != CtrlBusMsgCmdId.CMD_ID_CORE_STATUS_REQ)
            {
                largestEnumId = ByteArrayUtil.Get2ByteInt(data, LARGEST_ENUM_ID_OFFSET + offset);
                maxDevices = ByteArrayUtil.Get2ByteInt(data, MAX_DEVICES_OFFSET + offset);
            }
        }
    }
}
