/*
 * Managed packet on the dedicated bootloader serial pipes that carries one firmware-update
 * message. The outgoing constructor serializes a CodeUpdateMsgBase into the payload. The incoming
 * constructor accepts only the two bootloader pipes. In both directions the packet's
 * payload-length field holds the source/destination device id rather than a length: it is read
 * from that field on receive and written back into it by Serialize.
 */
using System;
using Pro64ANetUtil;
using Pro64ANetCom.CodeUpdateMsg;

namespace Pro64ANetCom.ManagedPkt
{
    class DedicatedSerialManagedPkt : ManagedPktBase
    {
        public override ushort SrcDestId
        {
            get { return _srcDestId; }
            set { _srcDestId = value; }
        }

        public override DedicatedSerialManagedPkt DedicatedSerialManagedPktUpcast
        {
            get { return this; }
        }

        /// <summary>
        /// 0xFFFF is kept until a constructor assigns a real id.
        /// </summary>
        ushort _srcDestId = 0xFFFF;

        public CodeUpdateMsgId MsgId
        {
            get
            {
                // The message kind is always the first payload byte, so a processor can tell
                // update messages apart without fully deserializing them.
                return (CodeUpdateMsgId) PktData[PayloadOffset];
            }
        }


        public DedicatedSerialManagedPkt(byte[] pktData, int dataLen)
            : base(pktData, dataLen)
        {
            if((PktDataPipeId != ManagedPktDataPipeId.DEDICATED_SERIAL_FROM_BOOTLOADER) &&
                (PktDataPipeId != ManagedPktDataPipeId.DEDICATED_SERIAL_TO_BOOTLOADER))
            {
                PktDataPipeId = ManagedPktDataPipeId.DATA_PIPE_START;
                throw new Exception("Incorrect data for Pkt type.");
            }

            _srcDestId = PktPayloadLengthEntry;  //local bootloader devId is read from the 
                                                 //managed pkt payload length field
        }

        public DedicatedSerialManagedPkt(Pro64ANetCom.CodeUpdateMsg.CodeUpdateMsgBase msg)
            : base(ManagedPktDataPipeId.DEDICATED_SERIAL_TO_BOOTLOADER, msg.SerialMsgLength)
        {
            // The payload was sized to SerialMsgLength in the base constructor, so the message's
            // serialized form must fit exactly in that space.
            msg.Serialize(PktData, PayloadOffset);

            _srcDestId = msg.SrcDestId;
        }

        public override void Process(ManagedPktProcessor processor)
        {
             processor.ProcessDedicatedSerialManagedPkt(this);
        }

        public override byte[] Serialize()
        {
            // Overwrites the length field with the device id just before serialization, so any
            // length the base wrote earlier does not reach the wire.
            PktPayloadLengthEntry = _srcDestId;
            return base.Serialize();
        }
    }
}
