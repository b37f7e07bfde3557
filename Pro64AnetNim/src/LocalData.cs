/*
 * Holds the local connection and messaging state as named data items under a store called "Local",
 * and turns some of their changes into log text. Init builds every item with this store as parent
 * before calling base.Init, and InitComplete then forces the network presence and connection type
 * items. OnDataItemChanged dispatches on the event's change type and on the item's string name.
 * Current-value changes of those two items post info messages to LogInfoMsg, while pending values
 * set on the port name and UDP echo items are applied to their current values here. The static
 * handlers reach this instance back through di.Parent.Root cast to RootDataStore, using its Local
 * member.
 */
using System;
using Pro64ANetCom.CodeUpdateMsg;
using Pro64ANetCom.CtrlBusMsg;
using Pro64ANetUtil;
using Pro64ANetCom;

namespace Pro64AnetNim
{
    /// <summary>
    /// Of the writable DataItem members, only ComPortName, ComPortDataEchoToUdpFlag and the two
    /// echo UDP ports have their pending values handled in this class's OnDataItemChanged.
    /// </summary>
    public class LocalData : DataStore
    {
        private ReadOnlyDataItem<NetworkPresentId> _networkPresent;
        private ReadOnlyDataItem<int> _networkSyncProgress;
        private ReadOnlyDataItem<ConnectionType> _comPortConnectionType;
        private ReadOnlyDataItem<int> _comPortFarEndConnectionResetCt;
        private DataItem<string> _comPortName;
        private DataItem<bool> _comPortOpenFlag;
        private ReadOnlyDataItem<int> _comPortTxInterPktDelayMsec;
        private DataItem<bool> _comPortDataEchoToUdpFlag;
        private DataItem<int> _comPortRxDataEchoUdpPort;
        private DataItem<int> _comPortTxDataEchoUdpPort;
        private DataItem<bool> _comPortCrcEnableFlag;
        private ReadOnlyDataItem<CodeUpdateMsgBase> _rxCodeUpdateMsg;
        private ReadOnlyDataItem<CtrlBusMsgBase> _rxCtrlBusMsg;
        private ReadOnlyDataItem<CodeUpdateMsgBase> _txCodeUpdateMsg;
        private ReadOnlyDataItem<CtrlBusMsgBase> _txCtrlBusMsg;
        private QueueDataItem<CtrlBusMsgBase> _pendingTxCtrlBusMsgs;
        private QueueDataItem<CtrlBusMsgBase> _outstandingStatusRequestMsgs;
        private DataItem<bool> _comTestActive;
        private ReadOnlyDataItem<int> _comTestPacketsSent;
        private ReadOnlyDataItem<int> _comTestPacketsReceived;
        private ReadOnlyDataItem<int> _comTestPacketsFarEndRxErrors;
        private ReadOnlyDataItem<int> _comTestPacketsNearEndRxErrors;
        private ReadOnlyDataItem<DateTime> _comTestStartTime;
        private ReadOnlyDataItem<TimeSpan> _comTestDuration;
        private ReadOnlyDataItem<string> _logInfoMsg;
        private ReadOnlyDataItem<string> _logWarnMsg;
        private ReadOnlyDataItem<string> _logErrMsg;
        private ReadOnlyDataItem<string> _logDebugMsg;
        private ReadOnlyDataItem<string> _logDataStoreDebugMsg;

        public ReadOnlyDataItem<NetworkPresentId> NetworkPresent { get { return _networkPresent; } }
        public ReadOnlyDataItem<int> NetworkSyncProgress { get { return _networkSyncProgress; } }
        public ReadOnlyDataItem<ConnectionType> ComPortConnectionType { get { return _comPortConnectionType; } }
        public ReadOnlyDataItem<int> ComPortFarEndConnectionResetCt { get { return _comPortFarEndConnectionResetCt; } }
        public DataItem<string> ComPortName { get { return _comPortName; } }
        public DataItem<bool> ComPortOpenFlag { get { return _comPortOpenFlag; } }
		public ReadOnlyDataItem<int> ComPortTxInterPktDelayMsec { get { return _comPortTxInterPktDelayMsec; } }

