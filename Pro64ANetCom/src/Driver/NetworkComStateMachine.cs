/*
 * Drives one serial port through a small state machine whose states work out whether the attached
 * hardware answers in network or code-update mode and then exchange traffic with it. ReadPort
 * drains the port into a byte assembly queue that the current state parses. The states dequeue
 * PendingTxData and send it through WritePort, which counts bytes and can also mirror them to
 * loopback UDP ports. Any port exception goes to SetComPortOpenStatus(false), which stops
 * processing, reports the cause and closes the port. Events and log lines reach the caller through
 * ComInterface with the stored callback handle.
 */
using System;
using System.Collections.Generic;
using System.Net;
using System.Net.Sockets;

using Pro64ANetCom.ManagedPkt;
using Pro64ANetUtil;

namespace Pro64ANetCom.Driver
{
    /// <summary>
    /// Holds one fixed echo-request packet built once from a constant byte pattern.
    /// </summary>
    static class ComTestPattern
    {
        /// <summary>
        /// Thirty-five identical 12-byte rows, 420 bytes in all; TestPacket takes the first 24 rows
        /// (288 bytes), so the packet with header and checksum fits the link's 300-byte frames.
        /// </summary>
        public static Byte[] TEST_PATTERN_DATA = {
                                    0x00, 0x01, 0x02, 0x04, 0x08, 0x10, 0x20, 0x40, 0x80, 0xa5, 0x5a, 0xff,
                                    0x00, 0x01, 0x02, 0x04, 0x08, 0x10, 0x20, 0x40, 0x80, 0xa5, 0x5a, 0xff,
                                    0x00, 0x01, 0x02, 0x04, 0x08, 0x10, 0x20, 0x40, 0x80, 0xa5, 0x5a, 0xff,
                                    0x00, 0x01, 0x02, 0x04, 0x08, 0x10, 0x20, 0x40, 0x80, 0xa5, 0x5a, 0xff,
                                    0x00, 0x01, 0x02, 0x04, 0x08, 0x10, 0x20, 0x40, 0x80, 0xa5, 0x5a, 0xff,
                                    0x00, 0x01, 0x02, 0x04, 0x08, 0x10, 0x20, 0x40, 0x80, 0xa5, 0x5a, 0xff,
                                    0x00, 0x01, 0x02, 0x04, 0x08, 0x10, 0x20, 0x40, 0x80, 0xa5, 0x5a, 0xff,
                                    0x00, 0x01, 0x02, 0x04, 0x08, 0x10, 0x20, 0x40, 0x80, 0xa5, 0x5a, 0xff,
                                    0x00, 0x01, 0x02, 0x04, 0x08, 0x10, 0x20, 0x40, 0x80, 0xa5, 0x5a, 0xff,
                                    0x00, 0x01, 0x02, 0x04, 0x08, 0x10, 0x20, 0x40, 0x80, 0xa5, 0x5a, 0xff,
                                    0x00, 0x01, 0x02, 0x04, 0x08, 0x10, 0x20, 0x40, 0x80, 0xa5, 0x5a, 0xff,
                                    0x00, 0x01, 0x02, 0x04, 0x08, 0x10, 0x20, 0x40, 0x80, 0xa5, 0x5a, 0xff,
                                    0x00, 0x01, 0x02, 0x04, 0x08, 0x10, 0x20, 0x40, 0x80, 0xa5, 0x5a, 0xff,
                                    0x00, 0x01, 0x02, 0x04, 0x08, 0x10, 0x20, 0x40, 0x80, 0xa5, 0x5a, 0xff,
                                    0x00, 0x01, 0x02, 0x04, 0x08, 0x10, 0x20, 0x40, 0x80, 0xa5, 0x5a, 0xff,
                                    0x00, 0x01, 0x02, 0x04, 0x08, 0x10, 0x20, 0x40, 0x80, 0xa5, 0x5a, 0xff,
                                    0x00, 0x01, 0x02, 0x04, 0x08, 0x10, 0x20, 0x40, 0x80, 0xa5, 0x5a, 0xff,
                                    0x00, 0x01, 0x02, 0x04, 0x08, 0x10, 0x20, 0x40, 0x80, 0xa5, 0x5a, 0xff,
                                    0x00, 0x01, 0x02, 0x04, 0x08, 0x10, 0x20, 0x40, 0x80, 0xa5, 0x5a, 0xff,
                                    0x00, 0x01, 0x02, 0x04, 0x08, 0x10, 0x20, 0x40, 0x80, 0xa5, 0x5a, 0xff,
                                    0x00, 0x01, 0x02, 0x04, 0x08, 0x10, 0x20, 0x40, 0x80, 0xa5, 0x5a, 0xff,
                                    0x00, 0x01, 0x02, 0x04, 0x08, 0x10, 0x20, 0x40, 0x80, 0xa5, 0x5a, 0xff,
                                    0x00, 0x01, 0x02, 0x04, 0x08, 0x10, 0x20, 0x40, 0x80, 0xa5, 0x5a, 0xff,
                                    0x00, 0x01, 0x02, 0x04, 0x08, 0x10, 0x20, 0x40, 0x80, 0xa5, 0x5a, 0xff,
                                    0x00, 0x01, 0x02, 0x04, 0x08, 0x10, 0x20, 0x40, 0x80, 0xa5, 0x5a, 0xff,
                                    0x00, 0x01, 0x02, 0x04, 0x08, 0x10, 0x20, 0x40, 0x80, 0xa5, 0x5a, 0xff,
                                    0x00, 0x01, 0x02, 0x04, 0x08, 0x10, 0x20, 0x40, 0x80, 0xa5, 0x5a, 0xff,
                                    0x00, 0x01, 0x02, 0x04, 0x08, 0x10, 0x20, 0x40, 0x80, 0xa5, 0x5a, 0xff,
                                    0x00, 0x01, 0x02, 0x04, 0x08, 0x10, 0x20, 0x40, 0x80, 0xa5, 0x5a, 0xff,
                                    0x00, 0x01, 0x02, 0x04, 0x08, 0x10, 0x20, 0x40, 0x80, 0xa5, 0x5a, 0xff,
                                    0x00, 0x01, 0x02, 0x04, 0x08, 0x10, 0x20, 0x40, 0x80, 0xa5, 0x5a, 0xff,
                                    0x00, 0x01, 0x02, 0x04, 0x08, 0x10, 0x20, 0x40, 0x80, 0xa5, 0x5a, 0xff,
                                    0x00, 0x01, 0x02, 0x04, 0x08, 0x10, 0x20, 0x40, 0x80, 0xa5, 0x5a, 0xff,
                                    0x00, 0x01, 0x02, 0x04, 0x08, 0x10, 0x20, 0x40, 0x80, 0xa5, 0x5a, 0xff,
                                    0x00, 0x01, 0x02, 0x04, 0x08, 0x10, 0x20, 0x40, 0x80, 0xa5, 0x5a, 0xff    };

