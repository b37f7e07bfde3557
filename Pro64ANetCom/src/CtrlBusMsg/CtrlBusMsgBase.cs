/*
 * Defines the common header and the comparison rules for control-bus messages. Byte 0 is the
 * command id, bytes 1-2 the payload length, and the payload starts at byte 3. Core and app
 * subclasses put a 2-byte parameter id at the start of the payload. Serialize and DeSerialize
 * chain from the base to the subclass, and each level writes or checks its own field. Equality
 * compares the serialized bytes and ignores the creation time.
 */
using System;
using System.Linq;

using Pro64ANetUtil;

namespace Pro64ANetCom.CtrlBusMsg
{
    /// <summary>
    /// A base class for all Ctrl Bus Messages.
    /// </summary>
    public abstract class CtrlBusMsgBase : ICloneable
    {
        #region Constants

        public const ushort CTRL_BUS_MSG_CMD_ID_OFFSET = 0;
        public const ushort CTRL_BUS_MSG_CMD_ID_SIZE = 1;

        public const ushort CTRL_BUS_MSG_LENGTH_OFFSET = CTRL_BUS_MSG_CMD_ID_OFFSET + CTRL_BUS_MSG_CMD_ID_SIZE;
        public const ushort CRTL_BUS_MSG_LENGTH_SIZE = 2;

        public const ushort CTRL_BUS_MSG_PAYLOAD_OFFSET = CTRL_BUS_MSG_LENGTH_OFFSET + CRTL_BUS_MSG_LENGTH_SIZE;
        /// <summary>
        /// The header is 3 bytes, so SerialMsgLength is Length + 3.
        /// </summary>
        public const ushort CTRL_BUS_MSG_HDR_SIZE = CTRL_BUS_MSG_CMD_ID_SIZE + CRTL_BUS_MSG_LENGTH_SIZE;

        #endregion

        #region Private Members

        CtrlBusMsgCmdId cmdId = CtrlBusMsgCmdId.CMD_ID_INVALID;
        ushort length;
        /// <summary>
        /// 0xFFFF is the "no specific destination" value; it is not written by Serialize, so Equals
        /// compares it separately.
        /// </summary>
        ushort srcDestId = 0xFFFF;

        /// <summary>
        /// Set at construction and by RefreshCreationTimeStamp; MessageAge is measured from it.
        /// </summary>
        DateTime timeStamp;

        #endregion

        #region Pubic Properties

        public CtrlBusMsgCmdId CmdId
        {
            get { return cmdId; }
            protected set { cmdId = value; }
        }

        public ushort Length
        {
            get { return length; }
            set { length = value; }
        }

        public ushort SrcDestId
        {
            get { return srcDestId; }
            set { srcDestId = value; }
        }

        public virtual ushort ParamId
        {
            get { return (ushort)0xFFFF; }
        }

        public DateTime CreationTimeStamp
        {
            get { return timeStamp; }
        }

        public TimeSpan MessageAge
        {
            get { return DateTime.Now - timeStamp; }
        }

        /// <summary>
        /// Upcast an instance of CtrlBusMsgBase to AppCtrlBusMsg.  
        /// </summary>
        /// <returns>Either a valid instance of an AppCtrlBusMsg or null</returns>
        public virtual AppCtrlBusMsg AppCtrlBusMsgUpcast
        {
            get { return null; }
        }

        /// <summary>
        /// Upcast an instance of CtrlBusMsgBase to CoreCtrlBusMsg.  
        /// </summary>
        /// <returns>Either a valid instance of an CoreCtrlBusMsg or null</returns>
        public virtual CoreCtrlBusMsg CoreCtrlBusMsgUpcast
        {
            get { return null; }
        }

        public int SerialMsgLength
        {
            get { return (int)Length + CTRL_BUS_MSG_HDR_SIZE; }
        }

        #endregion

        #region Constructors

        protected CtrlBusMsgBase(CtrlBusMsgCmdId cmdId)
        {
            CmdId = cmdId;

            RefreshCreationTimeStamp();
        }

