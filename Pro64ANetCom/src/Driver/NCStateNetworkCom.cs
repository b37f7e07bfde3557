/*
 * Runs the connected phase of the serial link. Each processing pass drains decoded frames from the
 * parent's receive assembly queue, acknowledges checksummed ones, clears acknowledged sends and
 * dispatches the rest through the packet factory back into the processor methods here. It then
 * sends at most one queued packet or com-test packet once both clear-to-send flags allow it. Timer
 * ticks release the local inter-packet delay and resend one unacknowledged frame per second. A
 * receive timeout, a far-end reset or a forced reconnect moves the machine to another state,
 * optionally after a delay.
 */
using System;
using System.Collections.Generic;

using Pro64ANetUtil;
using Pro64ANetCom.ManagedPkt;
using Pro64ANetCom.CtrlBusMsg;
using Pro64ANetCom.CodeUpdateMsg;

namespace Pro64ANetCom.Driver
{
    /// <summary>
    /// Acts both as a state of the parent machine and as the visitor that decoded packets call back
    /// through their Process methods.
    /// </summary>
    internal class NCStateNetworkCom : NCState, ManagedPktProcessor
    {
        /// <summary>
        /// Silence limit used by the receive timeout test; it is doubled while an inter-packet
        /// delay is configured.
        /// </summary>
        private const int CONNECTION_TIMEOUT = 6; // seconds

        /// <summary>
        /// Set by a far-end CONNECTION_RESET packet and checked on the next processing pass, which
        /// then transitions back into this state.
        /// </summary>
        private bool _connectionReset;
        /// <summary>
        /// Counts CONNECTED packets seen while waiting for receive clear-to-send; the second one
        /// grants it.
        /// </summary>
        private int _connectedMsgCt;

        /// <summary>
        /// Tick value 0 is the "no valid connection" marker; entering the state and every
        /// successfully decoded packet refresh it.
        /// </summary>
        private DateTime _lastRxMsgTime = new DateTime(0); // 0 = Connection Invalid

        /// <summary>
        /// Far-end clear-to-send; sendMessage clears it and READY_CTS, or a second CONNECTED
        /// packet, sets it again.
        /// </summary>
        private bool _rxCtsFlag;
        /// <summary>
        /// Time at which receive clear-to-send was last granted; the 200 ms tick measures the local
        /// inter-packet delay from it.
        /// </summary>
        private DateTime _rxCtsTimestamp;

        /// <summary>
        /// Local clear-to-send; it stays false until the inter-packet delay has run out after a
        /// send.
        /// </summary>
        private bool _selfCtsFlag;
        /// <summary>
        /// Source/destination id of the last packet sent on the DEDICATED_SERIAL_TO_BOOTLOADER
        /// pipe, or 0xFFFF before one is sent.
        /// </summary>
        ushort _codeUpdateMsgDest;

        /// <summary>
        /// Counts down from the parent's InterPktDelayMsec after each send; a value below 1 lets
        /// the local flag be set.
        /// </summary>
        private int _remainingInterPktDelayMsec;
        
        /// <summary>
        /// Start of the wait before a delayed transition; tick value 0 means no wait is in
        /// progress.
        /// </summary>
        private DateTime _exitRequestStartTime = new DateTime(0);
        /// <summary>
        /// Target state for a delayed transition; while it is non-empty, processing passes only
        /// watch the delay and skip receive and send.
        /// </summary>
        private String _delayedEntryNextStateId = "";

        /// <summary>
        /// Sequence number placed in each checksummed frame's trailer and used as its
        /// retransmission key; incrementing it wraps from 65535 to 0.
        /// </summary>
        private ushort _txPktSequenceNum;

        /// <summary>
        /// Shared COBS encode output for data frames and acknowledgements; sendMessage copies out
        /// the bytes it keeps for resend.
        /// </summary>
        private byte[] _txData = new byte[300];
        private byte[] _rxPkt = new byte[300]; // Working Buffer Space

        /// <summary>
        /// Checksummed frames sent but not yet acknowledged, keyed by sequence number and holding
        /// the encoded bytes exactly as written to the port.
        /// </summary>
        private Dictionary<ushort, byte[]> _outstandingTxMsgs = new Dictionary<ushort, byte[]>();
        /// <summary>
        /// Snapshot of the outstanding keys taken at the previous 1 s tick; a key still outstanding
        /// at the next tick has gone a whole tick without an acknowledgement.
        /// </summary>
        private List<ushort> _potentialRetransMsgs = new List<ushort>();