        /// <summary>
        /// Static field initializers run in textual order, so TEST_PATTERN_DATA is already filled
        /// when this packet is built from it.
        /// </summary>
        public static EchoManagedPkt TestPacket = new EchoManagedPkt(ManagedPktDataPipeId.COM_PORT_ECHO_REQUEST, TEST_PATTERN_DATA, 24 * 12);
    }

    /// <summary>
    /// Each instance owns one port and the three states registered in its constructor; the states
    /// reach back through NCParent to use its queues, counters and port methods.
    /// </summary>
    class NetworkComStateMachine : StateMachine, IDisposable
    {
        /// <summary>
        /// Size of the read buffer, so one PortRead returns at most 300 bytes; the assembly queue
        /// starts with this capacity but grows as needed.
        /// </summary>
        public const Int32 MAX_COM_PKT_SIZE = 300;

        String _comPortName = null;
        /// <summary>
        /// Created by the factory from the port name in the constructor and kept for the object's
        /// life; opening and closing go through SetComPortOpenStatus.
        /// </summary>
        SerialPortInterface _comPort = null;
        /// <summary>
        /// Bytes read from the port, in arrival order; the states peek and dequeue from the front,
        /// and it is cleared on open, on close and at several state changes so a new parse starts
        /// from fresh bytes.
        /// </summary>
        Queue<Byte> _rxDataAssemblyQueue = new Queue<Byte>(MAX_COM_PKT_SIZE);
        /// <summary>
        /// Reused scratch buffer for every PortRead; only the first count bytes of a read are
        /// meaningful.
        /// </summary>
        Byte[] _comPortRxData = new Byte[MAX_COM_PKT_SIZE];
        /// <summary>
        /// Outgoing packets waiting for the current state to write them; cleared when processing
        /// starts and when connection resolution begins.
        /// </summary>
        Queue<TxPacketData> _pendingTxData = new Queue<TxPacketData>();
        Int32 _interPktDelayMsec = 0;
        Int32 _reconnectDelaySec = 0;

