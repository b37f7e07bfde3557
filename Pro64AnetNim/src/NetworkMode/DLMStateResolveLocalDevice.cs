/*
 * Identifies the single device on a direct LOCAL_UPDATE_DEVICE_CONNECTED COM connection. Entry
 * clears network settings and both device lists, then sends a device info request and arms a
 * 5-second timer. Each one-second tick counts the timer down, and a processing pass resends the
 * request at zero, with no retry limit. A status reply builds a one-entry connection list and a
 * DeviceData record at network id 0, then starts a pass. When exactly one device exists, the pass
 * reports it resolved and moves to StateLocalDeviceSyncComplete; a change of connection type moves
 * to StateNoDevicePresent instead.
 */
namespace Pro64AnetNim.NetworkMode
{
    using Pro64AnetNim.NetworkMode;
    using Pro64ANetCom.CodeUpdateMsg;
    using Pro64ANetUtil;
    using System.Linq;

    /// <summary>
    /// Network device sync state machine
    /// </summary>
    public class DLMStateResolveLocalDevice : DLMState
    {
        #region Data Structures

        /// <summary>
        /// Amount of time to wait for a response. Each countdown unit is 1 second.
        /// </summary>
        private const int TIMEOUT = 5;
        #endregion

        #region Private Data Members

        /// <summary>
        /// Ticking timer that runs down from TIMEOUT to zero
        /// </summary>
        private int timer;
        #endregion

        /// <summary>
        /// Constructor
        /// </summary>
        /// <param name="stateMachine">State machine that owns this state.</param>
        /// <param name="dsRef">State machine's data store.</param>
        public DLMStateResolveLocalDevice(Pro64ANetUtil.StateMachine stateMachine, RootDataStore dsRef)
            : base("StateResolveLocalDeviceInfo", stateMachine, false, dsRef)
        {
        }

        #region State method overrides
        /// <summary>
        /// State method called when this state is entered. Initializes data members and starts the polling for the local functional device
        /// </summary>
        protected override void OnEnterState()
        {
            // The lists are emptied so that the Count == 1 test below can only be met by a reply
            // received during this visit.
            this.DS.Network.MaxSupportedDevices.CurrentValue = 0;
            this.DS.Network.NetworkManagerCompatible.CurrentValue = false;
            this.DS.DeviceList.Clear();
            this.DS.Network.DeviceConnectionList.Clear();

            base.OnEnterState();

            this.SendRequest();
        }