		public DataItem<bool> ComPortDataEchoToUdpFlag { get { return _comPortDataEchoToUdpFlag; } }
		public DataItem<int> ComPortRxDataEchoUdpPort { get { return _comPortRxDataEchoUdpPort; } }
		public DataItem<int> ComPortTxDataEchoUdpPort { get { return _comPortTxDataEchoUdpPort; } }
		public ReadOnlyDataItem<bool> ComPortCrcEnableFlag { get { return _comPortCrcEnableFlag; } }

        public ReadOnlyDataItem<CodeUpdateMsgBase> RxCodeUpdateMsg { get { return _rxCodeUpdateMsg; } }
        public ReadOnlyDataItem<CtrlBusMsgBase> RxCtrlBusMsg { get { return _rxCtrlBusMsg; } }

        public ReadOnlyDataItem<CodeUpdateMsgBase> TxCodeUpdateMsg { get { return _txCodeUpdateMsg; } }
        public ReadOnlyDataItem<CtrlBusMsgBase> TxCtrlBusMsg { get { return _txCtrlBusMsg; } }
        public QueueDataItem<CtrlBusMsgBase> PendingTxCtrlBusMsgs { get { return _pendingTxCtrlBusMsgs; } }
        public QueueDataItem<CtrlBusMsgBase> OutstandingStatusRequestMsgs { get { return _outstandingStatusRequestMsgs; } }
        /// <summary>
        /// Counts the requests held in the queue's current value at the moment of the call; it is a
        /// plain property, not an item of its own.
        /// </summary>
        public int OutstandingStatusRequestMsgCt { get { return _outstandingStatusRequestMsgs.CurrentValue.Count; } }
        public DataItem<bool> ComTestActive { get { return _comTestActive; } }
        public ReadOnlyDataItem<int> ComTestPacketsSent { get { return _comTestPacketsSent; } }
        public ReadOnlyDataItem<int> ComTestPacketsReceived { get { return _comTestPacketsReceived; } }
        public ReadOnlyDataItem<int> ComTestPacketsFarEndRxError { get { return _comTestPacketsFarEndRxErrors; } }
        public ReadOnlyDataItem<int> ComTestPacketsNearEndRxError { get { return _comTestPacketsNearEndRxErrors; } }
        public ReadOnlyDataItem<DateTime> ComTestStartTime { get { return _comTestStartTime; } }
        public ReadOnlyDataItem<TimeSpan> ComTestDuration { get { return _comTestDuration; } }

        public ReadOnlyDataItem<string> LogInfoMsg { get { return _logInfoMsg; } }
        public ReadOnlyDataItem<string> LogWarnMsg { get { return _logWarnMsg; } }
        public ReadOnlyDataItem<string> LogErrMsg { get { return _logErrMsg; } }
        public ReadOnlyDataItem<string> LogDebugMsg { get { return _logDebugMsg; } }
        public ReadOnlyDataItem<string> LogDataStoreDebugMsg { get { return _logDataStoreDebugMsg; } }

        /// <summary>
        /// Returns whatever port names ComInterface.AvailablePorts reports on each read; nothing is
        /// cached in this store.
        /// </summary>
        public string[] PotentialDeviceConnectionPorts
        {
            get
            {
                string[] ports = null;
				ports = ComInterface.AvailablePorts;
                return ports;
            }
        }