        /// <summary>
        /// These clients and endpoints are static, so all instances share one pair; enabling
        /// DataEcho on any instance replaces them with clients aimed at that instance's echo ports.
        /// </summary>
        static UdpClient _snooperRxUdpPort = null;
        static UdpClient _snooperTxUdpPort = null;
        /// <summary>
        /// Destination UDP ports for received and sent data; they are read only when DataEcho is
        /// switched on, so set them before enabling it.
        /// </summary>
        Int32 _rxEchoPort;
        Int32 _txEchoPort;
        /// <summary>
        /// Loopback address, so mirrored traffic goes only to listeners on the same machine.
        /// </summary>
        static Byte[] _remoteIpAddr = {127, 0, 0, 1};
        /// <summary>
        /// True only after both UDP clients connected; the echo methods check it before sending, so
        /// a failed setup simply leaves mirroring off.
        /// </summary>
        static Boolean _remoteHostAvailable = false;
        static IPAddress _remoteIp;
        static IPEndPoint _remoteIpRxEndPoint;
        static IPEndPoint _remoteIpTxEndPoint;

        Boolean _dataEcho = false;
        Boolean _crcNetworkDataCom = false;

        Object _callBackHandle = null;
        PortEventDataProcDelegate _eventCallBackHandler;
        PortLoggingDelegate _loggingCallBackHandler;

        /// <summary>
        /// The byte counters are updated in ReadPort and WritePort, and the packet counters by the
        /// states through the property setters; all five restart at zero whenever the port opens.
        /// </summary>
        Int32 _rxBytes = 0;
        Int32 _rxPkts = 0;
        Int32 _txBytes = 0;
        Int32 _txPkts = 0;
        Int32 _txRetransmissions = 0;

        /// <summary>
        /// Link-test statistics that are stored here; they are reset together with the start time
        /// when ComTestActive changes from false to true.
        /// </summary>
        Boolean _comTestActive = false;
        Int32 _comTestPktsSent = 0;
        Int32 _comTestPktsRecevied = 0;
        Int32 _comTestPktsNearEndRxErrors = 0;
        Int32 _comTestPktsFarEndRxErrors = 0;
        DateTime _comTestStartTime = new DateTime();
        TimeSpan _comTestDuration = new TimeSpan();

        /// <summary>
        /// Starts INVALID_CONNECTION and is set back to it directly on the field when the port closes, so
        /// that change raises no event of its own.
        /// </summary>
        ConnectionType _connectionType = ConnectionType.INVALID_CONNECTION;

        public String ComPortName
        {
            get { return _comPortName; }
        }

        public Queue<Byte> RxDataAssemblyQueue
        {
            get { return _rxDataAssemblyQueue; }
        }

        public Queue<TxPacketData> PendingTxData
        {
            get { return _pendingTxData; }
        }

        public Int32 InterPktDelayMsec
        {
            get { return _interPktDelayMsec; }
            set { _interPktDelayMsec = value; }
        }

        public Int32 ReconnectDelaySec
        {
            get { return _reconnectDelaySec; }
            set { _reconnectDelaySec = value; }
        }

        public Int32 RxEchoPort
        {
            get { return _rxEchoPort; }
            set { _rxEchoPort = value; }
        }

        public Int32 TxEchoPort
        {
            get { return _txEchoPort; }
            set { _txEchoPort = value; }
        }
        
        /// <summary>
        /// Any exception from the port's status query is treated as a lost port and false is
        /// returned; SetComPortOpenStatus closes the port if its status then reads open.
        /// </summary>
        public Boolean IsPortOpen
        {
            get
            {
                Boolean isOpen = false;
                try
                {
                    isOpen = _comPort.IsPortOpen;
                }
                catch (Exception)
                {
                    SetComPortOpenStatus(false);
                }

                return isOpen;
            }
        }

