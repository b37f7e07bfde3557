/*
 * Turns received control bus messages into calls on the application or core message processor; the
 * messages arrive as changes of the local RxCtrlBusMsg data item. A failure while processing is
 * caught and written to the local LogDebugMsg item instead of propagating. After a get-parameter
 * reply is handled, the matching entry is removed from the outstanding status request list. That
 * list is also emptied on start and on stop.
 */
using System;

using Pro64ANetCom.CtrlBusMsg;
using Pro64ANetUtil;

namespace Pro64AnetNim.NetworkMode
{
    /// <summary>
    /// This state machine process CtrlBusMsg received from the network.
    /// </summary>
    public class RxMessageProcessorMgr : DataStoreChangeProcessor
    {
        /// <summary>
        /// Static, so all instances share one pair of processors, and every Initialize call
        /// initializes them again.
        /// </summary>
        private static AppCtrlBusMsgRxProcessor appMsgRxProc = new AppCtrlBusMsgRxProcessor();
        private static CoreCtrlBusMsgRxProcessor coreMsgRxProc = new CoreCtrlBusMsgRxProcessor();

        /// <summary>
        /// This implementation of Init registers a change handler for incoming CtrlBusMsg.
        /// </summary>
        /// <param name="apiObj">The API Interface object</param>
        public override void Initialize(Pro64AnetNimApi apiObj)
        {
            base.Initialize(apiObj);
            // Subscribes to the Local data store's change event; base.Initialize must run first so
            // that Root can be resolved later.
            apiObj.DS.Local.DataItemChangedEvent.AddEventHandler(this);
            _currentChangedHandler.Add("RxCtrlBusMsg", rxCtrlBusMsgChanged);

            appMsgRxProc.Initialize(apiObj);
            coreMsgRxProc.Initialize(apiObj);
        }

        public override void StartProcessing()
        {
            base.StartProcessing();
            // Dropping requests recorded before a restart keeps old entries from matching new
            // replies.
            Root.Local.OutstandingStatusRequestMsgs.Clear();
        }

        public override void StopProcessing()
        {
            base.StopProcessing();
            Root.Local.OutstandingStatusRequestMsgs.Clear();
        }

        private static void rxCtrlBusMsgChanged(IDataItem di, IDataItemChangeEventArgs e)
        {
            CtrlBusMsgBase msg = (CtrlBusMsgBase)e.CurrentValue;

            // A message is handled as an application message when its app upcast is non-null; the
            // core path is tried only when it is null.
            AppCtrlBusMsg appMsg = msg.AppCtrlBusMsgUpcast;
            CoreCtrlBusMsg coreMsg = msg.CoreCtrlBusMsgUpcast;

            if(appMsg != null)
            {
                try
                {
                    appMsgRxProc.ReceiveAppCtrlBusMsg(appMsg);
                }
                catch(Exception ex)
                {
                    String msgStr = "Error while processing AppCtrlBusMsg from Network Id ";
                    // The network id is printed as four hex digits, so 0x12 becomes "0012".
                    msgStr += msg.SrcDestId.ToString("X4");
                    msgStr += " (Cmd Id = ";
                    msgStr += msg.CmdId.ToString();
                    msgStr += ", Param Id = ";
                    msgStr += msg.ParamId;
                    msgStr += "). ";
                    msgStr += ex.Message;

                    ((RootDataStore)di.Parent.Root).Local.LogDebugMsg.CurrentValue = msgStr;
                }
            }
            else if (coreMsg != null)
            {
                try
                {
                    coreMsgRxProc.ReceiveCoreCtrlBusMsg(coreMsg);
                }
                catch (Exception ex)
                {
                    String msgStr = "Error while processing CoreCtrlBusMsg from Network Id ";
                    msgStr += msg.SrcDestId.ToString("X4");
                    msgStr += " (Cmd Id = ";
                    msgStr += msg.CmdId.ToString();
                    msgStr += ", Param Id = ";
                    msgStr += msg.ParamId;
                    msgStr += "). ";
                    msgStr += ex.Message;

                    ((RootDataStore)di.Parent.Root).Local.LogDebugMsg.CurrentValue = msgStr;
                }
            }

            // Only get-parameter messages are treated as replies that can settle an outstanding
            // status request.
            if ((msg.CmdId == CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REP) || (msg.CmdId == CtrlBusMsgCmdId.CMD_ID_CORE_STATUS_REP))
            {
                // Scans from the newest entry back and removes only the first match it finds, so a
                // second identical request stays outstanding for a later reply. The backward order
                // also keeps RemoveAt from shifting entries not yet visited.
                for (int i = ((RootDataStore)di.Parent.Root).Local.OutstandingStatusRequestMsgCt - 1; i >= 0; i--)
                {
                    CtrlBusMsgBase m = ((RootDataStore)di.Parent.Root).Local.OutstandingStatusRequestMsgs.CurrentValue[i];
                    if (m.IsMatchingResponse(msg) == true)
                    {
                        ((RootDataStore)di.Parent.Root).Local.OutstandingStatusRequestMsgs.CurrentValue.RemoveAt(i);

                        // Terminate for loop by brute force.
                        i = -1;
                    }
                }
            }
        }
    }
}