        public NCStateNetworkCom(NetworkComStateMachine stateMachine)
            : base("StateNetworkCom", stateMachine, false)
        {

        }

        /// <summary>
        /// True only when the far end and the local inter-packet delay both allow the next send.
        /// </summary>
        public bool IsTxIdle
        {
            get { return _rxCtsFlag && _selfCtsFlag; }
        }

        // State Event Callbacks

        protected override void OnEnterState()
        {
            // Resets the timeout clock, the flow-control flags and the delayed-exit fields. Both
            // clear-to-send flags start true, so the first queued packet can go out straight away.
            _lastRxMsgTime = DateTime.Now;

            _connectionReset = false;
            _connectedMsgCt = 0;

            _rxCtsFlag = true;
            _rxCtsTimestamp = DateTime.Now;

            _selfCtsFlag = true;

            _exitRequestStartTime = new DateTime(0);
            _delayedEntryNextStateId = "";

            // 0xFFFF marks that no bootloader destination has been recorded yet.
            _codeUpdateMsgDest = 0xFFFF;

            _outstandingTxMsgs.Clear();

            ProcessState();     /* Must process once on state entry to prevent a fixed 1 sec 
                                   update latency on tx startup */
        }

        /// <summary>
        /// Each pass does one of two things. It either receives, handles timeout and reset, and
        /// sends, or it only waits out a pending delayed transition.
        /// </summary>
        protected override void OnProcessState()
        {
            base.OnProcessState();

            if (_delayedEntryNextStateId.Length == 0)
            {
                if (NCParent.RxDataAssemblyQueue.Count > 0)
                {

                    // Decodes one frame per call. A frame rejected by the checksum returns 0,
                    // which ends this loop even if more bytes are queued; those bytes wait for a
                    // later pass.
                    int rxMsgLen = receiveMessage(NCParent.RxDataAssemblyQueue, _rxPkt);

                    while (rxMsgLen > 0)
                    {
                        // Packets with type byte 5 get the recorded bootloader destination written
                        // into bytes 1-2 before they are decoded.
                        if (_rxPkt[0] == 5)
                        {
                            ByteArrayUtil.Set2ByteInt(_rxPkt, 1, _codeUpdateMsgDest);
                        }

                        // Type byte 129 marks an acknowledgement frame, the same form
                        // receiveMessage builds; every other type goes to the packet factory.
                        if (_rxPkt[0] != 129)
                        {
                            ManagedPktBase rxMsg = ManagedPktFactory.CreateManagedPkt(_rxPkt, rxMsgLen);

                            if (rxMsg != null)
                            {
                                _lastRxMsgTime = DateTime.Now;

                                rxMsg.Process(this);
                            }
                        }
                        else
                        {
                            // The acknowledgement checksum is the ushort sum of bytes 0-2. For
                            // example, type 129 with reference bytes 0x00 and 0x07 sums to 136.
                            ushort chkSum = 0;

                            chkSum += _rxPkt[0];
                            chkSum += _rxPkt[1];
                            chkSum += _rxPkt[2];

                            if (chkSum == ByteArrayUtil.Get2ByteInt(_rxPkt, 3))
                            {
                                // A valid acknowledgement removes that sequence number from the
                                // resend table. An unknown number does nothing, because
                                // Dictionary.Remove just returns false.
                                _outstandingTxMsgs.Remove(ByteArrayUtil.Get2ByteInt(_rxPkt, 1));
                            }
                        }

                        // Counted for every frame returned with a non-zero length, including
                        // acknowledgements and frames the factory does not recognise.
                        NCParent.RxPkts++;
                        rxMsgLen = receiveMessage(NCParent.RxDataAssemblyQueue, _rxPkt);
                    }
                }

                // Timeout window: the link stays up while the last good receive is at most 6 s
                // old, or at most 12 s old when an inter-packet delay is configured. Outside the
                // window the machine goes back to StateResolveConnectionType.
                if (!_connectionReset)
                {
                    TimeSpan rxLatency = DateTime.Now - _lastRxMsgTime;
                    int rxLatencySec = (int)rxLatency.TotalSeconds;

                    // On the last ack of the retry time, the connection is actually closed (the driver disconnects
                    // precisely when the first timeout is reached to give the maintain() some retries.  The math
                    // is ((driver_timeout_secs + (max_maint_retry_ct - 1)) * 1000), currently ((6 + (2 - 1)) * 1000)

                    if ((rxLatencySec <= CONNECTION_TIMEOUT) || ((NCParent.InterPktDelayMsec > 0) && rxLatencySec <= CONNECTION_TIMEOUT * 2))
                    {
                        // Sends at most one packet per pass. sendMessage clears both flags, so the
                        // next packet waits for the far end and for the local delay.
                        if (IsTxIdle)
                        {
                            if (NCParent.PendingTxData.Count > 0)
                            {
                                TxPacketData txPktData = NCParent.PendingTxData.Dequeue();

                                if (txPktData.Pkt.PktDataPipeId == ManagedPktDataPipeId.DEDICATED_SERIAL_TO_BOOTLOADER)
                                {
                                    // Records the bootloader destination so that later incoming
                                    // type-5 packets can be stamped with it.
                                    _codeUpdateMsgDest = txPktData.Pkt.SrcDestId;
                                }

                                // Serialize returns the packet's own buffer, and sendMessage may
                                // change its type byte in place when it adds the checksum trailer.
                                sendMessage(txPktData.Pkt.Serialize(), txPktData.Pkt.Length);

                                // A forced reconnect still sends this packet first, then leaves
                                // this state either at once or after ReconnectDelaySec.
                                if (txPktData.ForceReconnectOnTx)
                                {
                                    // The reset happens on the UDP transport level.  The far end method of knowing
                                    // that the RX control flow state should be reinitialized is to wait for the first
                                    // data packet.  Thus, it is necessary to bounce and reconnect after sending the
                                    // first packet if the driver has decided to reset the connection to avoid undetectable
                                    // RX control flow state corruption.

                                    if (NCParent.ReconnectDelaySec > 0)
                                    {
                                        // Starts the delayed exit. From the next pass on, only the
                                        // delay branch runs, so nothing more is received or sent
                                        // until the transition happens.
                                        _exitRequestStartTime = DateTime.Now;
                                        _delayedEntryNextStateId = "StateResolveConnectionType";

                                        // Make sure we clear the outstanding Tx msg queue
                                        _outstandingTxMsgs.Clear();
                                        // Both resend lists are emptied so that no frame from the
                                        // old connection is sent again during the wait.
                                        _potentialRetransMsgs.Clear();
                                    }
                                    else
                                    {
                                        Transition("StateResolveConnectionType");
                                    }

                                    // Returns so that nothing else runs in this pass after the
                                    // transition or delayed-exit request.
                                    return;
                                }
                            }
                            else
                            {
                                if (NCParent.ComTestActive)
                                {
                                    // With the queue empty and a com test active, an echo test
                                    // packet fills each free send slot, so test traffic never gets
                                    // ahead of real data.
                                    byte[] data = ComTestPattern.TestPacket.Serialize();

                                    sendMessage(data, data.Length);

                                    NCParent.ComTestPktsSent++;
                                }
                            }
                        }
                    }
                    else
                    {
                        // UDP Connection Lost!!!
                        Transition("StateResolveConnectionType");
                        // Returns so that nothing else runs in this pass after the transition.
                        return;

                    }
                }
                else
                {
                    // Connection has been reset.  Re-enter the StateNetworkCom state to
                    // reset the connection.
                    Transition("StateNetworkCom");
                }
            }
            else
            {
                // delayed state entry

                if (_exitRequestStartTime != DateTime.MinValue)
                {
                    // Example: with ReconnectDelaySec = 2, the transition fires on the first pass
                    // where the elapsed-seconds value reaches 3.
                    int waitTimeSec = (int)(DateTime.Now - _exitRequestStartTime).TotalSeconds;

                    if (waitTimeSec > NCParent.ReconnectDelaySec)
                    {
                        Transition(_delayedEntryNextStateId);
                    }
                }
            }
        }

