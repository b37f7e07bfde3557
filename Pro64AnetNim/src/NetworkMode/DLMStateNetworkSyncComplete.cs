/*
 * On entry, sends an app-continue code update message to each non-functional device that is allowed
 * to run and whose app revision is compatible with the control master's. Nothing is sent if the
 * last code update succeeded or failed, or if startup is turned off by environment variable or
 * command-line switch. The state then waits at least LIST_READY_DELAY_SEC ticks with an empty
 * transmit queue before setting NetworkPresent to NETWORK_INFO_READY and progress to 100.
 * Disconnect, connection reset and device entry/exit checks run first on every pass and leave the
 * state.
 */
namespace Pro64AnetNim.NetworkMode
{
    using Pro64AnetNim.NetworkMode;
    using Pro64ANetCom.CodeUpdateMsg;
    using Pro64ANetUtil;
    using System;

    /// <summary>
    /// When at this state, the normal consumer code takes over and requests updates for resistance values, gestures, etc...
    /// </summary>
    public class DLMStateNetworkSyncComplete : DLMState
    {
        /// <summary>
        /// Provides time for any messages to be processed after the states are set to complete.  This is so the code has a chance
        /// to clear out list changes used by the consumer.
        /// </summary>
        private const uint LIST_READY_DELAY_SEC = 1;


        /// <summary>
        /// Timer to provide settle time on the network after sync complete.
        /// </summary>
        private uint listReadyTimer;

        public DLMStateNetworkSyncComplete(Pro64ANetUtil.StateMachine stateMachine, RootDataStore dsRef)
            : base("StateNetworkSyncComplete", stateMachine, false, dsRef)
        {
        }

        #region State method overrides
        /// <summary>
        /// State method called when this state is entered.  This method is called whenever there is COM port or disconnect, device list change,
        /// then this method is called again to reinitialize the UI database.
        /// </summary>
        protected override void OnEnterState()
        {
            // The timer is armed before the immediate ProcessState call at the end of entry, so
            // ready is not reported on that first pass.
            this.listReadyTimer = LIST_READY_DELAY_SEC;

            // start the application on non-functional devices whose firmware matches the control master.
            float cmRev = ByteArrayUtil.UnicodeToFloat(this.DS.Network.ControlMasterDev.CurrentValue.Standard.FirmwareRevList[0]);
            // cmRev above is the control master's slot-0 app revision; each device's slot 0 is
            // compared against it.
            for (int i = 0; i < this.DS.DeviceList.Count; i++)
            {
                DeviceData device = (DeviceData)this.DS.DeviceList[i];

                if (!device.Standard.DeviceFunctionalFlag.CurrentValue)
                {
                    ushort networkId = device.Standard.NetworkId.CurrentValue;
                    // DeviceCanRun was taken from the device's own info status reply.
                    bool canRun = this.DS.Network.DeviceConnectionList[networkId].DeviceCanRun;
                    float devRev = ByteArrayUtil.UnicodeToFloat(device.Standard.FirmwareRevList[0]);
                    // No device is started when the code update status is STATE_UPDATE_DEVICE or
                    // STATE_INIT_DEVICE.
                    if ((this.DS.CodeUpdate.Status.CurrentValue != CodeUpdateStateIdEnum.STATE_UPDATE_DEVICE) && 
                        (this.DS.CodeUpdate.Status.CurrentValue != CodeUpdateStateIdEnum.STATE_INIT_DEVICE))
                    {
                        if(canRun)
                        {
                            // Compatible means equal revisions, both below 3.0, or a master below
                            // 5.0 with the same integer part. Examples: 4.2 and 4.7 start; 2.5 and
                            // 1.0 start; 3.2 and 4.1 do not; 5.1 and 5.3 do not.
                            if ((cmRev == devRev) ||
                                    (((cmRev < 3.0f) && (devRev < 3.0f)) || ((cmRev < 5.0f) && ((int)cmRev == (int)devRev))))
                            {
                                // Startup is skipped if the environment variable equals
                                // Affirmative or if the full command line contains the switch as a
                                // substring.
                                if ((System.Environment.GetEnvironmentVariable(CommandLineArgsConst.EnvDisableDeviceFirmwareStart) != CommandLineArgsConst.Affirmative) &&
                                        (!System.Environment.CommandLine.Contains(CommandLineArgsConst.CLDisableDeviceFirmwareStart)))
                                {
                                    CodeUpdateMsgBase txMessage = new AppContinueCodeUpdateMsg();
                                    // The message is addressed by the device's network id.
                                    txMessage.SrcDestId = networkId;
                                    this.DS.Local.TxCodeUpdateMsg.CurrentValue = txMessage;
                                }
                            }
                        }
                    }
                }
            }

            base.OnEnterState();
            // Runs one pass at once, so the exit checks take effect right on entry.
            this.ProcessState();
        }

        /// <summary>
        /// State method called when there is new data to work with. 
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

            // Once NETWORK_INFO_READY is set this block is skipped, so later passes do not write it
            // again.
            if ((this.listReadyTimer == 0) &&
                (this.DS.Local.NetworkPresent.CurrentValue != NetworkPresentId.NETWORK_INFO_READY))
            {
                if (this.DS.Local.UnsentTxMsgCt == 0)
                {
                    this.DS.Local.NetworkPresent.CurrentValue = NetworkPresentId.NETWORK_INFO_READY;
                    this.DS.Local.NetworkSyncProgress.CurrentValue = 100;
                }
                else
                {
                    // Messages still queued restart the full delay. Example: one message still
                    // waiting means another second must pass before ready is set.
                    this.listReadyTimer = LIST_READY_DELAY_SEC;
                }
            }
        }

        /// <summary>
        /// State method called when exiting the state, for cleanup.
        /// </summary>
        protected override void OnExitState()
        {
            base.OnExitState();
        }
        #endregion

        #region Data store item event handlers

        /// <summary>
        /// Only a pending entry/exit change starts a pass; other flag changes are ignored in this
        /// state.
        /// </summary>
        public override void DataChangedFlags_CurrentChanged(IDataItem di, IDataItemChangeEventArgs e)
        {
            if (IsNetworkDeviceEntryExitChangePending())
            {
                base.ProcessState();
            }
        }
        #endregion

        protected override void OnProcess1SecTick()
        {
            // Stops at zero, which keeps the unsigned counter from wrapping.
            if (this.listReadyTimer > 0)
            {
                this.listReadyTimer--;
            }

            base.OnProcess1SecTick();
        }
    }
}