        public Boolean DataEcho
        {
            get { return _dataEcho; }
            set 
            {
                _dataEcho = value;
                if (_dataEcho)
                {
                    try
                    {
                        _remoteIp = new IPAddress(_remoteIpAddr);
                        _remoteIpRxEndPoint = new IPEndPoint(_remoteIp, _rxEchoPort);
                        _remoteIpTxEndPoint = new IPEndPoint(_remoteIp, _txEchoPort);
                        _snooperRxUdpPort = new UdpClient();
                        _snooperTxUdpPort = new UdpClient();
                        // For UDP, Connect only fixes the default destination so BeginSend can be
                        // called without an endpoint; no packet is exchanged here.
                        _snooperRxUdpPort.Connect(_remoteIpRxEndPoint);
                        _snooperTxUdpPort.Connect(_remoteIpTxEndPoint);
                        _remoteHostAvailable = true;
                    }
                    catch
                    {
                        _remoteIp = null;
                        _remoteIpRxEndPoint = null;
                        _remoteIpTxEndPoint = null;
                        _snooperRxUdpPort = null;
                        _snooperTxUdpPort = null;
                        _remoteHostAvailable = false;
                    }
                }
                else if(_remoteHostAvailable)
                {
                    _snooperRxUdpPort.Close();
                    _snooperTxUdpPort.Close();
                    _remoteHostAvailable = false;
                }
            }
        }

        public Object CallBackHandle
        {
            get { return _callBackHandle; }
            set { _callBackHandle = value; }
        }

        public PortEventDataProcDelegate EventCallBackHandler
        {
            get { return _eventCallBackHandler; }
            set { _eventCallBackHandler = value; }
        }

        public PortLoggingDelegate LoggingCallBackHandler
        {
            get { return _loggingCallBackHandler; }
            set { _loggingCallBackHandler = value; }
        }

        public Int32 RxBytes
        {
            get { return _rxBytes; }
        }

        public Int32 RxPkts
        {
            get { return _rxPkts; }
            set { _rxPkts = value; }
        }

        public Int32 TxBytes
        {
            get { return _txBytes; }
        }

        public Int32 TxPkts
        {
            get { return _txPkts; }
            set { _txPkts = value; }
        }

        public Int32 TxRetransmissions
        {
            get { return _txRetransmissions; }
            set { _txRetransmissions = value; }
        }

        public Int32 ComTestPktsSent
        {
            get { return _comTestPktsSent; }
            set { _comTestPktsSent = value; }
        }

        public Int32 ComTestPktsReceived
        {
            get { return _comTestPktsRecevied; }
            set { _comTestPktsRecevied = value; }
        }

        public Int32 ComTestPktsNearEndRxErrors
        {
            get { return _comTestPktsNearEndRxErrors; }
            set { _comTestPktsNearEndRxErrors = value; }
        }

        public Int32 ComTestPktsFarEndRxErrors
        {
            get { return _comTestPktsFarEndRxErrors; }
            set { _comTestPktsFarEndRxErrors = value; }
        }

        public DateTime ComTestStartTime
        {
            get { return _comTestStartTime; }
            set { _comTestStartTime = value; }
        }
        
        public TimeSpan ComTestDuration
        {
            get { return _comTestDuration; }
            set { _comTestDuration = value; }
        }
        
        /// <summary>
        /// Counters and the start time are reset only on a false-to-true change; setting true while
        /// already active keeps the running counts, and setting false leaves them readable.
        /// </summary>
        public Boolean ComTestActive
        {
            get { return _comTestActive; }
            set
            {
                if ((true == value) && (false == _comTestActive))
                {
                    ComTestPktsSent = 0;
                    ComTestPktsReceived = 0;
                    ComTestPktsNearEndRxErrors = 0;
                    ComTestPktsFarEndRxErrors = 0;
                    ComTestDuration = new TimeSpan();
                    ComTestStartTime = DateTime.Now;
                }

                _comTestActive = value;
            }
        }

        /// <summary>
        /// Reports a port event carrying the new type only when the value actually changes, so
        /// assigning the same type again stays silent.
        /// </summary>
        public ConnectionType ConnectionType
        {
            get 
            {
                return _connectionType; 
            }
            set
            {
                if (_connectionType != value)
                {
                    _connectionType = value;

                    ComInterface.ReportPortEvent(_eventCallBackHandler, _callBackHandle,
                                                 new PortEventData(_comPortName, _connectionType));
                }
            }
        }

        public Boolean CrcNetworkDataCom
        {
            get { return _crcNetworkDataCom; }
            set
            {
                _crcNetworkDataCom = value;
            }
        }

        /// <summary>
        /// Registers the three states; the resolve state is the one constructed with the
        /// initial-state flag set.
        /// </summary>
        public NetworkComStateMachine(String name) :base(true)
        {
            _comPortName = name;

            _comPort = Pro64DeviceComFactory.Create(_comPortName);

            AddState(new NCStateResolveConnectionType(this));
            AddState(new NCStateCodeUpdateCom(this));
            AddState(new NCStateNetworkCom(this));
        }