        /// <summary>
        /// Clears the flow-control flags and stops any com test, so a later entry starts from
        /// OnEnterState's values.
        /// </summary>
        protected override void OnExitState()
        {
            _rxCtsFlag = false;
            _selfCtsFlag = false;

            _connectedMsgCt = 0;

            _delayedEntryNextStateId = "";

            NCParent.ComTestActive = false;
        }

        /// <summary>
        /// Updates the com-test duration and runs a processing pass. It then checks for resends, so
        /// an acknowledgement read in this pass still counts before a frame is resent.
        /// </summary>
        protected override void OnProcess1SecTick()
        {
            if (NCParent.ComTestActive)
            {
                NCParent.ComTestDuration = DateTime.Now - NCParent.ComTestStartTime;
            }

            ProcessState();

            processRetransmissions();
        }

        protected override void OnProcess200MSecTick()
        {
            // Runs only after the far end has granted clear-to-send while the local delay is still
            // running. Once the remaining delay drops below 1, it grants local clear-to-send and
            // processes at once instead of waiting for the 1 s tick.
            if (_rxCtsFlag && !_selfCtsFlag)
            {
                _remainingInterPktDelayMsec = NCParent.InterPktDelayMsec - (int)(DateTime.Now - _rxCtsTimestamp).TotalMilliseconds;

                if (_remainingInterPktDelayMsec < 1)
                {
                    _selfCtsFlag = true;

                    ProcessState();
                }
            }
        }

