/*
 * Builds and reads the core control bus message that asks a peer device to disconnect. It carries
 * a one-byte port ID and a flag for rebooting after the disconnect. The constructor sets Length to
 * 5 - 1 = 4 for every command ID. Serialize writes the payload after the header written by the
 * base class, and DeSerialize reads it back. Process hands the message to CoreCtrlBusMsgProcessor,
 * which picks its handler by this message type.
 */
using System.Linq;
using Pro64ANetUtil;

namespace Pro64ANetCom.CtrlBusMsg
{
    /// <summary>
    /// CorePeerDisconnectMsg class represents the core control bus msg sent when 
    /// trying to disconnect from a peer device.
    /// </summary>
    public class CorePeerDisconnectMsg : CoreCtrlBusMsg
    {
        /// <summary>
        /// Constants associated with the Peer ID transaction. Defined offsets are from the start of the message (i.e.
        /// zero offest is the start of the message).
        /// </summary>
        public const ushort PORT_ID_LENGTH = 1;
        /// <summary>
        /// The port ID sits at absolute byte 5 and the reboot flag at absolute byte 6; both are
        /// added to the caller's offset when reading or writing.
        /// </summary>
        public const ushort PORT_ID_OFFSET = 5;       
        public const ushort REBOOT_FLAG_LENGTH = 1;
        public const ushort REBOOT_FLAG_OFFSET = PORT_ID_OFFSET + PORT_ID_LENGTH;

        /// <summary>
        /// Class attribute that stores a peer's port ID.
        /// </summary>
        byte portId;

        /// <summary>
        /// Class attribute that indicates whether or not we should reboot after disconnecting.
        /// </summary>
        bool rebootFlag;

        /// <summary>
        /// Constructor for CorePeerDisconnectMst.
        /// </summary>
        /// <param name="cmdId">The command ID for the message.</param>
        public CorePeerDisconnectMsg(
                CtrlBusMsgCmdId cmdId )
            : base( cmdId, CoreCtrlBusMsgParamId.PARAM_ID_CORE_PEER_DISCONNECT )
        {
            // Add the port ID. The completion message is the same length as the request.
            Length = PORT_ID_OFFSET - 1; 
        }

        /// <summary>
        /// Interface to set the Peer ID.
        /// </summary>
        public byte PortId
        {
            get { return portId; }
            set { portId = value; }
        }

        /// <summary>
        /// Interface to indicate whether or not we should reboot after disconnecting.
        /// </summary>
        public bool RebootFlag
        {
            get { return rebootFlag; }
            set { rebootFlag = value; }
        }

        /// <summary>
        /// Method to process a response/request
        /// </summary>
        /// <param name="processor">Processor that will process this message.</param>
        public override void Process(CoreCtrlBusMsgProcessor processor)
        {
            processor.ProcessCorePeerDisconnectMsg( this );
        }

        /// <summary>
        /// Serialize the byte array with content in this object  
        /// </summary>
        /// <param name="buffer">The buffer to write into, will always be at least as big as the size of this message</param>
        /// <param name="offset">The amount to offset the byte array by for serialization</param>
         public override void Serialize(byte[] buffer, int offset)
        {
            // The base header is written first. The payload writes that follow use the absolute
            // offsets plus offset, so serializing at offset 10 puts the port ID at byte 15 and the
            // flag at byte 16.
            base.Serialize(buffer, offset);

            // It is assumed that buf.Length >= Length
            Pro64ANetUtil.ByteArrayUtil.Set1ByteInt(buffer, (PORT_ID_OFFSET + offset), PortId);
            // True is encoded as 1 and false as 0. Both fields are written for every command ID,
            // requests included.
            Pro64ANetUtil.ByteArrayUtil.Set1ByteInt(buffer, (REBOOT_FLAG_OFFSET + offset), (byte)(RebootFlag ? 1 : 0));            
        }

        /// <summary>
        /// De-serialize the msg 
        /// </summary>
        /// <param name="buffer">buffer to de-serialize from</param>
        public override void DeSerialize(byte[] data, int length, int offset)
        {
            base.DeSerialize(data, length, offset);

            // Both fields are read for every command ID once the base class has parsed the header,
            // so a request buffer is decoded the same way as a reply.
            PortId = Pro64ANetUtil.ByteArrayUtil.Get1ByteInt(data, PORT_ID_OFFSET + offset);
            // GetFlag with argument 0 reads the byte that Serialize fills with 1 or 0.
            RebootFlag = Pro64ANetUtil.ByteArrayUtil.GetFlag(data, REBOOT_FLAG_OFFSET + offset, 0);
        }
    }
}