        public int UnsentTxMsgCt
        {
            get
            {
                int ct = 0;
                // ExecMode is looked up by its path from Root rather than through a typed member.
                // The count stays 0 unless the tool runs in API_EXEC_LIVE_MODE mode and the port
                // is marked open, so ComInterface is not queried in other modes or while the port
                // is closed.
                if (((ApiExecMode)Root.GetChildDataItem(new string[] { "ExecMode" }).GetCurrentValue() == ApiExecMode.API_EXEC_LIVE_MODE) &&
                    (ComPortOpenFlag.CurrentValue))
                {
					// The queued packet count is requested by the current port name, so it follows
					// whatever ComPortName holds at that moment.
					ct = ComInterface.GetQueuedTxComPacketCt(ComPortName.CurrentValue);
                }
                return ct;
            }
        }

        /// <summary>
        /// Registers under the name "Local"; the items themselves are only built in Init, so every
        /// property returns null until Init has run.
        /// </summary>
        public LocalData() : base("Local") { }

        //===============================================================
        //===============================================================
        public override void Init(IDataStore parent)
        {
            // Each item gets a string name, this store as parent and a starting value.
            // OnDataItemChanged compares against these names, so they must stay in step with the
            // literals there. The two error counters are registered without "Rx" in their names.
            _networkPresent = new ReadOnlyDataItem<NetworkPresentId>("NetworkPresent", this, NetworkPresentId.NO_DEVICE_PRESENT);
            _networkSyncProgress = new ReadOnlyDataItem<int>("NetworkSyncProgress", this, 0);
            _comPortConnectionType = new ReadOnlyDataItem<ConnectionType>("ComPortConnectionType", this, ConnectionType.NO_CONNECTION);
            _comPortFarEndConnectionResetCt = new ReadOnlyDataItem<int>("ComPortFarEndConnectionResetCt", this, 0);
            // The port starts named COM1 with the open flag false, so
            // _comPortConnectionTypeChanged posts nothing until the flag becomes true.
            _comPortName = new DataItem<string>("ComPortName", this, "COM1");
            _comPortOpenFlag = new DataItem<bool>("ComPortOpenFlag", this, false);
			_comPortTxInterPktDelayMsec = new ReadOnlyDataItem<int>("ComPortTxInterPktDelayMsec", this, 0);

			_comPortDataEchoToUdpFlag = new DataItem<bool>("ComPortDataEchoToUdpFlag", this, false);
			// Default echo ports are 20000 for received data and 20001 for sent data, and echoing
			// starts off.
			_comPortRxDataEchoUdpPort = new DataItem<int>("ComPortRxDataEchoUdpPort", this, 20000);
			_comPortTxDataEchoUdpPort = new DataItem<int>("ComPortTxDataEchoUdpPort", this, 20001);
			_comPortCrcEnableFlag = new DataItem<bool>("ComPortCrcEnableFlag", this, false);

            // The message items start null and have ForceCurrentChanges set, as do the log text
            // items below; the counters, flags and times do not.
            _rxCodeUpdateMsg = new ReadOnlyDataItem<CodeUpdateMsgBase>("RxCodeUpdateMsg", this, null);
            _rxCodeUpdateMsg.ForceCurrentChanges = true;
            _rxCtrlBusMsg = new ReadOnlyDataItem<CtrlBusMsgBase>("RxCtrlBusMsg", this, null);
            _rxCtrlBusMsg.ForceCurrentChanges = true;

            _txCodeUpdateMsg = new ReadOnlyDataItem<CodeUpdateMsgBase>("TxCodeUpdateMsg", this, null);
            _txCodeUpdateMsg.ForceCurrentChanges = true;
            _txCtrlBusMsg = new ReadOnlyDataItem<CtrlBusMsgBase>("TxCtrlBusMsg", this, null);
            _txCtrlBusMsg.ForceCurrentChanges = true;
            // The two queues are created without a starting value.
            _pendingTxCtrlBusMsgs = new QueueDataItem<CtrlBusMsgBase>("PendingTxCtrlBusMsgs", this);
            _outstandingStatusRequestMsgs = new QueueDataItem<CtrlBusMsgBase>("OutstandingStatusRequestMsgs", this);

            _comTestActive = new DataItem<bool>("ComTestActive", this, false);
            _comTestPacketsSent = new ReadOnlyDataItem<int>("ComTestPacketsSent", this, 0);
            _comTestPacketsReceived = new ReadOnlyDataItem<int>("ComTestPacketsReceived", this, 0);
            _comTestPacketsFarEndRxErrors = new ReadOnlyDataItem<int>("ComTestPacketsFarEndErrors", this, 0);
            _comTestPacketsNearEndRxErrors = new ReadOnlyDataItem<int>("ComTestPacketsNearEndErrors", this, 0);
            // Start time and duration begin at the default DateTime and a zero TimeSpan.
            _comTestStartTime = new ReadOnlyDataItem<DateTime>("ComTestStartTime", this, new DateTime());
            _comTestDuration = new ReadOnlyDataItem<TimeSpan>("ComTestDuration", this, new TimeSpan());

            _logInfoMsg = new ReadOnlyDataItem<string>("LogInfoMsg", this, "");
            _logInfoMsg.ForceCurrentChanges = true;
            _logWarnMsg = new ReadOnlyDataItem<string>("LogWarnMsg", this, "");
            _logWarnMsg.ForceCurrentChanges = true;
            _logErrMsg = new ReadOnlyDataItem<string>("LogErrMsg", this, "");
            _logErrMsg.ForceCurrentChanges = true;
            _logDebugMsg = new ReadOnlyDataItem<string>("LogDebugMsg", this, "");
            _logDebugMsg.ForceCurrentChanges = true;
            _logDataStoreDebugMsg = new ReadOnlyDataItem<string>("LogDataStoreDebugMsg", this, "");
            _logDataStoreDebugMsg.ForceCurrentChanges = true;
			
			// Called last, once every item above exists.
			base.Init(parent);
        }

