/*
 * Managed packet for the echo pipes, used to round-trip data over the link, protected by a 2-byte
 * checksum. One constructor builds an outgoing packet from raw data, and the other wraps received
 * bytes. Both reject pipe ids that are not one of the three echo pipes. Serialize appends the
 * checksum after the base serialization, and DeSerialize checks it before handing the bytes to the
 * base class.
 */
using System;
using Pro64ANetUtil;

namespace Pro64ANetCom.ManagedPkt
{
    class EchoManagedPkt : ManagedPktBase
    {
        public override EchoManagedPkt EchoInManagedPktUpcast
        {
            get { return this; }
        }

        /// <summary>
        /// Starts true, so a locally built packet that was never deserialized reports a good
        /// checksum.
        /// </summary>
        private Boolean _checksumGood = true;

        public Boolean ChecksumGood
        {
            get { return _checksumGood; }
        }

        public EchoManagedPkt(ManagedPktDataPipeId pipeId, byte[] data, int dataLen)
            : base(pipeId, dataLen + 2)
        {
            if ((PktDataPipeId != ManagedPktDataPipeId.COM_PORT_ECHO_REQUEST) &&
                (PktDataPipeId != ManagedPktDataPipeId.COM_PORT_ECHO_RESPONSE_REQUEST_GOOD) &&
                (PktDataPipeId != ManagedPktDataPipeId.COM_PORT_ECHO_RESPONSE_REQUEST_BAD))
            {
                // The pipe id is reset before throwing, so the half-built object no longer claims
                // an echo pipe.
                PktDataPipeId = ManagedPktDataPipeId.DATA_PIPE_START;
                throw new Exception("Incorrect data for Pkt type.");
            }
            for (int i = 0; i < dataLen; i++)
            {
                // Payload bytes go in after PayloadOffset, and the last two slots are left for the
                // checksum.
                PktData[i + PayloadOffset] = data[i];
            }
        }

        public EchoManagedPkt(byte[] pktData, int dataLen)
            : base(pktData, dataLen)
        {
            if ((PktDataPipeId != ManagedPktDataPipeId.COM_PORT_ECHO_REQUEST) &&
                (PktDataPipeId != ManagedPktDataPipeId.COM_PORT_ECHO_RESPONSE_REQUEST_GOOD) &&
                (PktDataPipeId != ManagedPktDataPipeId.COM_PORT_ECHO_RESPONSE_REQUEST_BAD))
            {
                PktDataPipeId = ManagedPktDataPipeId.DATA_PIPE_START;
                throw new Exception("Incorrect data for Pkt type.");
            }
        }

        public override byte[] Serialize()
        {
            // ChecksumLen must be set before base.Serialize so the base output accounts for the
            // checksum bytes that are filled in next.
            this.ChecksumLen = 2;  //halfword checksum
            byte[] data = base.Serialize();

            Pro64ANetUtil.ByteArrayUtil.Append2ByteChecksum(data, data.Length);

            return data;
        }

        public override void DeSerialize(byte[] data, int dataLen)
        {
            // The checksum is verified over the raw received bytes first. A bad checksum is only
            // recorded, and parsing still goes on.
            _checksumGood = Pro64ANetUtil.ByteArrayUtil.Verify2ByteChecksum(data, dataLen);
            this.ChecksumLen = 2;  //halfword checksum
            base.DeSerialize(data, dataLen);
        }

        public override void Process(ManagedPktProcessor processor)
        {
            processor.ProcessEchoManagedPkt(this);
        }
    }
}
