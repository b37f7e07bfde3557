/*
 * Turns a decoded frame into a typed packet object by looking up its first byte as a pipe id in a
 * table of constructors. Control-bus and firmware-update messages are also wrapped in packets here
 * for sending. The table is built on first use. Unknown pipe ids and constructor exceptions both
 * give null, so callers only need a null check.
 */
using System.Collections.Generic;

using Pro64ANetCom;
using Pro64ANetCom.CtrlBusMsg;
using Pro64ANetCom.CodeUpdateMsg;

namespace Pro64ANetCom.ManagedPkt
{
    internal static class ManagedPktFactory
    {
        public delegate ManagedPktBase CreateManagedPktDelegate(byte[] data, int dataLen);

        /// <summary>
        /// Maps each pipe id to a constructor; it stays null until the first call to the byte-array
        /// overload.
        /// </summary>
        static Dictionary<ManagedPktDataPipeId, CreateManagedPktDelegate> creatorDictionary;

        /// <summary>
        /// Both bootloader directions build the same packet type. The five special pipes keep only
        /// the type byte and ignore the rest of the frame.
        /// </summary>
        private static void initDictionary()
        {
            creatorDictionary = new Dictionary<ManagedPktDataPipeId, CreateManagedPktDelegate>();
            creatorDictionary.Add(ManagedPktDataPipeId.LOCAL_USE, (data, dataLen) => { return new LocalUseManagedPkt(data, dataLen); });
            creatorDictionary.Add(ManagedPktDataPipeId.CTRL_BUS, (data, dataLen) => { return new CtrlBusManagedPkt(data, dataLen); });
            creatorDictionary.Add(ManagedPktDataPipeId.DEDICATED_SERIAL_FROM_BOOTLOADER, (data, dataLen) => { return new DedicatedSerialManagedPkt(data, dataLen); });
            creatorDictionary.Add(ManagedPktDataPipeId.DEDICATED_SERIAL_TO_BOOTLOADER, (data, dataLen) => { return new DedicatedSerialManagedPkt(data, dataLen); });
            creatorDictionary.Add(ManagedPktDataPipeId.CONNECTED, (data, dataLen) => { return new SpecialManagedPkt((ManagedPktDataPipeId)data[0]); });
            creatorDictionary.Add(ManagedPktDataPipeId.READY_CTS, (data, dataLen) => { return new SpecialManagedPkt((ManagedPktDataPipeId)data[0]); });
            creatorDictionary.Add(ManagedPktDataPipeId.CONNECTION_RESET, (data, dataLen) => { return new SpecialManagedPkt((ManagedPktDataPipeId)data[0]); });
            creatorDictionary.Add(ManagedPktDataPipeId.VDC_SESSION_FAILURE, (data, dataLen) => { return new SpecialManagedPkt((ManagedPktDataPipeId)data[0]); });
            creatorDictionary.Add(ManagedPktDataPipeId.CTRL_BUS_BUSY, (data, dataLen) => { return new SpecialManagedPkt((ManagedPktDataPipeId)data[0]); });
            creatorDictionary.Add(ManagedPktDataPipeId.COM_PORT_ECHO_REQUEST, (data, dataLen) => { return new EchoManagedPkt(data, dataLen); });
            creatorDictionary.Add(ManagedPktDataPipeId.COM_PORT_ECHO_RESPONSE_REQUEST_BAD, (data, dataLen) => { return new EchoManagedPkt(data, dataLen); });
            creatorDictionary.Add(ManagedPktDataPipeId.COM_PORT_ECHO_RESPONSE_REQUEST_GOOD, (data, dataLen) => { return new EchoManagedPkt(data, dataLen); });
        }
        
        public static ManagedPktBase CreateManagedPkt(byte[] data, int dataLen)
        {
            ManagedPktBase retMsg = null;

            if (creatorDictionary == null)
            {
                initDictionary();
            }

            CreateManagedPktDelegate createMsg;

            // Looks up the pipe id from data[0], checking the array's length rather than dataLen.
            // An id with no table entry returns null without calling any constructor.
            if ((data.Length > 0) && creatorDictionary.TryGetValue((ManagedPktDataPipeId)data[0], out createMsg))
            {
                try
                {
                    retMsg = createMsg(data, dataLen);
                }
                catch
                {
                    // A frame that a packet constructor rejects by throwing is reported as null,
                    // the same as an unknown id.
                    retMsg = null;
                }
            }

            return retMsg;
        }

        public static ManagedPktBase CreateManagedPkt(CtrlBusMsgBase msg)
        {
            ManagedPktBase retMsg;

            // Destination 0xFFFF, the message default, gives a local-use packet; any other
            // destination goes on the control bus.
            if (msg.SrcDestId != 0xFFFF)
            {
                retMsg = new CtrlBusManagedPkt(msg);
            }
            else
            {
                retMsg = new LocalUseManagedPkt(msg);
            }

            return retMsg;
        }

        public static ManagedPktBase CreateManagedPkt(CodeUpdateMsgBase msg)
        {
            return new DedicatedSerialManagedPkt(msg);
        }
    }
}