        //===============================================================
        //===============================================================
        public override void InitComplete()
        {
            base.InitComplete();

            // Both starting values produce no message: NO_DEVICE_PRESENT matches neither Syncing
            // nor Synced, and the connection-type handler needs ComPortOpenFlag true, which starts
            // false.
            _networkPresent.ForceCurrentChanged();
            _comPortConnectionType.ForceCurrentChanged();
        }

        //===============================================================
        //===============================================================
        public override void OnDataItemChanged(IDataItem di, IDataItemChangeEventArgs e)
        {
            // Handle changes without regard to the source of the change.
            if(e.ChangeType == DataItemChangeTypeId.CURRENT_CHANGED)
            {
                // Any other item's current-value change gets no extra action here and goes on to
                // the base call.
                if (e.Name == "NetworkPresent")
                    _networkPresentChanged(di, e);
                else if (e.Name == "ComPortConnectionType")
                    _comPortConnectionTypeChanged(di, e);
            }
            
            // Handle changes requested via this object's public API.
            else if (e.ChangeType == DataItemChangeTypeId.PENDING_CHANGED)
            {
                if (e.Name == "ComPortName")
                {
                    // A name change goes through a handler that may first request the port closed.
                    _comPortName_PendingChanged(di, e);
                }
                else if (e.Name == "ComPortDataEchoToUdpFlag")
                {
                    // Echo on or off takes effect at once by copying the pending value to the
                    // current value.
                    _comPortDataEchoToUdpFlag.CurrentValue = (bool)e.PendingValue;
                }
                else if (e.Name == "ComPortRxDataEchoUdpPort")
                {
                    // Changing either echo port applies it immediately and turns echoing off, so
                    // ComPortDataEchoToUdpFlag must be set again to resume on the new port. The
                    // cast throws InvalidCastException if the pending value is not a boxed int.
                    ComPortRxDataEchoUdpPort.CurrentValue = (int)e.PendingValue;
                    _comPortDataEchoToUdpFlag.CurrentValue = false;
                }
                else if (e.Name == "ComPortTxDataEchoUdpPort")
                {
                    ComPortTxDataEchoUdpPort.CurrentValue = (int)e.PendingValue;
                    _comPortDataEchoToUdpFlag.CurrentValue = false;
                }
            }

            // Base class call must be last in method.
            base.OnDataItemChanged(di, e);
        }

