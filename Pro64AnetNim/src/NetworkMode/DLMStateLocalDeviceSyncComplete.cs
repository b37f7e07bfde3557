/*
 * Final state of a direct local connection. On entry it reports NETWORK_INFO_READY and 100 percent
 * progress, then sends an app-continue message to the device if the device's firmware and the
 * startup switches allow it. After that it only watches for the COM connection type to change.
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
    public class DLMStateLocalDeviceSyncComplete : DLMState
    {
        public DLMStateLocalDeviceSyncComplete(Pro64ANetUtil.StateMachine stateMachine, RootDataStore dsRef)
            : base("StateLocalDeviceSyncComplete", stateMachine, false, dsRef)
        {
        }

        #region State method overrides
        /// <summary>
        /// State method called when this state is entered.  
        /// </summary>
        protected override void OnEnterState()
        {
            // Ready and full progress are set before base.OnEnterState, with no settling delay.
            this.DS.Local.NetworkPresent.CurrentValue = NetworkPresentId.NETWORK_INFO_READY;
            this.DS.Local.NetworkSyncProgress.CurrentValue = 100;
            base.OnEnterState();

            // Requires a device in slot 0; StateResolveLocalDevice only moves here when the list
            // holds exactly one device.
            DeviceData device = (DeviceData)this.DS.DeviceList[0];
            float appRev = ByteArrayUtil.UnicodeToFloat(device.Standard.FirmwareRevList[0]);
            // The app revision must be at least 5.1 and no firmware update may be needed. Example:
            // "5.0" does not start, "5.1" may.
            if (!device.Standard.FirmwareUpdateNeeded.CurrentValue && (appRev >= 5.1f))
            {
                // The device must also report that it can run, no updates may be pending, and
                // neither the environment variable nor the command-line switch may turn startup
                // off.
                if (this.DS.Network.DeviceConnectionList[0].DeviceCanRun &&
                        !this.DS.CodeUpdate.DoUpdatesFlag.CurrentValue &&
                        (System.Environment.GetEnvironmentVariable(CommandLineArgsConst.EnvDisableDeviceFirmwareStart) != CommandLineArgsConst.Affirmative) &&
                        (!System.Environment.CommandLine.Contains(CommandLineArgsConst.CLDisableDeviceFirmwareStart)))
                {
                    // No destination id is set, since the connection has only the one device.
                    this.DS.Local.TxCodeUpdateMsg.CurrentValue = new AppContinueCodeUpdateMsg();
                }
            }
        }

        /// <summary>
        /// State method called when there is new data to work with.  With a local connection device, device synchronization is not
        /// monitored.  We keep checking for a disconnect.  
        /// </summary>
        protected override void OnProcessState()
        {
            base.OnProcessState();

            // check for COM port disconnect
            if (this.DS.Local.ComPortConnectionType.CurrentValue != ConnectionType.LOCAL_UPDATE_DEVICE_CONNECTED)
            {
                // The only exit is a change of connection type.
                this.Transition("StateNoDevicePresent");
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
    }
}