        /// <summary>
        /// Only acts in checksummed mode. It resends at most one frame per tick: the last snapshot
        /// entry that is still outstanding. It then rebuilds the snapshot from all current
        /// outstanding keys.
        /// </summary>
        private void processRetransmissions()
        {
            if (NCParent.CrcNetworkDataCom)
            {
                for (int c = _potentialRetransMsgs.Count - 1; c >= 0; c--)
                {
                    byte[] data = null;
                    if (_outstandingTxMsgs.TryGetValue(_potentialRetransMsgs[c], out data))
                    {
                        // Writes the stored encoded bytes unchanged, so the resent frame keeps its
                        // original sequence number and checksum.
                        NCParent.WritePort(data, data.Length);
                        NCParent.TxPkts++;
                        NCParent.TxRetransmissions++;

                        NCParent.PostLoggingEvent(LogInfoSeverity.SEVERITY_DEBUG, "Port '" + NCParent.ComPortName +
                            "' retransmitted an unacknowledged message.  SN = 0x" + _potentialRetransMsgs[c].ToString("X4"));

                        break;
                    }
                }

                _potentialRetransMsgs.Clear();

                foreach (ushort msgRef in _outstandingTxMsgs.Keys)
                {
                    _potentialRetransMsgs.Add(msgRef);
                }
            }
        }

        // ManagedPktProcessor Interface
        public void ProcessCtrlBusManagedPkt(CtrlBusManagedPkt pkt)
        {
            // Picks the app or core factory by command id range. If neither range matches, or the
            // factory returns null, nothing is reported.
            CtrlBusMsgCmdId cmdId = pkt.MsgCmdId;
            CtrlBusMsgBase ctrlMsg = null;

            if (CtrlBusMsgBase.IsCmdIdApp(cmdId))
            {
                ctrlMsg = AppCtrlBusMsgFactory.CreateAppCtrlBusMsg(pkt);
            }
            else if (CtrlBusMsgBase.IsCmdIdCore(cmdId))
            {
                ctrlMsg = CoreCtrlBusMsgFactory.CreateCoreCtrlBusMsg(pkt);
            }

            if (ctrlMsg != null)
            {
                ComInterface.ReportPortEvent(NCParent.EventCallBackHandler, NCParent.CallBackHandle,
                    new PortEventData(NCParent.ComPortName, NCParent.ConnectionType, ctrlMsg, DataType.DATA_TYPE_CTRL_BUS_MSG));
            }
        }

        public void ProcessDedicatedSerialManagedPkt(DedicatedSerialManagedPkt pkt)
        {
            // Reports a firmware-update message only when the factory produces one; otherwise the
            // packet is dropped silently.
            CodeUpdateMsgBase codeMsg = CodeUpdateMsgFactory.CreateCodeUpdateMsg(pkt);

            if (codeMsg != null)
            {
                ComInterface.ReportPortEvent(NCParent.EventCallBackHandler, NCParent.CallBackHandle,
                      new PortEventData(NCParent.ComPortName, NCParent.ConnectionType, codeMsg,
                      DataType.DATA_TYPE_CODE_UPDATE_MSG));
            }
        }

