/*
 * Builds and reads the control-bus message that reports the status of the device's VDC ports. A
 * request names one port by id at payload offset 5. A reply lists 5-byte port records: id, type,
 * active flags, receive slot and transmit slot. Only requests can be serialized and only replies
 * deserialized, and the other direction throws. IsMatchingResponse pairs a reply with its request
 * by port id.
 */
using System;
using Pro64ANetUtil;

namespace Pro64ANetCom.CtrlBusMsg
{
    public class AppDeviceVDCPortStatusMsg : AppCtrlBusMsg
    {
        public const UInt16 PORT_ID_LENGTH = 1;

        public const UInt16 PORT_ID_OFFSET = 5;

        public const UInt16 PORT_TYPE_LENGTH = 1;

        public const UInt16 PORT_TYPE_OFFSET = 6;

        public const UInt16 PORT_ACTIVE_FLAGS_LENGTH = 1;

        public const UInt16 PORT_ACTIVE_FLAGS_OFFSET = 7;

        public const UInt16 PORT_RX_SLOT_LENGTH = 1;

        public const UInt16 PORT_RX_SLOT_OFFSET = 8;

        public const UInt16 PORT_TX_SLOT_LENGTH = 1;

        public const UInt16 PORT_TX_SLOT_OFFSET = 9;

        // For all three ports  
        public const UInt16 PORT_LENGTH = 5;

        public const UInt16 MSG_LENGTH_1_PORT = 10;

        /// <summary>
        /// A request holds one entry, whose portId is what gets sent, and a reply holds one entry
        /// per port record. For other commands it stays null until set.
        /// </summary>
        private VdcPortStatusStruct[] vdcPortStatus;

        public AppDeviceVDCPortStatusMsg(CtrlBusMsgCmdId cmdId)
            : base(cmdId, AppCtrlBusMsgParamId.PARAM_ID_APP_DEVICE_VDC_PORT_STATUS)
        {

            switch (cmdId)
            {
                // Length 3 is 2 plus the single port-id byte. The caller must set
                // VdcPortStatus[0].portId before serializing, because it otherwise sends the
                // enum's default value.
                case CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REQ:
                    Length = 3;
                    vdcPortStatus = new VdcPortStatusStruct[1];
                    break;

                // Length 17 gives room for three 5-byte records.
                case CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REP:
                    Length = 17;
                    vdcPortStatus = new VdcPortStatusStruct[3];
                    break;

                default:
                    break;
            }
        }

        public override void Process(Pro64ANetCom.CtrlBusMsg.AppCtrlBusMsgProcessor processor)
        {
            processor.ProcessAppDeviceVDCPortStatusMsg(this);
        }

        public override void Serialize(byte[] buffer, int offset)
        {
            base.Serialize(buffer, offset);

            switch (CmdId)
            {
                case CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REQ:
                    // Only portId of the first entry is sent, and every other field is ignored.
                    buffer[PORT_ID_OFFSET + offset] = (byte)vdcPortStatus[0].portId;
                    break;

                default:
                    throw new Exception("App msg cmd is not valid");
            }
        }

        public override void DeSerialize(byte[] data, int length, int offset)
        {
            base.DeSerialize(data, length, offset);

            switch (CmdId)
            {
                case CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REP:
                    // The record count comes from the Length in effect after base deserialization.
                    // For example, 17 gives (17 − 2) / 5 = 3 records.
                    int totalPortNum = (this.Length - 2) / PORT_LENGTH;   //2: port_status_num, reserved; PORT_LENGTH
                    vdcPortStatus = new VdcPortStatusStruct[totalPortNum];

                    for (byte i = 0; i < vdcPortStatus.Length; i++)
                    {
                        // Record i starts 5·i bytes after the first one. For example, port 1's id
                        // is at offset + 10 and its transmit slot at offset + 14.
                        vdcPortStatus[i].portId = (VDCPortId)ByteArrayUtil.Get1ByteInt(data, offset + PORT_ID_OFFSET + PORT_LENGTH * i);
                        // A record whose id is UNDEFINED_VDC_SERIAL_PORT marks an unused slot. Its other fields
                        // are left at their defaults and its flags stay null.
                        if (vdcPortStatus[i].portId == VDCPortId.UNDEFINED_VDC_SERIAL_PORT)
                            continue;
                        vdcPortStatus[i].portType = (VDCDataType)ByteArrayUtil.Get1ByteInt(data, offset + PORT_TYPE_OFFSET + PORT_LENGTH * i);
                        vdcPortStatus[i].rxSlot = ByteArrayUtil.Get1ByteInt(data, offset + PORT_RX_SLOT_OFFSET + PORT_LENGTH * i);
                        vdcPortStatus[i].txSlot = ByteArrayUtil.Get1ByteInt(data, offset + PORT_TX_SLOT_OFFSET + PORT_LENGTH * i);

                        byte[] temp = new byte[1];
                        Array.Copy(data, offset + PORT_ACTIVE_FLAGS_OFFSET + PORT_LENGTH * i,
                                   temp, 0, (int)PORT_ACTIVE_FLAGS_LENGTH);
                        vdcPortStatus[i].vdcPortActiveFlags = new CustomBitArray(temp);
                    }

                    break;

                default:
                    throw new Exception("App msg cmd is not valid");
            }
        }

        public VdcPortStatusStruct[] VdcPortStatus
        {
            get { return vdcPortStatus; }

            set { vdcPortStatus = value; }
        }
     
        public override bool IsMatchingResponse(CtrlBusMsgBase respCandidate)
        {
            Boolean result = base.IsMatchingResponse(respCandidate);
            if(result == true)
            {
                AppDeviceVDCPortStatusMsg candidateRespMsg =
                     (AppDeviceVDCPortStatusMsg)respCandidate;

                //REQ contains the portId of the port being updated -- this must match in the resp msg
                if((VdcPortStatus[0].portId != VDCPortId.REQUEST_ALL_SERIAL_PORTS) &&
                    (VdcPortStatus[0].portId != candidateRespMsg.VdcPortStatus[0].portId))
                {
                    // A request for REQUEST_ALL_SERIAL_PORTS accepts a reply for any port, while any other id
                    // must equal the reply's first record id.
                    result = false;
                }
            }

            return result;
        }

       

    }
}