        /// <summary>
        /// Closes the port first, which stops processing and reports the closure, then drops the
        /// name and both queues.
        /// </summary>
        public void Dispose()
        {
            SetComPortOpenStatus(false);

            _comPortName = null;
            _rxDataAssemblyQueue = null;
            _pendingTxData = null;
        }

        /// <summary>
        /// Returns true only when this call opened the port; asking to open a port that is already
        /// open, any close, and a failed open all return false. Example: two calls with true in a
        /// row return true, then false.
        /// </summary>
        public Boolean SetComPortOpenStatus(Boolean open)
        {
            Boolean success = false;
            // A status query that throws counts as a closed port, as IsPortOpen reports it, so
            // asking it again here does not throw once more.
            Boolean portOpen = false;
            try
            {
                portOpen = _comPort.IsPortOpen;
            }
            catch (Exception)
            {
            }

            if (open && !portOpen)
            {
                try
                {
                    // Statistics cover one open session, so they restart from zero before the port
                    // is opened.
                    _rxBytes = 0;
                    _rxPkts = 0;
                    _txBytes = 0;
                    _txPkts = 0;
                    _txRetransmissions = 0;

                    _comPort.OpenPort(_comPortName);
                    // Purging before processing starts keeps bytes left in the driver from an
                    // earlier session out of the first parse.
                    ClearPortBuffers();
                    startComPortOps();
                    // From here on, the port object's own log messages reach the caller through
                    // PostLoggingEvent.
                    _comPort.LogWriter = PostLoggingEvent;
                    success = true;

                    PostLoggingEvent(LogInfoSeverity.SEVERITY_INFO,
                                        "Port '" + _comPortName + "' opened for communication with network devices.");
                }
                catch (Exception)
                {
                    // Any failure while opening, including one thrown by startComPortOps, is
                    // reported both as a log line and as a port-not-available event.
                    PostLoggingEvent(LogInfoSeverity.SEVERITY_ERROR, StringTable.GetString(StringId.STRING_SERIAL_PORT_OPEN_ERROR));
                    PostPortError(ConnectionType.INVALID_CONNECTION, ErrorId.ERROR_PORT_NOT_AVAILABLE);
                }
            }
            else if (!open && portOpen)
            {
                stopComPortOps();
                // The port's last error decides which event goes out: cable-unplugged, or NO_ERROR
                // for an ordinary close, both sent with connection type INVALID_CONNECTION.
                if (_comPort.LastError == Pro64DeviceComErrorType.ERR_CABLE_UNPLUGGED)
                {
                    PostLoggingEvent(LogInfoSeverity.SEVERITY_ERROR,
                                        "Port '" + ComPortName + "' closed unexpectedly.  Check cabling and retry.");
                    PostPortError(ConnectionType.INVALID_CONNECTION, ErrorId.ERROR_CABLE_UNPLUGGED);
                }
                else
                {
                    PostLoggingEvent(LogInfoSeverity.SEVERITY_INFO,
                                        "Port '" + ComPortName + "' closed.");
                    PostPortError(ConnectionType.INVALID_CONNECTION, ErrorId.NO_ERROR);
                }
                _comPort.ClosePort();
                // Set on the field rather than the property, so no connection-type event follows
                // the error event just posted.
                _connectionType = ConnectionType.INVALID_CONNECTION;
            }

            return success;
        }

        /// <summary>
        /// Starts from empty queues so nothing from before the open is parsed or sent.
        /// </summary>
        void startComPortOps()
        {
            _rxDataAssemblyQueue.Clear();
            _pendingTxData.Clear();

            // StartProcessing runs while the reconnect delay is 0; only afterwards is it set to 5
            // seconds.
            _reconnectDelaySec = 0;

            StartProcessing();

            _reconnectDelaySec = 5;
        }

        /// <summary>
        /// Clears only the receive queue; pending transmit packets stay until the next start clears
        /// them.
        /// </summary>
        void stopComPortOps()
        {
            StopProcessing();

            _rxDataAssemblyQueue.Clear();
        }

