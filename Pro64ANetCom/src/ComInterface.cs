/*
 * Gives desktop code a static front end that keeps every port's state machine on one background
 * thread and marshals each public call onto it. OpenDll captures the caller's dispatcher, starts
 * the thread and then opens the port providers. After that, each method hands a delegate to the
 * thread's dispatcher with Invoke, so the caller blocks until the result comes back. The port
 * dictionary is only ever touched on that thread. Port events and log entries travel the other
 * way, queued with BeginInvoke on the dispatcher captured in OpenDll. While the thread is not
 * running, every call does nothing and returns -1, false, zero or an empty result.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Threading;
using System.Windows.Threading;

using Pro64ANetCom.Driver;
using Pro64ANetCom.CtrlBusMsg;
using Pro64ANetCom.CodeUpdateMsg;
using Pro64ANetUtil;

namespace Pro64ANetCom
{
    public static class ComInterface
    {
        #region Member Data
        /// <summary>
        /// Guards OpenDll and CloseDll so repeated calls do nothing; it is separate from _running,
        /// which tracks the thread itself.
        /// </summary>
        private static bool _isOpen = false;

        /// <summary>
        /// Keyed by port name and read or changed only inside delegates run on the dll thread,
        /// which is why no lock is used.
        /// </summary>
        private static Dictionary<string, NetworkComStateMachine> _ports = new Dictionary<string, NetworkComStateMachine>();

        /// <summary>
        /// Set by threadMain on the background thread and cleared by stopThread; every public call
        /// checks it through _running.
        /// </summary>
        private static Dispatcher _dllThreadDispatcher = null;
        /// <summary>
        /// Callbacks queued here run only when the thread that called OpenDll pumps its dispatcher.
        /// </summary>
        private static Dispatcher _clientThreadDispatcher = null;

        /// <summary>
        /// True from the moment threadMain publishes its dispatcher until shutdown begins. Calls
        /// made during or after CloseDll therefore fall through to their default return values.
        /// </summary>
        private static bool _running { get { return _dllThreadDispatcher != null && !_dllThreadDispatcher.HasShutdownStarted; } }
        #endregion Member Data

        #region Public properties, attributes, and access
        public static int PortsOpenCt { get { return _ports.Count; } }

        /// <summary>
        /// The serial ports available for communication
        /// </summary>
        public static string[] AvailablePorts { get { return Driver.SerialPortProvidersInterface.AvailablePorts; } }   // Pretty simple really, just a pass through wrapper
        #endregion Public properties, attributes, and access

        #region External command retrieval/dissemination
        /// <summary>
        /// This is called to open the dll
        /// 
        /// Should only be called once in a program. Should be called prior to any attempts to open any serial ports, at program start.
        /// OpenDevice command can be used to open serial ports, all opened ports are handles in the background.
        /// </summary>
        /// <returns>Error or not</returns>
        public static int OpenDll()
        {
            if (!_isOpen)
            {
                // Dispatcher.CurrentDispatcher creates a dispatcher for the calling thread if it
                // has none. The thread that calls OpenDll is the one that later receives the event
                // and logging callbacks.
                _clientThreadDispatcher = Dispatcher.CurrentDispatcher;

                _isOpen = true;

                // startThread returns only once the dll dispatcher exists, so the providers open
                // with the thread already running.
                startThread();

                SerialPortProvidersInterface.OpenProviders();
            }

            // Always returns 0; there is no failure path.
            return 0;
        }

        /// <summary>
        /// This is called to close the dll
        /// </summary>
        /// <returns>Error or not</returns>
        public static int CloseDll()
        {
            if (_isOpen)
            {
                _isOpen = false;

                // Providers are closed first. stopThread then disposes every port on the dll
                // thread and waits for that thread to exit.
                SerialPortProvidersInterface.CloseProviders();

                stopThread();
            }

            return 0;
        }

        public static int OpenPort(string portName, Object callBackHandle, PortEventDataProcDelegate eventCallBackHandler, PortLoggingDelegate loggingCallBackHandler)
        {
            // Stays -1 when the thread is not running; otherwise it becomes the delegate's result.
            int retVal = -1;

            if (_running)
            {
                retVal = (int)_dllThreadDispatcher.Invoke(new PortIntGetDelegate(delegate(string name)
                {
                    NetworkComStateMachine port = resolvePort(name);

                    // A state machine is created once per name and keeps the callbacks given on
                    // that first call. A later OpenPort for the same name reuses it and ignores
                    // the new callback arguments.
                    if (port == null)  // Does not contain the port to resolve, add it
                    {
                        port = new NetworkComStateMachine(name);
                        port.CallBackHandle = callBackHandle;
                        port.EventCallBackHandler = eventCallBackHandler;
                        port.LoggingCallBackHandler = loggingCallBackHandler;

                        _ports.Add(portName, port);
                    }

                    // A failed open leaves the port in the dictionary, so a later OpenPort for the
                    // same name retries on the same state machine.
                    if (!port.SetComPortOpenStatus(true))
                    {
                        return -1;
                    }

                    return 0;

                }), portName);
            }

            return retVal;

        }

        public static int ClosePort(string portName)
        {
            int retVal = -1;

            if (_running)
            {
                retVal = (int)_dllThreadDispatcher.Invoke(new PortIntGetDelegate(delegate(string name)
                {
                    NetworkComStateMachine port = resolvePort(name);

                    // Removing the entry means the next OpenPort builds a new state machine with
                    // fresh callbacks. Closing a name that was never opened still returns 0.
                    if (port != null)  // Does not contain the port to resolve, has not been added yet
                    {                        
                        port.SetComPortOpenStatus(false);
                        _ports.Remove(name);
                        port = null;                        
                    }

                    return 0;

                }), portName);
            }

            return retVal;
        }

        /// <summary>
        /// Get the time between bytes sent out a comport
        /// </summary>
        /// <returns>delay time in ms</returns>
        public static int GetInterPacketDelay(string portName)
        {
            // Zero comes back for a stopped thread, an unknown port and a real zero delay alike.
            int retVal = 0;

            if (_running)
            {
                retVal = (int)_dllThreadDispatcher.Invoke(new PortIntGetDelegate(delegate(string name) 
                {
                    int delay = 0;

                    NetworkComStateMachine port = resolvePort(name);

                    if (port != null)
                    {
                        delay = port.InterPktDelayMsec;
                    }

                    return delay;

                }), portName);
            }

            return retVal;
        }

        /// <summary>
        /// Set the time between bytes sent out a comport
        /// </summary>
        /// <param name="msec">time in ms</param>
        public static void SetInterPacketDelay(string portName, int msec)
        {
            if (_running)
            {
                // Invoke blocks until the delay is stored; an unknown port name is ignored.
                _dllThreadDispatcher.Invoke(new PortIntSetDelegate(delegate(string name, int delay)
                {
                    NetworkComStateMachine port = resolvePort(name);

                    if (port != null)
                    {
                        port.InterPktDelayMsec = delay;
                    }

                }), portName, msec);
            }
        }

        public static bool IsPortOpen(string portName)
        {
            bool isOpen = false;

            if (_running)
            {
                isOpen = (bool)_dllThreadDispatcher.Invoke(new PortBoolGetDelegate(delegate(string name)
                {
                    bool isOpenVal = false;

                    NetworkComStateMachine port = resolvePort(name);

                    if (port != null)
                    {
                        isOpenVal = port.IsPortOpen; ;
                    }

                    return isOpenVal;

                }), portName);
            }

            return isOpen;
        }

        /// <summary>
        /// Retrieve the count of bytes waiting to be sent out of a given port
        /// 
        /// This may be used to tell a GUI application when a given port is busy, if a large number of connection msgs are pending it will be
        /// more difficult to communicate with a device, disabling a GUI may be recomended under such conditions.
        /// </summary>
        /// <returns>The byte count in the queue to be sent</returns>
        public static int GetQueuedTxComPacketCt(string portName)
        {
            int retVal = 0;

            if (_running)
            {
                retVal = (int)_dllThreadDispatcher.Invoke(new PortIntGetDelegate(delegate(string name)
                {
                    int ct = 0;

                    NetworkComStateMachine port = resolvePort(name);

                    if (port != null)
                    {
                        // This counts queued TxPacketData entries, each a whole message, not
                        // bytes.
                        ct = port.PendingTxData.Count;
                    }

                    return ct;

                }), portName);
            }

            return retVal;
        }

        public static void SetComPortEchoSettings(string portName, PortEchoSettingsData data)
        {
            if (_running)
            {
                _dllThreadDispatcher.Invoke(new PortEchoSettingsDataSetDelegate(delegate(string name, PortEchoSettingsData settings)
                {
                    NetworkComStateMachine port = resolvePort(name);

                    if (port != null)
                    {
                        // All three echo fields are set inside one dispatcher call, so the port
                        // thread never runs between them.
                        port.RxEchoPort = settings.RxEchoPort;
                        port.TxEchoPort = settings.TxEchoPort;
                        port.DataEcho = settings.EchoEnable;
                    }

                }), portName, data);
            }
        }

        public static PortEchoSettingsData GetComPortEchoSettings(string portName)
        {
            PortEchoSettingsData data = null;

            if (_running)
            {
                data = (PortEchoSettingsData)_dllThreadDispatcher.Invoke(new PortEchoSettingsDataGetDelegate(delegate(string name)
                {
                    NetworkComStateMachine port = resolvePort(name);

                    if (port != null)
                    {
                        return new PortEchoSettingsData(port.DataEcho, port.RxEchoPort, port.TxEchoPort);
                    }

                    return null;

                }), portName);
            }

            // A stopped thread and an unknown port both give a default-constructed settings object
            // rather than null.
            if (data == null)
            {
                return new PortEchoSettingsData();
            }

            return data;
        }

        public static void SetComTestActiveStatus(string portName, bool active)
        {
            if (_running)
            {
                _dllThreadDispatcher.Invoke(new PortBoolSetDelegate(delegate(string name, bool flag)
                {
                    NetworkComStateMachine port = resolvePort(name);

                    if (port != null)
                    {
                        port.ComTestActive = flag;
                    }

                }), portName, active);
            }
        }

        public static bool GetComTestActiveStatus(string portName)
        {
            bool status = false;

            if (_running)
            {
                status = (bool)_dllThreadDispatcher.Invoke(new PortBoolGetDelegate(delegate(string name)
                {
                    NetworkComStateMachine port = resolvePort(name);

                    bool activeFlag = false;

                    if (port != null)
                    {
                        activeFlag = port.ComTestActive;
                    }

                    return activeFlag;

                }), portName);
            }

            return status; ;
        }

        public static PortTestStats GetComTestStats(string portName)
        {
            PortTestStats data = null;

            if (_running)
            {
                data = (PortTestStats)_dllThreadDispatcher.Invoke(new PortTestStatsGetDelegate(delegate(string name)
                {
                    NetworkComStateMachine port = resolvePort(name);

                    // An unknown port yields this default object; the outer null check covers only
                    // the stopped-thread case.
                    PortTestStats curStats = new PortTestStats();

                    if (port != null)
                    {
                        // All values are read together on the dll thread into a new object, so the
                        // caller gets one consistent snapshot.
                        curStats.ComTestActive = port.ComTestActive;
                        curStats.ComTestDuration = port.ComTestDuration;
                        curStats.ComTestPktsFarEndRxErrors = port.ComTestPktsFarEndRxErrors;
                        curStats.ComTestPktsNearEndRxErrors = port.ComTestPktsNearEndRxErrors;
                        curStats.ComTestPktsReceived = port.ComTestPktsReceived;
                        curStats.ComTestPktsSent = port.ComTestPktsSent;
                        curStats.ComTestStartTime = port.ComTestStartTime;
                    }

                    return curStats;

                }), portName);
            }

            if (data == null)
            {
                return new PortTestStats();
            }

            return data;
        }

        public static PortActivityStats GetComPortActivityStats(string portName)
        {
            PortActivityStats data = null;

            if (_running)
            {
                data = (PortActivityStats)_dllThreadDispatcher.Invoke(new PortActivityStatsGetDelegate(delegate(string name)
                {
                    NetworkComStateMachine port = resolvePort(name);

                    PortActivityStats curStats = new PortActivityStats();

                    if (port != null)
                    {
                        curStats.RxBytes = port.RxBytes;
                        curStats.TxBytes = port.TxBytes;
                        curStats.RxPkts = port.RxPkts;
                        curStats.TxPkts = port.TxPkts;
                        curStats.TxRetransmissions = port.TxRetransmissions;
                    }

                    return curStats;

                }), portName);
            }

            if (data == null)
            {
                return new PortActivityStats();
            }

            return data;
        }

        public static ConnectionType GetComPortConnectionType(string portName)
        {
            ConnectionType connType = ConnectionType.NO_CONNECTION;

            if (_running)
            {
                connType = (ConnectionType)_dllThreadDispatcher.Invoke(new PortConnectionTypeGetDelegate(delegate(string name)
                {
                    NetworkComStateMachine port = resolvePort(name);

                    // An unknown port reports not connected, the same as a stopped thread.
                    ConnectionType connTypeCur = ConnectionType.NO_CONNECTION;

                    if (port != null)
                    {
                        connTypeCur = port.ConnectionType;
                    }

                    return connTypeCur;

                }), portName);
            }

            return connType;
        }

        /// <summary>
        /// Controlbus msg sending interface
        /// </summary>
        /// <param name="msg"></param>
        /// <returns></returns>
        public static int SendCtrlBusMsg(string portName, CtrlBusMsgBase msg, bool reSyncAfterTx)
        {
            int retVal = -1;

            if (_running)
            {
                retVal = (int)_dllThreadDispatcher.Invoke(new CtrlBusMsgSetDelegate(delegate(string name, CtrlBusMsgBase cbMsg, bool reSync)
                {
                    int ret = -1;

                    NetworkComStateMachine port = resolvePort(name);

                    // Returns -1 unless the port is in control bus message mode. The message is
                    // wrapped in a TxPacketData when queued, and KickTx follows every enqueue.
                    if (port != null && port.ConnectionType == ConnectionType.NETWORK_DEVICE_CONNECTED)  // Only send if we are actually in control bus msg com
                    {                        
                        port.PendingTxData.Enqueue(new TxPacketData(cbMsg, reSync));
                        port.KickTx();

                        ret = 0;
                    }

                    return ret;

                }), portName, msg, reSyncAfterTx);
            }

            return retVal;
        }

        /// <summary>
        /// Code update msg sending interface
        /// </summary>
        /// <param name="msg"></param>
        /// <returns></returns>
        public static int SendCodeUpdateMsg(string portName, CodeUpdateMsgBase msg, bool reSyncAfterTx)
        {
            int retVal = -1;

            if (_running)
            {
                retVal = (int)_dllThreadDispatcher.Invoke(new CodeUpdateMsgSetDelegate(delegate(string name, CodeUpdateMsgBase cuMsg, bool reSync)
                {
                    int ret = -1;

                    NetworkComStateMachine port = resolvePort(name);

                    if (port != null)
                    {
                        // In control bus mode the code update message is queued as a managed
                        // packet. In dedicated serial mode it is serialized here into a raw buffer
                        // of SerialMsgLength bytes and queued as raw data. Any other connection
                        // type returns -1.
                        if (port.ConnectionType == ConnectionType.NETWORK_DEVICE_CONNECTED)  // Only send if we are actually in control bus msg com
                        {
                            port.PendingTxData.Enqueue(new TxPacketData(cuMsg, reSync));
                            port.KickTx();

                            ret = 0;
                        }
                        else if (port.ConnectionType == ConnectionType.LOCAL_UPDATE_DEVICE_CONNECTED)
                        {
                            // Have to call it with cmd type when using ComInterface (it is not serialized internally so cannot tell dedicated serial source by this class)
                            byte[] serialMsg = new byte[msg.SerialMsgLength];
                            cuMsg.Serialize(serialMsg, 0);

                            port.PendingTxData.Enqueue(new TxPacketData(serialMsg, reSync));
                            port.KickTx();

                            ret = 0;
                        }
                    }

                    return ret;

                }), portName, msg, reSyncAfterTx);
            }

            return retVal;
        }

        public static bool GetNetworkCrcComFlag(string portName)
        {
            bool flag = false;

            if (_running)
            {
                flag = (bool)_dllThreadDispatcher.Invoke(new PortBoolGetDelegate(delegate(string name)
                {
                    NetworkComStateMachine port = resolvePort(name);

                    bool retFlag = false;

                    if (port != null)
                    {
                        retFlag = port.CrcNetworkDataCom;
                    }

                    return retFlag;

                }), portName);
            }

            return flag;
        }

        public static void SetNetworkCrcComFlag(string portName, bool isOn)
        {
            if (_running)
            {
                _dllThreadDispatcher.Invoke(new PortBoolSetDelegate(delegate(string name, bool flag)
                {
                    NetworkComStateMachine port = resolvePort(name);

                    if (port != null)
                    {
                        port.CrcNetworkDataCom = flag;
                    }

                }), portName, isOn);
            }
        }
        #endregion External command retrieval/dissemination

        #region Internal Messages
        /// <summary>
        /// Rx data has arrived
        /// </summary>
        internal static void RxDataReceived(string portName)
        {
            if (_running)
            {
                // BeginInvoke only queues the work, so the caller never waits on the dll thread;
                // the port handles the data later on that thread.
                _dllThreadDispatcher.BeginInvoke(new PortSignalDelegate(delegate(string name)
                {
                    NetworkComStateMachine port = resolvePort(name);

                    if (port != null)
                    {
                        port.HandlePortReceiveDataAvailable();
                    }

                }), portName);
            }
        }
        #endregion Internal Messages

        #region Event common handling
        internal static void ReportPortEvent(PortEventDataProcDelegate callBackHandler, Object handle, PortEventData data)
        {
            // The event is dropped if the thread is stopped, no client dispatcher was captured or
            // no handler is registered. Otherwise the handler runs later on the client thread,
            // with handle passed back unchanged.
            if (_running && _clientThreadDispatcher != null && callBackHandler != null)
            {
                _clientThreadDispatcher.BeginInvoke(callBackHandler, handle, data);
            }
        }

        internal static void ReportPortLoggingEvent(PortLoggingDelegate callBackHandler, Object handle, PortLogData data)
        {
            if (_running && _clientThreadDispatcher != null && callBackHandler != null)
            {
                _clientThreadDispatcher.BeginInvoke(callBackHandler, handle, data);
            }
        }
        #endregion Event common handling

        #region Helper functions
        private static NetworkComStateMachine resolvePort(string portName)
        {
            NetworkComStateMachine port = null;

            // TryGetValue leaves port null when the name is missing, and every caller treats that
            // as an unknown port.
            _ports.TryGetValue(portName, out port);

            return port;
        }

        #region com port thread
        /// <summary>
        /// This function is called to start the driver thread, it that is not already running.
        /// </summary>
        private static void startThread()
        {
            if (!_running)             
            {
                Thread t = new Thread(new ThreadStart(threadMain));

                // A background thread does not keep the process alive if CloseDll is never called.
                t.IsBackground = true;
                t.Name = "Pro64 ANet Com Port Thread";
                t.Start();

                // Start has likely been called, need to surrender cycles to the new thread so that it can set the thread dispatcher
                while (_dllThreadDispatcher == null)
                {
                    // Without this wait, _running would still be false when OpenDll continues, and
                    // the first calls would return defaults.
                    Thread.Sleep(1);
                }
            }
        }

        /// <summary>
        /// This is the thread state machine contorlling the driver.  Call startThread to kick off this thread.
        /// </summary>
        private static void threadMain()
        {
            // Dispatcher.Run blocks here, running queued delegates until stopThread calls
            // InvokeShutdown.
            _dllThreadDispatcher = Dispatcher.CurrentDispatcher;

            Dispatcher.Run();
        }

        /// <summary>
        /// This is called to close the driver thread, it that is running.  The thread will be shut down, and the CloseDll function should be called
        /// before the GUI program is complete.
        /// </summary>
        private static void stopThread()
        {
            if (_running)
            {                
                // Disposal runs on the dll thread because port objects are only touched there.
                // Invoke waits for it to finish before shutdown is requested.
                _dllThreadDispatcher.Invoke(new SignalDelegate(delegate()
                {
                    foreach (NetworkComStateMachine port in _ports.Values)
                    {
                        port.Dispose();
                    }

                    _ports.Clear();
                }));

                // From here on _running is false.
                _dllThreadDispatcher.InvokeShutdown();

                // Join waits for Dispatcher.Run in threadMain to return before the dispatcher
                // reference is dropped.
                _dllThreadDispatcher.Thread.Join();

                _dllThreadDispatcher = null;
            }
        }
        #endregion com port thread
        #endregion Helper functions

        #region delegates
        // Thead delegates
        private delegate void SignalDelegate();
        /// <summary>
        /// Dispatcher.Invoke takes a Delegate, so each anonymous method needs a named delegate type
        /// matching its parameters and return value.
        /// </summary>
        private delegate void PortSignalDelegate(string portName);

        private delegate int PortIntGetDelegate(string name);
        private delegate bool PortBoolGetDelegate(string name);
        private delegate ConnectionType PortConnectionTypeGetDelegate(string name);
        private delegate PortTestStats PortTestStatsGetDelegate(string portName);
        private delegate PortActivityStats PortActivityStatsGetDelegate(string portName);

        private delegate PortEchoSettingsData PortEchoSettingsDataGetDelegate(string portName);

        private delegate void PortIntSetDelegate(string portName, int msec);
        private delegate void PortEchoSettingsDataSetDelegate(string portName, PortEchoSettingsData data);

        private delegate void PortBoolSetDelegate(string name, bool flag);

        private delegate void TxPacketDataSetDelegate(TxPacketData data);
        private delegate void PortTxPxPacketDataSetDelegate(string portName, TxPacketData data);
        private delegate int CtrlBusMsgSetDelegate(string portName, CtrlBusMsgBase data, bool reSync);
        private delegate int CodeUpdateMsgSetDelegate(string portName, CodeUpdateMsgBase data, bool reSync);
        #endregion delegates
    }
}
