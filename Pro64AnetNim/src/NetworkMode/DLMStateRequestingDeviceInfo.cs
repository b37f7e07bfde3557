/*
 * Asks every present, functional device without a communication error for its app revision on the
 * control bus, then waits until each DeviceData record holds the identity it needs. Each matching
 * response starts a processing pass. The pass re-checks every device, reports newly identified
 * devices as resolved once, and sets progress between 50 and 98. When all devices are identified,
 * the state moves to StateNetworkSyncComplete. If the transmit queue has stayed empty for more
 * than MAX_TRIES one-second ticks, the unidentified devices are flagged as changed and the state
 * returns to StateResolveFunctionalDevices, as it also does when the device list is empty.
 */
namespace Pro64AnetNim.NetworkMode
{
    using Pro64ANetCom.CtrlBusMsg;
    using Pro64AnetNim.NetworkMode;
    using Pro64ANetUtil;
    using System;
    using System.Linq;

    /// <summary>
    /// Device state machine state: Request functional devices send software version info.
    /// </summary>
    public class DLMStateRequestingDeviceInfo : DLMState
    {
        /// <summary>
        /// Retry requests up to this many times.
        /// </summary>
        private const int MAX_TRIES = 10;

        /// <summary>
        /// Sync percentage contribution from this state
        /// </summary>
        private const int SYNC_PERCENT_BASE = 50;

        /// <summary>
        /// 48 percentage points are shared among the devices, so progress here never passes 98;
        /// only the sync-complete state sets 100.
        /// </summary>
        private const int MAX_PERCENT_VAL = 98 - 50;

        /// <summary>
        /// Number of retry intervals that have passed while awaiting a response.
        /// </summary>
        private int tries;

        /// <summary>
        /// Constructor
        /// </summary>
        /// <param name="stateMachine">State machine that owns this state.</param>
        /// <param name="dsRef">State machine's data store.</param>
        public DLMStateRequestingDeviceInfo(Pro64ANetUtil.StateMachine stateMachine, RootDataStore dsRef)
            : base("StateRequestingDeviceInfo", stateMachine, false, dsRef)
        {
        }

        #region State method overrides
        /// <summary>
        /// State method called when this state is entered. Starts the request for any network
        /// device information.
        /// </summary>
        protected override void OnEnterState()
        {
            // Counts one-second ticks since entry or since the transmit queue was last seen busy.
            this.tries = 0;

            this.DS.Local.NetworkSyncProgress.CurrentValue = SYNC_PERCENT_BASE;

            base.OnEnterState();

            #region Ask for app revisions to all connected functional devices (in the device connection info list).
            // The list index is the network id. Non-functional devices are not asked here; their
            // revision slots come from device info status replies in
            // StateResolveNonFunctionalDevices.
            for (int i = 0; i < this.DS.Network.DeviceConnectionList.Count; i++)
            {
                DeviceConnectionInfo di = this.DS.Network.DeviceConnectionList[i];
                if (di.Present)
                {
                    if (di.Functional && (!di.CommError))
                    {
                        AppRevisionMsg txMessage = new AppRevisionMsg(CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REQ);
                        txMessage.SrcDestId = (ushort)i;
                        this.DS.Local.TxCtrlBusMsg.CurrentValue = txMessage;
                    }
                }
            }
            #endregion
        }

