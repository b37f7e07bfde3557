/*
 * Turns a received ctrl bus packet into the matching core message object. A static dictionary maps
 * each core parameter ID to a delegate that builds the message from the packet's command ID, and
 * it is filled on first use. CreateCoreCtrlBusMsg looks up the packet's parameter ID, builds the
 * message, copies the source/destination ID and then decodes the payload. An unknown parameter ID
 * gives null. Any failure while building or decoding is rethrown with the packet's details.
 */
using System;
using System.Collections.Generic;
using Pro64ANetCom.ManagedPkt;

namespace Pro64ANetCom.CtrlBusMsg
{
    static class CoreCtrlBusMsgFactory
    {
        public delegate CoreCtrlBusMsg CreateCoreCtrlBusMsgDelegate(CtrlBusManagedPkt pkt);
        /// <summary>
        /// This is shared static state, built the first time CreateCoreCtrlBusMsg runs.
        /// </summary>
        static Dictionary<CoreCtrlBusMsgParamId, CreateCoreCtrlBusMsgDelegate> creatorDictionary;

        /// <summary>
        /// Initialize ctrl bus message factory listing the message classes it can create.
        /// </summary>
        private static void initDictionary()
        {
            creatorDictionary = new Dictionary<CoreCtrlBusMsgParamId, CreateCoreCtrlBusMsgDelegate>();
            // Each delegate passes only the command ID to the constructor, and the payload is
            // decoded later by the caller. Dictionary.Add throws on a duplicate key, so each
            // parameter ID may appear only once.
            creatorDictionary.Add(CoreCtrlBusMsgParamId.PARAM_ID_CORE_ENUM_DEVICE_ID, 
                delegate(CtrlBusManagedPkt pkt) { return new CoreEnumDeviceIdMsg(pkt.MsgCmdId); });
			creatorDictionary.Add(CoreCtrlBusMsgParamId.PARAM_ID_CORE_CODE_UPDATE_PREPARE,
				delegate(CtrlBusManagedPkt pkt) { return new CoreCodeUpdatePrepareMsg(pkt.MsgCmdId); });
            creatorDictionary.Add(CoreCtrlBusMsgParamId.PARAM_ID_CORE_LARGEST_ASSIGNED_DEVICE_ID,
                delegate(CtrlBusManagedPkt pkt) { return new CoreLargestEnumDeviceIdMsg(pkt.MsgCmdId); });
            creatorDictionary.Add(CoreCtrlBusMsgParamId.PARAM_ID_CORE_ENUM_DEVICE_COUNT,
                delegate(CtrlBusManagedPkt pkt) { return new CoreEnumeratedDeviceCtMsg(pkt.MsgCmdId); });
            creatorDictionary.Add(CoreCtrlBusMsgParamId.PARAM_ID_CORE_PEER_CONNECT,
                delegate (CtrlBusManagedPkt pkt) { return new CorePeerConnectMsg(pkt.MsgCmdId); });
            creatorDictionary.Add(CoreCtrlBusMsgParamId.PARAM_ID_CORE_PEER_DISCONNECT,
                delegate (CtrlBusManagedPkt pkt) { return new CorePeerDisconnectMsg(pkt.MsgCmdId); });
        }

        /// <summary>
        /// CoreCtrlBusMsg factory. Interrogates CtrlBusManagedPkt to determine which CoreCtrlBusMsg
        /// to create (factory pattern).
        /// </summary>
        /// <param name="cbmPkt">packet from which to create a CtrlBusMsg message instance</param>
        public static CoreCtrlBusMsg CreateCoreCtrlBusMsg(CtrlBusManagedPkt cbmPkt)
        {
            CoreCtrlBusMsg msgObj = null;
            // The table is filled on first use, before any lookup.
            if (creatorDictionary == null) initDictionary();

            // Invoke construction of type-specific object
            CreateCoreCtrlBusMsgDelegate createDel;
            // A parameter ID with no entry skips creation, and the method returns null without
            // throwing.
            if (creatorDictionary.TryGetValue(cbmPkt.CoreMsgParamId, out createDel))
            {
                try
                {
                    // The order is construct, set the ID, then decode the payload from
                    // PayloadOffset for PayloadLength bytes.
                    msgObj = createDel(cbmPkt);
                    msgObj.SrcDestId = cbmPkt.SrcDestId;
                    msgObj.DeSerialize(cbmPkt.PktData, cbmPkt.PayloadLength, cbmPkt.PayloadOffset);
                }
                catch (Exception e)
                {
                    msgObj = null;
                    // The error text reads like "Erred CoreCtrlBusMsg from Network Id 001A (Cmd Id
                    // = …, Length = 0009, Param Id = …). " followed by the inner message. Network
                    // ID and length are shown as 4-digit hex, and the original exception is kept
                    // as the inner exception.
                    string s = "Erred CoreCtrlBusMsg from Network Id ";
                    s += cbmPkt.SrcDestId.ToString("X4");
                    s += " (Cmd Id = ";
                    s += cbmPkt.MsgCmdId.ToString();
                    s += ", Length = ";
                    s += cbmPkt.MsgLength.ToString("X4");
                    s += ", Param Id = ";
                    s += cbmPkt.CoreMsgParamId.ToString();
                    s += "). ";
                    s += e.Message;
                    throw new System.Exception(s, e);
                }
            }

            return msgObj;
        }
    }

}
