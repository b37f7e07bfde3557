/*
 * Base for managed packets, which are a three-byte header followed by the payload. The header
 * holds a data pipe id byte and then a 16-bit payload length written through ByteArrayUtil. For
 * outgoing packets the constructor allocates the buffer and header, and subclasses copy their
 * message into it at PayloadOffset. Incoming packets adopt the received array through DeSerialize.
 * Each subclass overrides one Upcast property to return itself, so callers reach the concrete type
 * without a cast while the other Upcast properties stay null.
 */
using System;

using Pro64ANetUtil;

namespace Pro64ANetCom.ManagedPkt
{
    internal abstract class ManagedPktBase
    {               
        /// <summary>
        /// 1 + 2 = 3 bytes, which is also PayloadOffset.
        /// </summary>
        public const int MANAGED_PKT_HDR_LENGTH = sizeof(byte) +        // byte for packet ID
                                                  sizeof(UInt16);       // short for payload Length        
        private byte[] _msgData;
        private byte _checksumLen;
        private UInt16 _payloadLen;

        //        
        // Property accessor functions
        //
        public byte ChecksumLen
        {
            get { return _checksumLen; }
            protected set { _checksumLen = value; }
        }
        public ManagedPktDataPipeId PktDataPipeId
        {
            // The pipe id and the payload length entry read and write the packet buffer directly,
            // so they reflect whatever bytes it currently holds.
            get { return (ManagedPktDataPipeId)_msgData[0]; }
            internal set { _msgData[0] = (byte)value; }
        }
        public UInt16 PktPayloadLengthEntry
        {
            get { return ByteArrayUtil.Get2ByteInt(_msgData, 1); }
            protected set { ByteArrayUtil.Set2ByteInt(_msgData, 1, value); }
        }

        /// <summary>
        /// For received packets this comes from the byte count given to DeSerialize, not from the
        /// header's length entry.
        /// </summary>
        public UInt16 PayloadLength
        {
            get
            {
                return _payloadLen;
            }
        }

        public UInt16 PayloadOffset
        {
            get
            {
                return MANAGED_PKT_HDR_LENGTH;
            }
        }

        /// <summary>
        /// Returns the internal buffer itself, so writes through it change the packet and Serialize
        /// hands out the same array.
        /// </summary>
        public byte[] PktData
        {
            get { return _msgData; }
        }

        public int Length
        {
            get
            {
                return PayloadLength + MANAGED_PKT_HDR_LENGTH; ;
            }
        }

        public virtual UInt16 SrcDestId
        {
            get { return 0xffff; }
            //Pro64 Specific method. should be overridden in derived Pkt class if Pkt uses this field
            set { /* void */ }
        }

        public virtual CtrlBusManagedPkt CtrlBusMangedPktUpcast
        {
            get { return null; }
        }
        public virtual DedicatedSerialManagedPkt DedicatedSerialManagedPktUpcast
        {
            get { return null; }
        }
        public virtual SpecialManagedPkt SpecialManagedPktUpcast
        {
            get { return null; }
        }
        public virtual LocalUseManagedPkt LocalUseManagedPktUpcast
        {
            get { return null; }
        }
        public virtual EchoManagedPkt EchoInManagedPktUpcast
        {
            get { return null; }
        }

        //
        // Constructors
        //
        public ManagedPktBase(ManagedPktDataPipeId dPId, int payloadLen)        // constructor for when sending messages. constructor will create a buffer to which the ctrl bus message bytes should be copied inside of method caller.
        {
            // A 10-byte payload gives a 13-byte buffer with the payload starting at index 3.
            _msgData = new byte[MANAGED_PKT_HDR_LENGTH + payloadLen];
            _payloadLen = (UInt16)payloadLen;
            PktDataPipeId = dPId;
            PktPayloadLengthEntry = (UInt16)payloadLen;
            // bytes 3 thru ? are filled in by method caller in subclasses.
        }
        
        // constructor to be used when de-serializing a message object (dataLen is the number of bytes recieved and in pktData)
        public ManagedPktBase(Byte[] pktData, int dataLen)
        {
            // Calls the virtual DeSerialize, so a subclass override runs before the subclass
            // constructor body.
            DeSerialize(pktData, dataLen);
        }
        
        //
        // Group 1 instance method(s)
        //
        public virtual void Process(ManagedPktProcessor processor)
        {
            /* void */
        }
        public virtual byte[] Serialize()
        {            
            return PktData;
        }
        public virtual void DeSerialize(Byte[] data, int dataLen)
        {            
            if (dataLen >= MANAGED_PKT_HDR_LENGTH)
            {
                // Keeps the caller's array rather than copying it, so later changes to that array
                // show through the packet.
                _msgData = data;
                // 10 received bytes give a payload length of 7; fewer than 3 bytes throw below.
                _payloadLen = (UInt16)(dataLen - MANAGED_PKT_HDR_LENGTH);
                // subclasses/callers decided where to put 16bit (if any) and where to begin relative payload offset per ManagedMsgType
            }
            else
            {
                throw new Exception("Incomplete Message data.");
            }
        }
    }
}