        public void ProcessLocalUseManagedPkt(LocalUseManagedPkt pkt)
        {
            // No local use pkts are valid on the NetworkCom transport

        }

        public void ProcessSpecialManagedPkt(SpecialManagedPkt pkt)
        {
            // READY_CTS grants receive clear-to-send at once. CONNECTED grants it only on the
            // second packet counted while it is false. CONNECTION_RESET never grants it.
            bool setRxCtsFlag = false;

            if (pkt.PktDataPipeId == ManagedPktDataPipeId.READY_CTS)
            {
                setRxCtsFlag = true;
            }
            else if (pkt.PktDataPipeId == ManagedPktDataPipeId.CONNECTED)
            {
                if (!_rxCtsFlag)
                {
                    _connectedMsgCt += 1;

                    // msg 1 is the one received on connection,
                    // our job is to wait for msg 2
                    if (_connectedMsgCt > 1)
                    {
                        setRxCtsFlag = true;
                    }
                }
            }
            else if (pkt.PktDataPipeId == ManagedPktDataPipeId.CONNECTION_RESET)
            {
                // If the connection is reset, we cannot risk safely processing a message
                // until we have received a full length message followed by the result of
                // re-establishing RX flow control.
                _connectionReset = true;

                // Empties the port buffers and both resend lists, then turns off checksummed mode.
                // Later frames are sent without a trailer and no resends take place.
                NCParent.ClearPortBuffers();
                _potentialRetransMsgs.Clear();
                _outstandingTxMsgs.Clear();

                NCParent.CrcNetworkDataCom = false;

                NCParent.PostPortError(NCParent.ConnectionType, ErrorId.ERROR_FAR_END_CONNECTION_RESET);
            }

            // Only a change from false to true counts, so repeated grants do not move the
            // timestamp. Local clear-to-send is set here only if the inter-packet delay has
            // already run out.
            if (setRxCtsFlag && !_rxCtsFlag)
            {
                _rxCtsFlag = true;
                _rxCtsTimestamp = DateTime.Now;

                if (_remainingInterPktDelayMsec < 1)
                {
                    _selfCtsFlag = true;
                }

                // Resets the counter so that the next wait for clear-to-send again needs two
                // CONNECTED packets.
                _connectedMsgCt = 0;
            }
        }

        public void ProcessEchoManagedPkt(EchoManagedPkt pkt)
        {
            // Echo requests that arrive here are our own test packets looped back, so none of the
            // counters change.
            if (pkt.PktDataPipeId == ManagedPktDataPipeId.COM_PORT_ECHO_REQUEST)
            {

                // This is a case of looping back our own data...do nothing.
                return;
            }
            else if (pkt.PktDataPipeId == ManagedPktDataPipeId.COM_PORT_ECHO_RESPONSE_REQUEST_BAD)
            {
                // A BAD response counts as received and as a far-end receive error; a bad local
                // checksum also counts as a near-end error.
                NCParent.ComTestPktsReceived += 1;
                NCParent.ComTestPktsFarEndRxErrors += 1;

                // Anytime the last value of checksumGood is false,
                // the current pkt is corrupted and fails the CRC test.
                if (!pkt.ChecksumGood)
                {
                    NCParent.ComTestPktsNearEndRxErrors += 1;

                    return;
                }
            }
            else if (pkt.PktDataPipeId == ManagedPktDataPipeId.COM_PORT_ECHO_RESPONSE_REQUEST_GOOD)
            {
                // A GOOD response counts as received, and as a near-end error only when the local
                // checksum fails.
                NCParent.ComTestPktsReceived += 1;

                // Anytime the last value of checksumGood is false,
                // the current pkt is corrupted and fails the CRC test.
                if (!pkt.ChecksumGood)
                {
                    NCParent.ComTestPktsNearEndRxErrors += 1;
                }
            }
        }

        // Raw Data Processing private methods

