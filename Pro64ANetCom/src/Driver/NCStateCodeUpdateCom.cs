/*
 * Exchanges code-update traffic: each pass reads the port, turns the front of the queue into at
 * most one response message for the caller, then writes at most one pending packet. While no
 * update packet has been sent, the connection query is re-sent each second to draw replies. If no
 * recognized message arrives before the timeout, control returns to connection resolution.
 */
using System;

using Pro64ANetCom.CodeUpdateMsg;

namespace Pro64ANetCom.Driver
{
    class NCStateCodeUpdateCom : NCState
    {
        static Byte[] _queryData = { 0x00, 0x01, 0x09, 0x00 };
        /// <summary>
        /// Checked in whole seconds &gt; 3, so 4 whole seconds without a recognized message end
        /// this state.
        /// </summary>
        const Int32 CONNECTION_TIMEOUT = 3;

        DateTime _lastRxMsgTime = new DateTime(0);
        /// <summary>
        /// Set when a packet whose first byte is 0x03 is written, and reset only on entering the
        /// state; while it is set, the periodic query is not sent.
        /// </summary>
        Boolean _codeUpdateInProgress = false;

        public NCStateCodeUpdateCom(NetworkComStateMachine stateMachine) :
            base("StateCodeUpdateCom", stateMachine, false)
        {
        }

        protected override void OnEnterState()
        {
            _lastRxMsgTime = DateTime.Now;
            _codeUpdateInProgress = false;

            ProcessState();
        }

        protected override void OnProcessState()
        {
            base.OnProcessState();

            TimeSpan elapsedTime = DateTime.Now - _lastRxMsgTime;

            if ((int)elapsedTime.TotalSeconds > CONNECTION_TIMEOUT)
            {
                Transition("StateResolveConnectionType");
            }
            else
            {
                if (NCParent.RxDataAssemblyQueue.Count > 0)
                {
                    Boolean done = false;
                    // Scans from the front: 0x11 and 0x22 are one-byte replies reported as OK and
                    // CRC-error messages, 0x02 starts an 18-byte device-info reply, and any other
                    // byte is discarded. Example: the queue {05 11 22} drops 05, reports OK and
                    // leaves 22 for the next pass.
                    while(!done)
                    {
                        if (NCParent.RxDataAssemblyQueue.Count > 0)
                        {
                            Byte msgType = NCParent.RxDataAssemblyQueue.Peek();
                            if((msgType == 0x11) || (msgType == 0x22))
                            {
                                CodeUpdateMsgBase codeUpdateResp = null;
                                if (msgType == 0x11)
                                {
                                    codeUpdateResp = new ErrorOKCodeUpdateMsg();
                                }
                                else
                                {
                                    codeUpdateResp = new ErrorCRCCodeUpdateMsg();
                                }

                                if( codeUpdateResp != null )
                                {
                                    ComInterface.ReportPortEvent(NCParent.EventCallBackHandler, NCParent.CallBackHandle,
                                                                 new PortEventData(NCParent.ComPortName, NCParent.ConnectionType, codeUpdateResp,
                                                                 DataType.DATA_TYPE_CODE_UPDATE_MSG));
                                    ++NCParent.RxPkts;
                                }

                                NCParent.RxDataAssemblyQueue.Dequeue();
                                done = true;
                                _lastRxMsgTime = DateTime.Now;
                            }
                            else if (msgType == 0x02)
                            {
                                // With fewer than 18 bytes, the partial reply stays queued and the
                                // loop ends to wait for more data.
                                if (NCParent.RxDataAssemblyQueue.Count >= 18)
                                {
                                    Byte[] data = new Byte[18];
                                    for (Int32 i = 0; i < 18; ++i)
                                    {
                                        data[i] = NCParent.RxDataAssemblyQueue.Dequeue();
                                    }

                                    CodeUpdateMsgBase devInfoRes = new DeviceInfoStatusCodeUpdateMsg();
                                    devInfoRes.DeSerialize(data, data.Length, 0);

                                    if (devInfoRes != null)
                                    {
                                        ComInterface.ReportPortEvent(NCParent.EventCallBackHandler, NCParent.CallBackHandle,
                                                                     new PortEventData(NCParent.ComPortName, NCParent.ConnectionType, devInfoRes,
                                                                     DataType.DATA_TYPE_CODE_UPDATE_MSG));
                                        ++NCParent.RxPkts;
                                    }

                                    _lastRxMsgTime = DateTime.Now;
                                }
                                done = true;
                            }
                            else
                            {
                                NCParent.RxDataAssemblyQueue.Dequeue();
                            }
                        }
                        else
                        {
                            done = true;
                        }
                    }
                }

                // Sending comes after receiving and is limited to one packet per pass; KickTx and
                // the tick supply further passes.
                if (NCParent.PendingTxData.Count > 0)
                {
                    TxPacketData txPktData = NCParent.PendingTxData.Dequeue();
                    if (txPktData.RawData[0] == 0x03)
                    {
                        _codeUpdateInProgress = true;
                    }
                    NCParent.WritePort(txPktData.RawData, txPktData.RawData.Length);
                    ++NCParent.TxPkts;
                }
            }
        }

        protected override void OnExitState()
        {
            NCParent.RxDataAssemblyQueue.Clear();
        }

        protected override void OnProcess200MSecTick()
        {
        }

        protected override void OnProcess1SecTick()
        {
            // After a whole second without a recognized message, the queue is cleared, dropping
            // any partial reply, and the query is re-sent before a pass runs.
            TimeSpan elapsedTime = DateTime.Now - _lastRxMsgTime;

            if (elapsedTime.Seconds > 0)
            {
                NCParent.RxDataAssemblyQueue.Clear();
                sendQuery();
            }

            ProcessState();
        }

        /// <summary>
        /// Skipped once an update has started, so after that point the port carries only the queued
        /// update packets.
        /// </summary>
        void sendQuery()
        {
            if (_codeUpdateInProgress == false)
            {
                NCParent.WritePort(_queryData, _queryData.Length);
            }
        }
    }
}
