/*
 * Base for firmware code update messages, whose serialized form starts with a single message id
 * byte. Subclasses set SerialMsgLength and extend Serialize and DeSerialize after calling the base
 * versions. They override Process to dispatch themselves to a CodeUpdateMsgProcessor. Equality
 * compares the header fields and then the full serialized bytes of both messages.
 */
using System;
using Pro64ANetUtil;

namespace Pro64ANetCom.CodeUpdateMsg
{
    abstract public class CodeUpdateMsgBase : ICloneable
    {
        public const int CODE_UPDATE_MSG_HDR_SIZE = sizeof(byte);             // byte for msgId            

        // Parameters common to all messages
        private CodeUpdateMsgId    msgId;               // Message Id

        private int serialMsgLength;                    // Number of bytes it takes in a buffer to hold this message
        /// <summary>
        /// Stays 0xffff until assigned; it takes part in Equals and GetHashCode but is not written
        /// by Serialize.
        /// </summary>
        private ushort srcDestId = 0xffff;              // Source/Destination FPGA managed pkt Id

        //
        // Property accessor functions
        //
        public CodeUpdateMsgId MsgId
        {
            get { return msgId; }
            protected set { msgId = value; }
        }       
        public ushort SrcDestId
        {
            get { return srcDestId; }
            set { srcDestId = value; }
        }

        public int SerialMsgLength
        {
            get { return serialMsgLength; }
            set { serialMsgLength = value; }
       }
        
        protected CodeUpdateMsgBase( CodeUpdateMsgId cuMsgId )
        {
            msgId = cuMsgId;
        }

        // protected constructor to be used when de-serializing a msg object
        protected CodeUpdateMsgBase()
        {
            /* void */
        }
        
        //
        // Virtual method so subclasses can add themselves to SerialMsgProcessor
        //
        public virtual void Process(CodeUpdateMsgProcessor processor)
        {
            /* void */
        }

        //
        // Virtual methods for subclasses to serialize/deSerialize themselves.  They should call
        // base class implementations first.
        //
        public virtual void Serialize( byte[] buffer, int offset )
        {
            // Checks room for the whole message, not just the id byte, so subclasses writing after
            // base.Serialize stay inside the buffer; SerialMsgLength 1 at offset 4 needs at least
            // 5 bytes.
            if ( buffer.Length >= (SerialMsgLength + offset) )
            {
                ByteArrayUtil.Set1ByteInt(buffer, offset, (byte)msgId);                
            }
            else
            {
                throw new Exception("buffer is too small to contain serialized message data.");
            }
        }
        public virtual void DeSerialize( byte[] data, int length, int offset )
        {
            // Reads the id without a bounds check, so data must hold at least offset + 1 bytes.
            msgId = (CodeUpdateMsgId)(data[offset]);     
        }

        public override bool Equals(object obj)
        {
            bool ret = true;
            // The same reference is equal at once; for a null or non-message argument the cast or
            // property access throws, the exception is caught, and the result is false.
            if (!base.Equals(obj))
            {
                try
                {
                    CodeUpdateMsgBase cmpObj = (CodeUpdateMsgBase)obj;
                    
                    if ((cmpObj.SrcDestId == SrcDestId) &&
                        (cmpObj.SerialMsgLength == SerialMsgLength) &&
                        (cmpObj.MsgId == MsgId))
                    {
                        // Both sides are serialized into fresh buffers of the shared length and
                        // compared byte by byte.
                        byte[] cmpData = new byte[SerialMsgLength];
                        byte[] selfData = new byte[SerialMsgLength];
                        cmpObj.Serialize(cmpData,0);
                        Serialize(selfData,0);
                        for(int i = 0;i<selfData.Length;i++)
                        {
                            if(cmpData[i] != selfData[i])
                            {
                                ret = false;
                                // Ends the loop at the first differing byte.
                                i = selfData.Length;
                            }
                        }                            
                    }
                    else
                    {
                        ret = false;
                    }
                }
                catch
                {
                    ret = false;
                }
            }
            
            return ret;
        }

        public override int GetHashCode()
        {
            byte[] data = new byte[SerialMsgLength];
            Serialize(data, 0);
            // ToString on a byte array returns the type name, not the contents, so the hash varies
            // only with SrcDestId; equal messages share SrcDestId, so the hash stays consistent
            // with Equals.
            return data.ToString().GetHashCode() + (int)SrcDestId;
        }

        public object Clone()
        {
            // Shallow copy: any reference-type fields in subclasses are shared with the original.
            return this.MemberwiseClone();
        }
       
    }
}