        /// <summary>
        /// State method called when there is new data to work with.
        /// </summary>
        protected override void OnProcessState()
        {
            base.OnProcessState();

            // check for COM port disconnect
            if (this.DS.Local.ComPortConnectionType.CurrentValue != ConnectionType.LOCAL_UPDATE_DEVICE_CONNECTED)
            {
                this.Transition("StateNoDevicePresent");
                return;
            }

            // Exactly one record means a status reply has been stored.
            if (this.DS.DeviceList.Count == 1)
            {
                this.DS.OnDeviceResolved((DeviceData)this.DS.DeviceList[0]);
                this.Transition("StateLocalDeviceSyncComplete");
            }
            else if (this.timer == 0)
            {
                // The request is resent every TIMEOUT seconds until a reply arrives or the
                // connection type changes.
                this.SendRequest();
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
            // Unlike the network states, the countdown runs whether or not messages are still
            // queued.
            if (this.timer > 0)
            {
                this.timer--;
            }

            base.OnProcess1SecTick();
        }
        #endregion

        #region Data store item event handlers
        /// <summary>
        /// Event handler for when a new code update message is received, used here to capture
        /// device information status messages.
        /// </summary>
        /// <param name="di">Interface to the data that raised the event (not used)</param>
        /// <param name="e">Class containing the event parameters.</param>
        public override void RxCodeUpdateMsg_CurrentChanged(IDataItem di, IDataItemChangeEventArgs e)
        {
            CodeUpdateMsgBase cuCmd = (CodeUpdateMsgBase)e.CurrentValue;

            if (cuCmd.MsgId == CodeUpdateMsgId.DEVICE_INFO_STATUS)
            {
                DeviceInfoStatusCodeUpdateMsg deviceInfo = (DeviceInfoStatusCodeUpdateMsg)e.CurrentValue;

                DeviceData device = null;
                // The existing local device, if any, is always in slot 0.
                if(this.DS.DeviceList.Count>0)
                    device = (DeviceData)this.DS.DeviceList[0];

                // make sure device object created and in device list
                if ((device == null) ||(device.Standard.TypeId.CurrentValue != deviceInfo.DeviceType) ||
                        device.Standard.DeviceFunctionalFlag.CurrentValue || (device.Standard.AppId.CurrentValue != deviceInfo.AppDeviceId))
                {
                    // The records are rebuilt if no device exists, the type or AppId differs, or
                    // the stored device is marked functional. A repeat of the same reply is
                    // ignored, because the rebuilt record is non-functional with matching type and
                    // AppId.
                    this.DS.DeviceList.Clear();

                    // The connection list is reset to a single entry at index 0 for the local
                    // device.
                    this.DS.Network.DeviceConnectionList.Init(1);
                    this.DS.Network.DeviceConnectionList[0].DeviceCanRun = deviceInfo.CanDeviceRun;

                    device = DeviceDataFactory.CreateDeviceDataObject(deviceInfo.DeviceType);
                    this.DS.Network.DeviceConnectionList[0].DeviceObj = device;
                    DS.DeviceList.Add(device);

                    // AppId is stored as reported, with no version test, unlike the network
                    // state's above-3.0 rule.
                    device.Standard.AppId.CurrentValue = deviceInfo.AppDeviceId;
                    device.Standard.FirmwareRevList.DelayReporting = true;
                    // Same nine-slot layout as the network state: app version and CRC, bootloader
                    // version and CRC, then five chip versions.
                    device.Standard.FirmwareRevList[0] = deviceInfo.AppVer;
                    device.Standard.FirmwareRevList[1] = deviceInfo.AppCrc;
                    device.Standard.FirmwareRevList[2] = deviceInfo.BootLoaderVer;
                    device.Standard.FirmwareRevList[3] = deviceInfo.BootLoaderCrc;
                    device.Standard.FirmwareRevList[4] = deviceInfo.Chip0Ver;
                    device.Standard.FirmwareRevList[5] = deviceInfo.Chip1Ver;
                    device.Standard.FirmwareRevList[6] = deviceInfo.Chip2Ver;
                    device.Standard.FirmwareRevList[7] = deviceInfo.Chip3Ver;
                    device.Standard.FirmwareRevList[8] = deviceInfo.Chip4Ver;
                    device.Standard.FirmwareRevList.DelayReporting = false;

                    device.Standard.DeviceFunctionalFlag.CurrentValue = false;
                    // The local device sits at network id 0 with parent 0 and zero hops.
                    device.Standard.NetworkId.CurrentValue = 0;
                    device.Standard.ParentNetworkId.CurrentValue = 0;
                    device.Standard.HopsToCtrlMaster.CurrentValue = 0;

                    // The pass runs at once, so the Count == 1 check moves on without waiting for
                    // a tick.
                    this.ProcessState();
                }
            }
        }
        #endregion

        /// <summary>
        /// Send the next request for a device to respond to its device information request
        /// </summary>
        private void SendRequest()
        {
            // No destination id or baud rate is set on this request.
            DeviceInfoRequestCodeUpdateMsg txMessage = new DeviceInfoRequestCodeUpdateMsg();
            this.DS.Local.TxCodeUpdateMsg.CurrentValue = txMessage;

            // The window is set to TIMEOUT, not added to it.
            this.timer = TIMEOUT;
        }
    }
}
