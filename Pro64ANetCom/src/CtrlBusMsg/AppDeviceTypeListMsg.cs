/*
 * Queries the device types of a run of network devices, starting at a given enumeration ID, and
 * decodes the reply as one type byte per device. A request carries only the 2-byte start ID. A
 * reply holds the start ID followed by the type bytes, and the number of types is Length minus 4.
 * StartingNetworkId exposes the start ID to callers that work on the base type. Serialize adds the
 * start ID only for requests. DeSerialize accepts only replies and throws otherwise.
 */
using System;
using Pro64ANetUtil;

namespace Pro64ANetCom.CtrlBusMsg
{
    public class AppDeviceTypeListMsg : AppCtrlBusMsg
    {
        // Offsets and lengths 
        public const UInt16 ENUM_ID_START_LENGTH = 2;
        public const UInt16 ENUM_ID_START_OFFSET = APP_PARAM_DATA_OFFSET;

        public const UInt16 DEVICE_TYPE_LENGTH = 1;
        /// <summary>
        /// The type list begins right after the 2-byte start ID.
        /// </summary>
        public const UInt16 DEVICE_TYPE_OFFSET = ENUM_ID_START_OFFSET + ENUM_ID_START_LENGTH;

        public const UInt16 MAX_STATUS_REP_ENTRIES = 128;

        /// <summary>
        /// Property holding start of query list
        /// </summary>
        UInt16 enumIdStart;
        public UInt16 EnumIdStart
        {
            get { return enumIdStart; }
            set { enumIdStart = value; }
        }

        /// <summary>
        /// Property holding the list of device types
        /// </summary>
        byte[] deviceTypeList;
        public byte[] DeviceTypeList
        {
            get { return deviceTypeList; }
            set { deviceTypeList = value; }
        }

        /// <summary>
        /// Return the start of device info from this message.
        /// </summary>
        public override UInt16 StartingNetworkId
        {
            get
            {
                // Reports the start ID read from a reply, or the one set for a request.
                return EnumIdStart;
            }
        }

        /// <summary>
        /// Constructs an message instance of a specified type
        /// </summary>
        /// <param name="cmdId">message command ID type</param>
        public AppDeviceTypeListMsg(CtrlBusMsgCmdId cmdId) :
            base(cmdId, AppCtrlBusMsgParamId.PARAM_ID_APP_DEVICE_TYPE_LIST)
        {
            switch (cmdId)
            {
                case CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REQ:
                    // 2 command bytes + 2-byte start ID = 4.
                    this.Length = 4; // Sub-commad and command, param ID 
                    break;
                case CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REP:
                    // 5 is the smallest reply, holding one type byte. The real count comes from
                    // Length after base.DeSerialize.
                    this.Length = 5; // Sub-commad and command, param ID, plus one or more labels.
                    break;
                default:
                    break;
            }
        }

        /// <summary>
        /// Process this instance in the same protocol as any other instance.
        /// </summary>
        /// <param name="processor">object to perform type-specific callback</param>
        public override void Process(AppCtrlBusMsgProcessor processor)
        {
            processor.ProcessAppDeviceTypeListMsg(this);
        }

        /// <summary>
        /// Writes message instance data into a buffer
        /// </summary>
        /// <param name="buffer">buffer into which to write message data</param>
        /// <param name="offset">offset at which to begin</param>
        public override void Serialize(byte[] buffer, int offset)
        {
            base.Serialize(buffer, offset);

            // Sending the request implies a write/read type message was sent. Append the data
            // IE Handle the ENUM START / SERIAL # START block
            if (CmdId == CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REQ)
            {
                // For any other command, only the base fields are written.
                ByteArrayUtil.Set2ByteInt(buffer, ENUM_ID_START_OFFSET + offset, EnumIdStart);
            }

            // Do nothing if receiving a status response since there isn't a value to set (responses are
            // the only messages being sent in response to a request command)
        }

        /// <summary>
        /// Update object from buffer
        /// </summary>
        /// <param name="data">byte buffer containing data to update this object instance</param>
        /// <param name="offset">offset at which to begin</param>
        public override void DeSerialize(byte[] data, int length, int offset)
        {
            base.DeSerialize(data, length, offset);

            // Verify it's the proper command
            if (CmdId == CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REP)
            {
                // Read in begin network ID
                EnumIdStart = ByteArrayUtil.Get2ByteInt(data, ENUM_ID_START_OFFSET + offset);

                // Remaining data belongs to the device types list.
                deviceTypeList = new byte[Length - 4];
                // Everything after the start ID is treated as types. With Length 20, for example,
                // 20 − 4 = 16 bytes are copied from DEVICE_TYPE_OFFSET. Length must be at least 4
                // for the array size to be valid.
                System.Array.Copy(data, DEVICE_TYPE_OFFSET + offset, deviceTypeList, 0, deviceTypeList.Length);
            }
            else
            {
                // Any received command other than a status reply is refused.
                throw new System.Exception("App msg cmd is not valid");
            }
        }
    }
}