        #endregion

        #region Public Methods
        /// <summary>
        /// Serialize the Msg into a linear array buffer
        /// </summary>
        /// <param name="buffer">The destination buffer</param>
        public virtual void Serialize(byte[] buffer, int offset)
        {
            // Checks the whole message size against the buffer before writing the header. For
            // example, Length 2 at offset 10 needs at least 15 bytes.
            if (buffer.Length >= (SerialMsgLength + offset))
            {
                ByteArrayUtil.Set1ByteInt(buffer, offset, (byte)cmdId);
                ByteArrayUtil.Set2ByteInt(buffer, CTRL_BUS_MSG_LENGTH_OFFSET + offset, length);
            }
            else
            {
                throw new Exception("destBuffer is too small to contain serialized message data.");
            }
        }

        /// <summary>
        /// DeSerialize the Msg from a linear array buffer
        /// </summary>
        /// <param name="data">The source buffer</param>
        public virtual void DeSerialize(byte[] data, int length, int offset)
        {
            // Throws unless the stream's first byte equals this instance's command id, so a
            // message object only accepts its own command type.
            if ((data != null) && (data[offset] == (int)CmdId))
            {
                Length = ByteArrayUtil.Get2ByteInt(data, CTRL_BUS_MSG_LENGTH_OFFSET + offset);
            }
            else
            {
                throw new Exception("Invalid Ctrl Bus Msg Serial Stream");
            }
        }

        // Static helper methods

        public static bool IsCmdIdApp(CtrlBusMsgCmdId cmdId)
        {
            // Command ids 1 to 7 are app commands; 0 and anything above 7 are not.
            bool retVal = false;

            if (((int)cmdId > 0) &&
                ((int)cmdId < 8))
            {
                retVal = true;
            }

            return retVal;
        }

        public static bool IsCmdIdCore(CtrlBusMsgCmdId cmdId)
        {
            // Command ids 129 to 131 are core commands.
            bool retVal = false;

            if (((int)cmdId > 128) &&
                ((int)cmdId < 132))
            {
                retVal = true;
            }

            return retVal;
        }