        /// <summary>
        /// State method called when there is new data to work with. Reissues the information
        /// request until MAX_TRIES has been reached.
        /// </summary>
        protected override void OnProcessState()
        {
            base.OnProcessState();

            // check for COM port disconnect
            if (this.DS.Local.ComPortConnectionType.CurrentValue != ConnectionType.NETWORK_DEVICE_CONNECTED)
            {
                this.EvalConnectedDeviceExit();
                this.Transition("StateNoDevicePresent");
                return;
            }

            // look for new connected device
            if (ConnectionResetRx)
            {
                this.Transition("StateResolveConnectedDeviceNetId");
                return;
            }

            // check for device entry/exit on this network
            if (IsNetworkDeviceEntryExitChangePending())
            {
                this.Transition("StateResolveFunctionalDevices");
                return;
            }

            // Check for no more devices exist that do not know which code is running on it; if
            // none left,  transition out.
            if (this.DS.DeviceList.Count > 0)
            {
                #region If that last found device is responding then also check which devices are responding and change the progress bar
                // someDeviceNamesMissing is collected over the whole list, while
                // thisDeviceNameMissing is reset for each device.
                bool someDeviceNamesMissing = false;
                bool thisDeviceNameMissing = false;

                // Integer division. Example: 5 devices give 48/5 = 9 each; with 3 identified,
                // progress is 50 + 27 = 77, and with all 5 identified it peaks at 95.
                int perDeviceProgress = MAX_PERCENT_VAL / this.DS.DeviceList.Count;
                int syncProgress = SYNC_PERCENT_BASE;

                foreach (DeviceData odi in this.DS.DeviceList)
                {
                    // The connection entry is reached through the network id stored on the device
                    // record.
                    DeviceConnectionInfo di = this.DS.Network.DeviceConnectionList[odi.Standard.NetworkId.CurrentValue];
                    // Check each device record to see which one has a device name responding and update the progress bar accordingly
                    thisDeviceNameMissing = false;

                    // Only functional devices without a communication error can count as missing;
                    // the others count as identified and add their share of progress.
                    if (odi.Standard.DeviceFunctionalFlag.CurrentValue && !odi.Standard.CommunicationErrFlag.CurrentValue)
                    {
                        // In network-manager mode a device needs a non-empty UniqueId and a
                        // non-empty slot 0. Otherwise only slot 0 is checked.
                        if (this.DS.Network.NetworkManagerCompatible.CurrentValue && (odi.Standard.UniqueId.CurrentValue == Guid.Empty))
                        {
                            thisDeviceNameMissing = true;
                        }
                        else if (odi.Standard.FirmwareRevList[0].Length == 0)
                        {
                            thisDeviceNameMissing = true;
                        }
                    }

                    if (!thisDeviceNameMissing)
                    {
                        // include this device in the calculation
                        if (!di.DeviceResolved)
                        {
                            di.DeviceResolved = true;
                            DS.OnDeviceResolved(odi);
                        }

                        syncProgress += perDeviceProgress;
                    }
                    else
                    {
                        someDeviceNamesMissing = true;
                    }
                }

                this.DS.Local.NetworkSyncProgress.CurrentValue = syncProgress;

                // if all devices are resolved, transition out; otherwise wait for responses
                // or give up after too many tries.
                if (!someDeviceNamesMissing)
                {
                    // Every device is identified.
                    this.Transition("StateNetworkSyncComplete");
                    return;
                }
                #endregion

                // some devices not resolved....

                if (this.DS.Local.UnsentTxMsgCt > 0)
                {
                    // While messages are still queued the count restarts, so time spent waiting to
                    // send never counts toward the limit.
                    this.tries = 0; // messages are in the output queue; reset timers and wait for response
                }
                else if (this.tries > MAX_TRIES)
                {
                    #region Exceeded max tries
                    #region Go back through the device list and if the device is missing app revision + boot revision then update its device connection states

                    // Walks the list from the end. A device is flagged if its slot 0 is empty, or
                    // if in network-manager mode it is functional, has no communication error and
                    // still lacks a UniqueId. Unlike the check above, a non-functional device with
                    // an empty slot 0 is flagged too.
                    for (int i = this.DS.DeviceList.Count - 1; i > -1; i--)
                    {
                        if ((((DeviceData)this.DS.DeviceList[i]).Standard.FirmwareRevList[0].Length == 0)
                                || (this.DS.Network.NetworkManagerCompatible.CurrentValue
                                        && ((DeviceData)this.DS.DeviceList[i]).Standard.DeviceFunctionalFlag.CurrentValue
                                        && !((DeviceData)this.DS.DeviceList[i]).Standard.CommunicationErrFlag.CurrentValue
                                        && ((DeviceData)this.DS.DeviceList[i]).Standard.UniqueId.CurrentValue == Guid.Empty))
                        {
                            // Some devices did not identify themselves, reset device connection info
                            ushort networkId = ((DeviceData)this.DS.DeviceList[i]).Standard.NetworkId.CurrentValue;
                            // A network id outside the connection list is skipped instead of
                            // indexed.
                            if (networkId < this.DS.Network.DeviceConnectionList.Count)
                            {
                                this.DS.Network.DeviceConnectionList[networkId].DeviceChanged = true;
                            }
                        }
                    }
                    #endregion

                    // Flagged entries are marked DeviceChanged before
                    // StateResolveFunctionalDevices is entered.
                    this.Transition("StateResolveFunctionalDevices");
                    return;
                    #endregion 
                }

            }
            else
            {
                // There are no device records to identify.
                this.Transition("StateResolveFunctionalDevices");
            }
        }

        /// <summary>
        /// State method called when exiting the state, for cleanup.
        /// </summary>
        protected override void OnExitState()
        {
            base.OnExitState();
        }

        /// <summary>
        /// State method called from the state machine's base class.
        /// </summary>
        protected override void OnProcess1SecTick()
        {
            base.OnProcess1SecTick();

            // Only counts upward; the comparison and the reset happen in OnProcessState.
            this.tries++;
        }
        #endregion

        #region Data store item event handlers
        /// <summary>
        /// Event handler for when a new control bus message is received.  Used here to resolve the device name.
        /// </summary>
        /// <param name="di">Interface to the data that raised the event (not used)</param>
        /// <param name="e">Class containing the event parameters.</param>
        public override void RxCtrlBusMsg_CurrentChanged(IDataItem di, IDataItemChangeEventArgs e)
        {
            CtrlBusMsgBase ctrlMsg = (CtrlBusMsgBase)e.CurrentValue;
            // The upcast can be null for messages that are not app messages, and such messages are
            // ignored.
            AppCtrlBusMsg ctrlBusMsg = ctrlMsg.AppCtrlBusMsgUpcast;

            if ((ctrlBusMsg != null) && (ctrlBusMsg.CmdId == CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REP))
            {
                // The handler stores nothing itself; it only starts a processing pass. The pass
                // runs on a PARAM_ID_APP_DEVICE_UNIQUE_ID response in network-manager mode and on
                // a PARAM_ID_APP_REVISION response otherwise.
                if (this.DS.Network.NetworkManagerCompatible.CurrentValue)
                {
                    if (ctrlBusMsg.AppParamId == AppCtrlBusMsgParamId.PARAM_ID_APP_DEVICE_UNIQUE_ID)
                    {
                        base.ProcessState();
                    }
                }
                else if (ctrlBusMsg.AppParamId == AppCtrlBusMsgParamId.PARAM_ID_APP_REVISION)
                {
                    base.ProcessState();
                }
            }
        }
        #endregion
    }
}
