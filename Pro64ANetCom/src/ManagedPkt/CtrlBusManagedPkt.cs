/*
 * Wraps one serialized control bus message in a managed packet on the CTRL_BUS data pipe. The
 * packet comes either from checked received bytes or from serializing a message into a new packet
 * at PayloadOffset. The getters read the message header straight from PktData: command id byte,
 * 2-byte length, then a 2-byte parameter id read as app or core by the command id. The source or
 * destination id is kept in srcDestId and travels in the packet's payload length entry: it is read
 * from there on receive and written back there by Serialize.
 */
using System;
using Pro64ANetUtil;
using Pro64ANetCom.CtrlBusMsg;

namespace Pro64ANetCom.ManagedPkt
{
    internal class CtrlBusManagedPkt : ManagedPktBase
	{
        public override ushort SrcDestId
        {
            get
            {
                return srcDestId;
            }
            set
            {
                srcDestId = value;
            }
        }

        /// <summary>
        /// Returns this, so code holding the base type can reach the control bus getters.
        /// </summary>
        public override CtrlBusManagedPkt CtrlBusMangedPktUpcast
        {
            get
            {
                return this;
            }
        }

        /// <summary>
        /// CmdId of ctrl bus msg inside this pkt
        /// </summary>
        public CtrlBusMsgCmdId MsgCmdId
        {
            get 
            {
                // Reads live from PktData, so the value follows any later change to the packet
                // bytes.
                return (CtrlBusMsgCmdId) PktData[PayloadOffset];
            }
        }

        /// <summary>
        /// Length of ctrl bus msg inside this pkt
        /// </summary>
        public ushort MsgLength
        {
            get 
            {
                return ByteArrayUtil.Get2ByteInt(PktData, (PayloadOffset + 1));
            }
        }

        /// <summary>
        /// Valid only for App msg cmd
        /// </summary>
        public AppCtrlBusMsgParamId AppMsgParamId
        {
            get 
            {
                // The invalid sentinel is returned for non-app commands, so bytes holding a core
                // parameter id are never read as an app id.
                AppCtrlBusMsgParamId paramId = AppCtrlBusMsgParamId.PARAM_ID_APP_INVALID;

                if (CtrlBusMsgBase.IsCmdIdApp(MsgCmdId))
                {
                    paramId = (AppCtrlBusMsgParamId) ByteArrayUtil.Get2ByteInt(PktData, PayloadOffset + 3);
                }

                return paramId;
            }
        }

        /// <summary>
        /// Valid only for Core msg cmd
        /// </summary>
        public CoreCtrlBusMsgParamId CoreMsgParamId
        {
            get 
            {
                CoreCtrlBusMsgParamId paramId = CoreCtrlBusMsgParamId.PARAM_ID_CORE_INVALID;

                if (CtrlBusMsgBase.IsCmdIdCore(MsgCmdId))
                {
                    paramId = (CoreCtrlBusMsgParamId)ByteArrayUtil.Get2ByteInt(PktData, PayloadOffset + 3);
                }

                return paramId;
            }
        }

        /// <summary>
        /// 0xFFFF holds only until a constructor assigns the real id.
        /// </summary>
        ushort srcDestId = 0xFFFF;

        public CtrlBusManagedPkt(byte[] pktData, int dataLen) : base(pktData, dataLen)
        {
            if (PktDataPipeId != ManagedPktDataPipeId.CTRL_BUS)
            {
                // The pipe id is reset to DATA_PIPE_START before throwing.
                PktDataPipeId = ManagedPktDataPipeId.DATA_PIPE_START;

                throw new Exception("Incorrect data for Pkt type.");
            }
            else
            {
                // MsgLength counts from after the 3-byte command and length header, so MsgLength 6
                // needs a dataLen of at least 9.
                if (pktData == null || dataLen < 3 ||
                    dataLen < (MsgLength + 3))
                {
                    throw new Exception("Incorrect data length for Pkt type.");
                }
            }

            srcDestId = PktPayloadLengthEntry;
        }

        public CtrlBusManagedPkt(Pro64ANetCom.CtrlBusMsg.CtrlBusMsgBase msg)
            : base(ManagedPktDataPipeId.CTRL_BUS, msg.SerialMsgLength)
        {
            // The message writes straight into the packet buffer, which the base sized from
            // SerialMsgLength.
            msg.Serialize(PktData, (int) PayloadOffset);

            srcDestId = msg.SrcDestId;
        }

        public override void Process(ManagedPktProcessor processor)
        {
            processor.ProcessCtrlBusManagedPkt(this);
        }

        public override byte[] Serialize()
        {
            // Puts srcDestId into the payload length entry before the base builds the bytes, so a
            // changed SrcDestId is what gets sent.
            PktPayloadLengthEntry = srcDestId;

            return base.Serialize();
        }
	}
}