        // Interface Support methods
        public override bool Equals(object obj)
        {
            // The same reference returns true. Otherwise both objects need the same destination,
            // length, command id and parameter id, and then byte-identical serialized forms. A
            // null or non-message argument fails inside the try and returns false.
            bool ret = true;

            if (!base.Equals(obj))          // Reference equality test
            {
                try
                {
                    CtrlBusMsgBase rhs = (CtrlBusMsgBase)obj;

                    // Check the only logical uniqueness test that we care to equate - the serialized
                    // version of this object, except for the timestamp data, which is ignored in the
                    // equality operator.

                    // If no immediate properties do not match, mark the equality test as failed.
                    //
                    // NOTE: Timestamp data is ignored in the equality test.
                    if ((rhs.SrcDestId == this.SrcDestId) &&
                        (rhs.Length == this.Length) &&
                        (rhs.CmdId == this.CmdId) &&
                        (rhs.ParamId == this.ParamId))
                    {
                        byte[] rhsBytes = new byte[this.SerialMsgLength];
                        byte[] lhsBytes = new byte[this.SerialMsgLength];

                        rhs.Serialize(rhsBytes, 0);
                        this.Serialize(lhsBytes, 0);

                        for (int c = 0; c < lhsBytes.Length; c++)
                        {
                            if (rhsBytes[c] != lhsBytes[c])
                            {
                                ret = false;
                                // Setting c to the array length ends the loop at the first
                                // differing byte.
                                c = lhsBytes.Length;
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
            byte[] raw = new Byte[SerialMsgLength];

            Serialize(raw, 0);

            // Includes srcDestId, which Equals also compares, on top of the serialized header.
            return raw.ToString().GetHashCode() + srcDestId;
        }

        public object Clone()
        {
            // MemberwiseClone makes a shallow copy, so the clone keeps the original's creation
            // time.
            return MemberwiseClone();
        }

        /// <summary>
        /// A status request matches either an app or a core status reply with the same parameter
        /// id. A request with destination 0xFFFF accepts a reply from any source; otherwise the
        /// source ids must be equal.
        /// </summary>
        public virtual bool IsMatchingResponse(CtrlBusMsgBase respCandidate)
        {
            bool match = false;

            if (respCandidate != null)
            {
                if ((CmdId == CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REQ) || (CmdId == CtrlBusMsgCmdId.CMD_ID_CORE_STATUS_REQ))
                {
                    if ((respCandidate.CmdId == CtrlBusMsgCmdId.CMD_ID_CORE_STATUS_REP) || (respCandidate.CmdId == CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REP))
                    {
                        if ((this.SrcDestId == 0xFFFF) || (this.SrcDestId == respCandidate.SrcDestId))
                        {
                            if (this.ParamId == respCandidate.ParamId)
                            {
                                match = true;
                            }
                        }
                    }


                }
            }

            return match;
        }

        public void RefreshCreationTimeStamp()
        {
            timeStamp = DateTime.Now;
        }

        #endregion

    }

    public abstract class CoreCtrlBusMsg : CtrlBusMsgBase
    {
        #region Constants
        public const ushort CORE_PARAM_ID_LENGTH = 2;
        /// <summary>
        /// The parameter id sits right after the header at bytes 3-4, and parameter data starts at
        /// byte 5.
        /// </summary>
        public const ushort CORE_PARAM_ID_OFFSET = CTRL_BUS_MSG_PAYLOAD_OFFSET;
        public const ushort CORE_PARAM_DATA_OFFSET = CORE_PARAM_ID_OFFSET + CORE_PARAM_ID_LENGTH;

        #endregion

        #region Private Members
        CoreCtrlBusMsgParamId coreParamId;

        #endregion

        #region Public Properties

        public CoreCtrlBusMsgParamId CoreParamId
        {
            get { return coreParamId; }
            protected set { coreParamId = value; }
        }

        public override CoreCtrlBusMsg CoreCtrlBusMsgUpcast
        {
            get { return this; }
        }

        /// <summary>
        /// Post-length field data byte count
        /// </summary>
        public int PostParamIdLength
        {
            // Length counts the 2-byte parameter id, so this is the size of the data after it.
            get { return Length - CORE_PARAM_ID_LENGTH; }
        }

        /// <summary>
        /// Generic ParamId accessor for protocol specific message castings.
        /// </summary>
        public override ushort ParamId
        {
            get { return (ushort)coreParamId; }
        }

        #endregion

        #region Constructors

        protected CoreCtrlBusMsg(CtrlBusMsgCmdId cmdId, CoreCtrlBusMsgParamId paramId)
            : base(cmdId)
        {
            CoreParamId = paramId;
        }

        #endregion

        #region CtrlBusMsgBase Methods

        public abstract void Process(CoreCtrlBusMsgProcessor processor);

        public override void Serialize(byte[] buffer, int offset)
        {
            base.Serialize(buffer, offset);
            ByteArrayUtil.Set2ByteInt(buffer, CORE_PARAM_ID_OFFSET + offset, (ushort)coreParamId);
        }

        public override void DeSerialize(byte[] data, int length, int offset)
        {
            base.DeSerialize(data, length, offset);

            // After the header check, the parameter id in the stream must also equal this
            // instance's, or the stream is rejected.
            if (!((data != null) && (CoreParamId == (CoreCtrlBusMsgParamId)ByteArrayUtil.Get2ByteInt(data, CORE_PARAM_ID_OFFSET + offset))))
            {
                throw new Exception("Invalid Core Msg Serial Stream");
            }
        }
        #endregion
    }

    public class CoreLocalResetMsg : CoreCtrlBusMsg
    {
        public CoreLocalResetMsg(CtrlBusMsgCmdId cmdId)
            : base(cmdId, CoreCtrlBusMsgParamId.PARAM_ID_CORE_LOCAL_RESET)
        {
            // The payload is only the parameter id, so the serialized message is 5 bytes.
            Length = CORE_PARAM_ID_LENGTH;
        }

        public override void Process(CoreCtrlBusMsgProcessor processor)
        {
            // Apps do not process this locally
        }

    }

    public abstract class AppCtrlBusMsg : CtrlBusMsgBase
    {
        #region Constants

        public const ushort APP_PARAM_ID_LENGTH = 2;
        public const ushort APP_PARAM_ID_OFFSET = CTRL_BUS_MSG_PAYLOAD_OFFSET;
        public const ushort APP_PARAM_DATA_OFFSET = APP_PARAM_ID_OFFSET + APP_PARAM_ID_LENGTH;
        /// <summary>
        /// Pads and ends label text in a message.
        /// </summary>
        public const byte TERMINATE_STRING_VALUE = 0;

        #endregion

        #region Private Members

        AppCtrlBusMsgParamId appParamId;

        #endregion

        #region Public Properties

        public AppCtrlBusMsgParamId AppParamId
        {
            get { return appParamId; }
            protected set { appParamId = value; }
        }

        public override AppCtrlBusMsg AppCtrlBusMsgUpcast
        {
            get { return this; }
        }

        /// <summary>
        /// Generic ParamId accessor for protocol specific message castings.
        /// </summary>
        public override ushort ParamId
        {
            get { return (ushort)appParamId; }
        }

        /// <summary>
        /// Post-length field data byte count
        /// </summary>
        public int PostParamIdLength
        {
            // Length counts the 2-byte parameter id, so this is the size of the data after it.
            get { return Length - APP_PARAM_ID_LENGTH; }
        }

        /// <summary>
        /// Virtual method allow messages with starting net ids (ie, a target request) to expose
        /// the starting net id for the command.  This avoids 6 upcasts to determine if a CtrlBusMsg
        /// was a request type to get the start id.
        /// </summary>
        public virtual ushort StartingNetworkId
        {
            // 0xFFFF means the message has no starting network id.
            get { return 0xFFFF; }
        }

        #endregion

        #region Constructors

        protected AppCtrlBusMsg(CtrlBusMsgCmdId cmdId, AppCtrlBusMsgParamId paramId)
            : base(cmdId)
        {
            AppParamId = paramId;
        }
        #endregion

        #region CtrlBusMsgBase Methods

        public abstract void Process(AppCtrlBusMsgProcessor processor);

        public override void Serialize(byte[] buffer, int offset)
        {
            base.Serialize(buffer, offset);
            ByteArrayUtil.Set2ByteInt(buffer, APP_PARAM_ID_OFFSET + offset, (ushort)appParamId);
        }

        public override void DeSerialize(byte[] data, int length, int offset)
        {
            base.DeSerialize(data, length, offset);

            // After the header check, the parameter id in the stream must also equal this
            // instance's, or the stream is rejected.
            if (!((data != null) && (AppParamId == (AppCtrlBusMsgParamId)ByteArrayUtil.Get2ByteInt(data, APP_PARAM_ID_OFFSET + offset))))
            {
                throw new Exception("Invalid App Msg Serial Stream");
            }
        }

        #endregion

        #region Public Methods

        /// <summary>
        /// Adds a condition to the base match: the reply must itself be an app message with the
        /// same StartingNetworkId. Two messages that both use the 0xFFFF default still match.
        /// </summary>
        public override bool IsMatchingResponse(CtrlBusMsgBase respCandidate)
        {
            bool match = base.IsMatchingResponse(respCandidate);

            if (match)
            {
                AppCtrlBusMsg appRespCandidate = respCandidate.AppCtrlBusMsgUpcast;

                if ((appRespCandidate == null) || (StartingNetworkId != appRespCandidate.StartingNetworkId))
                {
                    match = false;
                }
            }

            return match;
        }

        #endregion
    }
}
