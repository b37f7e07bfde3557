/*
 * Managed packet on the local-use data pipe. One constructor wraps a received buffer and checks
 * its pipe id, and the other serializes a control bus message into a new packet's payload. Process
 * dispatches the packet to the processor's local-use handler.
 */
using System;
using Pro64ANetCom.CtrlBusMsg;

namespace Pro64ANetCom.ManagedPkt
{
    internal class LocalUseManagedPkt : ManagedPktBase
    {
        //
        // Property accessor functions
        //
        public override LocalUseManagedPkt LocalUseManagedPktUpcast
        {
            get { return this;  }
        }

        //
        // Constructors
        //
        public LocalUseManagedPkt(Byte[] pktData, int dataLen)
            : base(pktData, dataLen)
        {
            if (PktDataPipeId != ManagedPktDataPipeId.LOCAL_USE)
            {
                // Because the base keeps the caller's array, this overwrites byte 0 of the
                // received buffer before throwing.
                PktDataPipeId = ManagedPktDataPipeId.DATA_PIPE_START;
                throw new System.Exception("Incorrect data for Pkt type.");
            }
        }

        public LocalUseManagedPkt(CtrlBusMsgBase msg) :
            base(ManagedPktDataPipeId.LOCAL_USE, msg.SerialMsgLength)
        {                       
            // The payload is sized to the message's SerialMsgLength and written right after the
            // three-byte header.
            msg.Serialize(PktData, PayloadOffset);
        }

        //
        // Group 1 instance method(s)
        //
        public override void Process(ManagedPktProcessor processor)
        {
            processor.ProcessLocalUseManagedPkt(this);
        }
    }
}
