/*
 * Holds one VDC port's status as a value type: its port id and data type, a CustomBitArray of
 * active flags, and separate receive and transmit slot bytes.
 */
using Pro64ANetUtil;

namespace Pro64ANetCom.CtrlBusMsg
{
    public struct VdcPortStatusStruct
    {
        public VDCPortId                   portId;
        public VDCDataType                 portType;
        public CustomBitArray              vdcPortActiveFlags;
        public byte                        rxSlot;
        public byte                        txSlot;        
    }
}
