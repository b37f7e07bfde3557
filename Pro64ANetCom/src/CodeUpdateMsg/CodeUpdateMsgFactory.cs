/*
 * Turns a received dedicated serial packet into a typed code-update message. A table from message
 * ID to creator is built on the first call. Each creator returns a fresh message, which then takes
 * the packet's SrcDestId and parses the payload. IsRxMsgHeaderValid separately screens a raw byte
 * list by its first byte.
 */
using System;
using System.Collections.Generic;
using Pro64ANetUtil;
using Pro64ANetCom.ManagedPkt;

namespace Pro64ANetCom.CodeUpdateMsg
{
    internal static class CodeUpdateMsgFactory
    {
        public delegate CodeUpdateMsgBase CreateCodeUpdateMsgDelegate(DedicatedSerialManagedPkt pkt);
        private static Dictionary<CodeUpdateMsgId, CreateCodeUpdateMsgDelegate> creatorDictionary;

        private static void initDictionary()
        {
            creatorDictionary = new Dictionary<CodeUpdateMsgId, CreateCodeUpdateMsgDelegate>();
            
            // The creators ignore their packet argument, and all parsing happens later in
            // DeSerialize; Dictionary.Add throws if an ID is added twice.
            creatorDictionary.Add(CodeUpdateMsgId.APP_CONTINUE, delegate(DedicatedSerialManagedPkt pkt) { return new AppContinueCodeUpdateMsg(); });
            creatorDictionary.Add(CodeUpdateMsgId.BEGIN_UPDATE, delegate(DedicatedSerialManagedPkt pkt) { return new BeginUpdateCodeUpdateMsg(); });
            creatorDictionary.Add(CodeUpdateMsgId.ERROR_CRC, delegate(DedicatedSerialManagedPkt pkt) { return new ErrorCRCCodeUpdateMsg(); });
            creatorDictionary.Add(CodeUpdateMsgId.ERROR_OK, delegate(DedicatedSerialManagedPkt pkt) { return new ErrorOKCodeUpdateMsg(); });
            creatorDictionary.Add(CodeUpdateMsgId.DEVICE_INFO_REQ, delegate(DedicatedSerialManagedPkt pkt) { return new DeviceInfoRequestCodeUpdateMsg(); });
            creatorDictionary.Add(CodeUpdateMsgId.DEVICE_INFO_STATUS, delegate(DedicatedSerialManagedPkt pkt) { return new DeviceInfoStatusCodeUpdateMsg(); });
        }
		
		public static CodeUpdateMsgBase CreateCodeUpdateMsg(DedicatedSerialManagedPkt dsmPkt)
		{
			CodeUpdateMsgBase msg = null;
			
			if (creatorDictionary == null)
            {
                initDictionary();
            }
			
			CreateCodeUpdateMsgDelegate funcPtr;
			// IDs with no creator, such as INVALID, return null without an exception.
			if (creatorDictionary.TryGetValue(dsmPkt.MsgId, out funcPtr))
			{
				try
				{
					msg = funcPtr(dsmPkt);
					msg.SrcDestId = dsmPkt.SrcDestId;
					msg.DeSerialize(dsmPkt.PktData, dsmPkt.PayloadLength,dsmPkt.PayloadOffset);
				}
				catch (Exception e)
				{
					msg = null;
					string errMsg = "Erred CodeUpdateMsg from Network Id ";
                    errMsg += dsmPkt.SrcDestId.ToString("X4");
					errMsg += " (Msg Id = ";
					errMsg += dsmPkt.MsgId.ToString();
					errMsg += ", Length = ";
					errMsg += dsmPkt.PayloadLength.ToString("X4");
					errMsg += "). ";
					errMsg += e.Message;

					// Example text: Erred CodeUpdateMsg from Network Id 0012 (Msg Id = ERROR_CRC,
					// Length = 0004). followed by the inner message, which also stays attached as
					// InnerException.
					throw new Exception(errMsg,e);
				}
			}
			return msg;
		}
    
        public static bool IsRxMsgHeaderValid(List<byte> data)
        {
            bool ret = false;
            // An empty list is never valid; only the first byte is examined, and only ERROR_OK,
            // ERROR_CRC and DEVICE_INFO_STATUS pass.
            if (data.Count > 0)
            {
                switch ((CodeUpdateMsgId) data[0])
                {
                    case CodeUpdateMsgId.DEVICE_INFO_STATUS:
                    case CodeUpdateMsgId.ERROR_CRC:
                    case CodeUpdateMsgId.ERROR_OK:
                        ret = true;
                        break;
                    default:
                        break;
                }
            }
            return ret;
        }
    }
}
