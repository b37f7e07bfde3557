/*
 * Wraps one outgoing item for a port's transmit queue, together with a ForceReconnectOnTx flag.
 * The item is either a managed packet built from a control bus or code update message, or a raw
 * byte array. Each constructor sets exactly one of Pkt and RawData, and those without the flag
 * argument leave it false.
 */
using Pro64ANetCom.CtrlBusMsg;
using Pro64ANetCom.CodeUpdateMsg;
using Pro64ANetCom.ManagedPkt;

namespace Pro64ANetCom.Driver
{
    class TxPacketData
    {
        ManagedPktBase _pkt = null;
        byte[] _rawData = null;

        bool _forceReconnectOnTx = false;

        public ManagedPktBase Pkt { get { return _pkt; } }
        public byte[] RawData { get { return _rawData; } }

        public bool ForceReconnectOnTx { get { return _forceReconnectOnTx; } }

        public TxPacketData(CtrlBusMsgBase msg)
        {
            serializeCtrlBusMsg(msg);
            _forceReconnectOnTx = false;
        }

        public TxPacketData(CtrlBusMsgBase msg, bool forceReconnectOnTx)
        {
            serializeCtrlBusMsg(msg);
            _forceReconnectOnTx = forceReconnectOnTx;
        }

        public TxPacketData(CodeUpdateMsgBase msg)
        {
            _pkt = new DedicatedSerialManagedPkt(msg);
            _forceReconnectOnTx = false;
        }

        public TxPacketData(CodeUpdateMsgBase msg, bool forceReconnectOnTx)
        {
            _pkt = new DedicatedSerialManagedPkt(msg);
            _forceReconnectOnTx = forceReconnectOnTx;
        }

        public TxPacketData(byte[] rawData)
        {
            // The array is stored by reference, not copied.
            _rawData = rawData;
            _forceReconnectOnTx = false;
        }

        public TxPacketData(byte[] rawData, bool forceReconnectOnTx)
        {
            _rawData = rawData;
            _forceReconnectOnTx = forceReconnectOnTx;
        }                

        private void serializeCtrlBusMsg(CtrlBusMsgBase msg)
        {
            // A SrcDestId of 0xFFFF selects the local-use packet; any other id is wrapped as a
            // control bus packet.
            if (msg.SrcDestId != 0xFFFF)
            {
                _pkt = new CtrlBusManagedPkt(msg);
            }
            else
            {
                _pkt = new LocalUseManagedPkt(msg);
            }
        }
    }
}