        //===============================================================
        //===============================================================
        static private void _comPortName_PendingChanged(IDataItem di, IDataItemChangeEventArgs e)
        {
            // ToString on a null pending value throws NullReferenceException before anything
            // changes. Example: with COM3 open and COM5 requested, the open flag's pending value
            // becomes false and ComPortName reads COM5 at once. If the port was closed, only the
            // name changes.
            string pendingValue = e.PendingValue.ToString();

            // If the COM port is Open, request it to be closed, so that it
            // can be safely re-opened with the new name.
            if(((RootDataStore) di.Parent.Root).Local._comPortOpenFlag.CurrentValue)
            {
                ((RootDataStore) di.Parent.Root).Local._comPortOpenFlag.PendingValue = false;
            }

            // Immediately set the current value to the new name (don't wait for
            // the long delay of re-opening the COM port to be successful).
            ((RootDataStore) di.Parent.Root).Local._comPortName.CurrentValue = pendingValue;
        }

        //===============================================================
        //===============================================================
        static private void _networkPresentChanged(IDataItem di, IDataItemChangeEventArgs e)
        {
            // Messages are posted only in API_EXEC_LIVE_MODE mode and only for Syncing and
            // Synced; any other value, such as NO_DEVICE_PRESENT, logs nothing. The value is read
            // back from the item, not taken from the event arguments.
            if(((RootDataStore) di.Parent.Root).ExecMode.CurrentValue == ApiExecMode.API_EXEC_LIVE_MODE)
            {
                if(((RootDataStore) di.Parent.Root).Local._networkPresent.CurrentValue == NetworkPresentId.GATHERING_NETWORK_INFO)
                {
                    ((RootDataStore) di.Parent.Root).Local.LogInfoMsg.CurrentValue = "Gathering network data";
                }
                else if(((RootDataStore) di.Parent.Root).Local._networkPresent.CurrentValue == NetworkPresentId.NETWORK_INFO_READY)
                {
                    ((RootDataStore) di.Parent.Root).Local.LogInfoMsg.CurrentValue = "Synchronization with network data is complete.";
                }
            }
        }

        //===============================================================
        private static void _comPortConnectionTypeChanged(IDataItem di, IDataItemChangeEventArgs e)
        {
            // Both the mode and an open port are required, so a connection-type change while the
            // port is closed posts nothing. No connection yet, network and local update each map to
            // one info message, and any other value logs nothing.
            if (((RootDataStore)di.Parent.Root).ExecMode.CurrentValue == ApiExecMode.API_EXEC_LIVE_MODE &&
                    ((RootDataStore) di.Parent.Root).Local.ComPortOpenFlag.CurrentValue)
            {
                if (((RootDataStore)di.Parent.Root).Local._comPortConnectionType.CurrentValue == ConnectionType.NO_CONNECTION)
                {
                    ((RootDataStore)di.Parent.Root).Local.LogInfoMsg.CurrentValue = "Detecting connection to network device";
                }
                else if (((RootDataStore)di.Parent.Root).Local._comPortConnectionType.CurrentValue == ConnectionType.NETWORK_DEVICE_CONNECTED)
                {
                    ((RootDataStore)di.Parent.Root).Local.LogInfoMsg.CurrentValue = "Connected to Pro64 Network";
                }
                else if (((RootDataStore)di.Parent.Root).Local._comPortConnectionType.CurrentValue == ConnectionType.LOCAL_UPDATE_DEVICE_CONNECTED)
                {
                    ((RootDataStore)di.Parent.Root).Local.LogInfoMsg.CurrentValue = "Connected to a Pro64 device awaiting firmware update";
                }
            }
        }
    }
}
