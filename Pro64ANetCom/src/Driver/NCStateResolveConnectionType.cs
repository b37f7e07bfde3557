/*
 * Probes the hardware by writing a fixed query and classifying the reply. An 18-byte reply
 * starting with 2 means code-update mode, and one of the two 4-byte replies listed below means
 * network mode; either one sets the connection type and moves to the matching state. Queries
 * repeat until a reply is recognized, driven by the one-second tick.
 */
using System;

namespace Pro64ANetCom.Driver
{
    class NCStateResolveConnectionType : NCState
    {
        static Byte[] _queryData = { 0x00, 0x01, 0x09, 0x00 };
        /// <summary>
        /// Seconds between queries; the check is TimeSpan.Seconds &gt; 2, so a new query goes out
        /// once 3 whole seconds have passed, while 2.9 s gives 2 and keeps waiting.
        /// </summary>
        const Int32 QUERY_TIMEOUT = 2;

        /// <summary>
        /// False until the first query is sent, so bytes that arrive before it are not classified.
        /// </summary>
        Boolean _procRxData = false;
        DateTime _lastQueryTime = new DateTime(0);

        public NCStateResolveConnectionType(NetworkComStateMachine stateMachine) :
            base("StateResolveConnectionType", stateMachine, true)
        {
        }

        protected override void OnEnterState()
        {
            _lastQueryTime = DateTime.Now;
            // Entering reports NO_CONNECTION to the caller while the mode is still unknown; stamping
            // the query time makes the first query wait for the timeout.
            NCParent.ConnectionType = Pro64ANetUtil.ConnectionType.NO_CONNECTION;

            NCParent.RxDataAssemblyQueue.Clear();
            NCParent.PendingTxData.Clear();
            _procRxData = false;

            ProcessState();
        }

        protected override void OnProcessState()
        {
            base.OnProcessState();

            TimeSpan elapsedTime = DateTime.Now - _lastQueryTime;

            if (elapsedTime.Seconds > QUERY_TIMEOUT)
            {
                sendQuery();
                _procRxData = true;
            }
            else
            {
                if (_procRxData)
                {
                    Byte[] data = NCParent.RxDataAssemblyQueue.ToArray();

                    // See if there is enough bytes in the pkt to handle a Code Update packet
                    if (NCParent.RxDataAssemblyQueue.Count >= 18)
                    {
                        if( data[0] == 2 ) // Code Update Packet.
                        {
                            NCParent.ConnectionType = Pro64ANetUtil.ConnectionType.LOCAL_UPDATE_DEVICE_CONNECTED;
                            Transition("StateCodeUpdateCom");
                        }
                    }
                    if (NCParent.RxDataAssemblyQueue.Count >= 4)
                    {
                        // Resp pkt is {00 02 01 00} or {00 02 02 00}
                        if ((data[0] == 0x00) && (data[1] == 0x02))
                        {
                            if ((data[2] == 0x01) || (data[2] == 0x02))
                            {
                                if (data[3] == 0x00)
                                {
                                    NCParent.ConnectionType = Pro64ANetUtil.ConnectionType.NETWORK_DEVICE_CONNECTED;
                                    Transition("StateNetworkCom");
                                }
                            }
                        }
                    }
                }
            }
        }

        /// <summary>
        /// Leftover bytes, including the reply that caused the switch, are dropped so the next
        /// state parses only fresh data.
        /// </summary>
        protected override void OnExitState()
        {
            if (NCParent.RxDataAssemblyQueue.Count > 0)
            {
                NCParent.RxDataAssemblyQueue.Clear();
            }
        }

        protected override void OnProcess200MSecTick()
        {
        }

        protected override void OnProcess1SecTick()
        {
            ProcessState();
        }

        /// <summary>
        /// Purging the driver buffers and the queue before writing means anything queued afterwards
        /// is a reply to this query.
        /// </summary>
        void sendQuery()
        {
             NCParent.ClearPortBuffers();
            if (NCParent.RxDataAssemblyQueue.Count > 0)
            {
                NCParent.RxDataAssemblyQueue.Clear();
            }
            NCParent.WritePort(_queryData, _queryData.Length);
            _lastQueryTime = DateTime.Now;
        }
    }
}
