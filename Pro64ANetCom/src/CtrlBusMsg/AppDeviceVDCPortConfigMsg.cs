/*
 * Builds and reads the control-bus message for one VDC port's setting: port id, operation, active
 * flag and slot, at payload offsets 5–8. Port id and operation are always written, while a status
 * request leaves out the active flag and slot. Only a status reply can be deserialized. A reply
 * matches its request only if the operation is the same as well as passing the base check.
 */
using System;
using Pro64ANetUtil;

namespace Pro64ANetCom.CtrlBusMsg
{
    public class AppDeviceVDCPortConfigMsg : AppCtrlBusMsg
    {
        public const UInt16 PORT_ID_LENGTH = 1;

        public const UInt16 PORT_ID_OFFSET = 5;

        public const UInt16 PORT_OPERATION_LENGTH = 1;

        public const UInt16 PORT_OPERATION_OFFSET = 6;

        public const UInt16 PORT_ACTIVE_FLAG_LENGTH = 1;

        public const UInt16 PORT_ACTIVE_FLAG_OFFSET = 7;

        public const UInt16 SLOT_LENGTH = 1;

        public const UInt16 SLOT_OFFSET = 8;

        /// <summary>
        /// These public fields are the same storage the properties below read and write.
        /// </summary>
        public VDCPortId portId;
 
        public VdcPortOperationId portOperation;

        public Boolean portActiveFlag;

        public Byte slot;

        public AppDeviceVDCPortConfigMsg(CtrlBusMsgCmdId cmdId)
            : base(cmdId, AppCtrlBusMsgParamId.PARAM_ID_APP_DEVICE_VDC_PORT_SETTINGS)
        {
            // Request Length 4 is 2 plus the id and operation bytes. The other commands' Length 6
            // adds the flag and slot bytes.
            switch (cmdId)
            {
                case CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REQ:
                    Length = 4;
                    break;

                default:
                    Length = 6;
                    break;
            }
        }

        public override void Process(AppCtrlBusMsgProcessor processor)
        {
            processor.ProcessAppDeviceVDCPortConfigMsg(this);
        }

        public override void Serialize(byte[] buffer, int offset)
        {
            base.Serialize(buffer, offset);

            // Both enums are narrowed to one byte each.
            buffer[(int)PORT_ID_OFFSET + offset] = (byte)PortId;
            buffer[(int)PORT_OPERATION_OFFSET + offset] = (byte)PortOperation;
 

            // For a request the flag and slot bytes are not written, so the buffer keeps whatever
            // was there.
            if (CmdId != CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REQ)
            {
                buffer[(int)PORT_ACTIVE_FLAG_OFFSET + offset] = (byte)(PortActiveFlag ? 1 : 0);
                buffer[(int)SLOT_OFFSET + offset] = Slot;
            }
        }

        public override void DeSerialize(byte[] data, int length, int offset)
        {
            base.DeSerialize(data, length, offset);

            switch (CmdId)
            {
                case CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REP:
                    PortId = (VDCPortId)ByteArrayUtil.Get1ByteInt(data, (int)PORT_ID_OFFSET + offset);
                    PortOperation = (VdcPortOperationId)ByteArrayUtil.Get1ByteInt(data, (int)PORT_OPERATION_OFFSET + offset);
                    // Only bit 0 of the flag byte is read, so other bits in that byte have no
                    // effect.
                    PortActiveFlag = ByteArrayUtil.GetFlag(data, (int)PORT_ACTIVE_FLAG_OFFSET + offset, 0);
                    Slot = ByteArrayUtil.Get1ByteInt(data, (int)SLOT_OFFSET + offset);

                    break;

                default:
                    throw new Exception("App msg cmd is not valid");
            }
        }



        public VDCPortId PortId
        {
            get { return portId; }

            set { portId = value; }
        }
      

        public VdcPortOperationId PortOperation
        {
            get { return portOperation; }

            set { portOperation = value; }
        }

        public Boolean PortActiveFlag
        {
            get { return portActiveFlag; }
            set { portActiveFlag = value; }
        }

        public Byte Slot
        {
            get { return slot; }

            set { slot = value; }
        }

        public override bool IsMatchingResponse(CtrlBusMsgBase respCandidate)
        {
            Boolean result = base.IsMatchingResponse(respCandidate);
            if (result == true)
            {
                AppDeviceVDCPortConfigMsg candidateRespMsg =
                     (AppDeviceVDCPortConfigMsg)respCandidate;
                // The cast throws InvalidCastException if a candidate that passed the base check
                // is of another type. Port id is not compared, only the operation.
                if (this.PortOperation != candidateRespMsg.PortOperation)
                {
                    result = false;
                }
            }
            return result;
        }

    }
}