        /// <summary>
        /// Drains everything the driver holds into the assembly queue, at most 300 bytes per read,
        /// and mirrors each chunk first when echo is on. Example: with 450 bytes waiting and each
        /// read taking what fits, two passes read 300 and then 150 bytes, and RxBytes grows by 450.
        /// </summary>
        public void ReadPort()
        {
            if (IsPortOpen)
            {
                try
                {
                    while (_comPort.PortBytesAvailable() > 0)
                    {
                        Int32 count = _comPort.PortRead(_comPortRxData, _comPortRxData.Length);

                        if (DataEcho)
                        {
                            rxDataEcho(_comPortRxData, count);
                        }

                        for (Int32 i = 0; i < count; ++i)
                        {
                            _rxDataAssemblyQueue.Enqueue(_comPortRxData[i]);
                        }

                        _rxBytes += count;
                    }
                }
                catch (Exception)
                {
                    // A read error closes the port, which also stops processing and reports the
                    // closure.
                    SetComPortOpenStatus(false);
                }
            }
        }

        /// <summary>
        /// Writes nothing when the port is closed or count is not positive. The data is mirrored
        /// before it is written, and TxBytes grows only after the write returns.
        /// </summary>
        public void WritePort(Byte[] data, Int32 count)
        {
            try
            {
                if (_comPort.IsPortOpen && count > 0)
                {
                    if (DataEcho)
                    {
                        txDataEcho(data, count);
                    }

                    _comPort.PortWrite(data, count);
                    _txBytes += count;
                }
            }
            catch (Exception)
            {
                SetComPortOpenStatus(false);
            }
        }

        /// <summary>
        /// Discards whatever the driver has buffered in both directions; a failure here closes the
        /// port.
        /// </summary>
        public void ClearPortBuffers()
        {
            try
            {
                _comPort.PortPurgeRxBuffer();
                _comPort.PortPurgeTxBuffer();
            }
            catch (Exception)
            {
                SetComPortOpenStatus(false);
            }
        }

        /// <summary>
        /// Starts an asynchronous send of the received chunk to the snooping port and returns at
        /// once; exceptions are swallowed so mirroring cannot interrupt serial traffic.
        /// </summary>
        void rxDataEcho(Byte[] data, Int32 ct)
        {
            try
            {
                if (_remoteHostAvailable && (null != data) && (ct > 0))
                {
                    _snooperRxUdpPort.BeginSend(data, ct, new AsyncCallback(sendCompleteCallback), _snooperRxUdpPort);
                }
            }
            catch
            { }
        }

        /// <summary>
        /// Works like rxDataEcho for outgoing data, using the transmit snooping client.
        /// </summary>
        void txDataEcho(Byte[] data, Int32 ct)
        {
            try
            {
                if (_remoteHostAvailable && (null != data) && (ct > 0))
                {
                    _snooperTxUdpPort.BeginSend(data, ct, new AsyncCallback(sendCompleteCallback), _snooperTxUdpPort);
                }
            }
            catch
            { }
        }

        /// <summary>
        /// Static because the client is carried in AsyncState; EndSend completes the send, and any
        /// error it raises is ignored.
        /// </summary>
        static void sendCompleteCallback(IAsyncResult ar)
        {
            try
            {
                UdpClient udpClient = (UdpClient)(ar.AsyncState);
                udpClient.EndSend(ar);
            }
            catch
            { }
        }

        /// <summary>
        /// KickTx and HandlePortReceiveDataAvailable both run one pass of the current state, and in
        /// every NCState that pass starts by draining the port; KickTx lets a newly queued packet
        /// go out without waiting for a tick.
        /// </summary>
        public void KickTx()
        {
            CurrentState.ProcessState();
        }

        public void HandlePortReceiveDataAvailable()
        {
            CurrentState.ProcessState();
        }

        /// <summary>
        /// Wraps the severity and message and forwards them to the caller's logging callback with
        /// the stored handle.
        /// </summary>
        internal void PostLoggingEvent(LogInfoSeverity logInfoSeverity, String p)
        {
            ComInterface.ReportPortLoggingEvent(_loggingCallBackHandler, _callBackHandle,
                                                new PortLogData(logInfoSeverity, p));
        }

        /// <summary>
        /// Reports a port event with an error id and the given connection type; NO_ERROR is used
        /// for an ordinary close.
        /// </summary>
        internal void PostPortError(ConnectionType connectionType, ErrorId errorId)
        {
            ComInterface.ReportPortEvent(_eventCallBackHandler, _callBackHandle,
                                         new PortEventData(_comPortName, connectionType, errorId));
        }
    }
}