        private int receiveMessage(Queue<byte> encodedData, byte[] decodedData)
        {
            // Returns the decoded length, or 0 when no frame is complete or the checksum fails.
            // Frames marked as checksummed have their 4-byte trailer removed and their type byte
            // turned back, and an acknowledgement is written to the port before the frame is
            // returned.
            int pktLen = 0;

            try
            {
                // Decode the message
                COBSConverter.COBSDecode(encodedData, decodedData, out pktLen);

                // Check for the CRC bit
                if ((pktLen > 4) && (decodedData[0] > 64) && (decodedData[0] < 88))
                {
                    ushort msgChksum = 0;

                    ushort pktRef = ByteArrayUtil.Get2ByteInt(decodedData, pktLen - 4);
                    ushort pktChkSum = ByteArrayUtil.Get2ByteInt(decodedData, pktLen - 2);

                    for (int c = 0; c < pktLen - 2; c++)
                    {
                        msgChksum += decodedData[c];
                    }

                    if (msgChksum == pktChkSum)
                    {
                        // Removes the trailer and undoes the +64 offset, so callers see the same
                        // bytes the sender passed in.
                        pktLen -= 4;
                        decodedData[0] -= 64;

                        ushort chksum = 0;
                        int txMsgLen = 0;

                        // The acknowledgement echoes the received sequence number under type 129
                        // and has its own checksum over bytes 0-2. It is sent without a trailer,
                        // so it is never itself acknowledged or resent.
                        byte[] rxAck = new byte[5];
                        rxAck[0] = 129;
                        ByteArrayUtil.Set2ByteInt(rxAck, 1, pktRef);
                        
                        chksum += rxAck[0];
                        chksum += rxAck[1];
                        chksum += rxAck[2];
                        ByteArrayUtil.Set2ByteInt(rxAck, 3, chksum);

                        COBSConverter.COBSEncode(rxAck, 5, null, 0, _txData, out txMsgLen);
                        NCParent.WritePort(_txData, txMsgLen);
                        NCParent.TxPkts++;
                    }
                    else
                    {
                        // A checksum mismatch drops the frame with no acknowledgement, so the
                        // sender will resend it later.
                        pktLen = 0;
                        NCParent.PostLoggingEvent(LogInfoSeverity.SEVERITY_DEBUG, "Port '" + NCParent.ComPortName +
                            "' received a corrupted message.");
                    }
                }
            }
            catch
            {
                // Decode errors are only logged and the method still returns a length.
                NCParent.PostLoggingEvent(LogInfoSeverity.SEVERITY_DEBUG, "Port '" + NCParent.ComPortName +
                        "' received a corrupted message.");
            }

            return pktLen;
        }

        private void sendMessage(byte[] data, int length)
        {
            // Each send clears both clear-to-send flags and restarts the inter-packet delay. This
            // is what makes IsTxIdle false until the far end and the local timer release the link
            // again.
            int rawMsgBytesWritten = 0;

            _rxCtsFlag = false;
            _selfCtsFlag = false;

            _remainingInterPktDelayMsec = NCParent.InterPktDelayMsec;

            _connectedMsgCt = 0;

            // Wrap the core in our encoding format
            if (NCParent.CrcNetworkDataCom && (data[0] < 64))
            {
                byte[] pktHdr = new byte[4];

                ushort checksum = 0;

                // Advance wrap around counter
                _txPktSequenceNum++;

                data[0] += 64;

                for (int c = 0; c < length; c++)
                {
                    checksum += data[c];
                }

                ByteArrayUtil.Set2ByteInt(pktHdr, 0, _txPktSequenceNum);

                checksum += pktHdr[0];
                checksum += pktHdr[1];

                ByteArrayUtil.Set2ByteInt(pktHdr, 2, checksum);

                COBSConverter.COBSEncode(data, length, pktHdr, 4, _txData, out rawMsgBytesWritten);

                // Keeps its own copy of the encoded frame, because _txData is overwritten by every
                // later send and acknowledgement.
                byte[] outstandingPkt = new byte[rawMsgBytesWritten];

                Array.Copy(_txData, outstandingPkt, rawMsgBytesWritten);

                // The frame stays in this table until an acknowledgement with the same sequence
                // number arrives, or until a reset or forced reconnect clears the table.
                _outstandingTxMsgs.Add(_txPktSequenceNum, outstandingPkt);
            }
            else
            {
                // Just send the packet over the Tx
                COBSConverter.COBSEncode(data, length, null, 0, _txData, out rawMsgBytesWritten);
            }

            NCParent.WritePort(_txData, rawMsgBytesWritten);
            NCParent.TxPkts++;
        }
    }
}
