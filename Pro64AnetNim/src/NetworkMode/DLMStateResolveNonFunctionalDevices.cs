/*
 * Finds devices on a bootloader-connected network that are present but not functional and whose
 * type is still unknown, asking one of them at a time for its device information. OnEnterState
 * restores the retry budget, sets sync progress to 40 and calls SendRequest, which addresses the
 * first such device and arms a response timer. Each device info status reply rebuilds or refreshes
 * that device's records, restores the retry budget and sends the next request at once.
 * OnProcess1SecTick runs the timer down, and OnProcessState resends when it reaches zero. When a
 * call sends nothing, giveUp is set and processing moves on to StateRequestingDeviceInfo, unless a
 * disconnect, connection reset or device entry/exit change takes it elsewhere first.
 */
namespace Pro64AnetNim.NetworkMode
{
    using Pro64AnetNim.NetworkMode;
    using Pro64ANetCom.CodeUpdateMsg;
    using Pro64ANetUtil;

    /// <summary>
    /// Device state machine state: resolve non-functional network devices (standard bootloader
    /// connected devices).
    /// </summary>
    public class DLMStateResolveNonFunctionalDevices : DLMState
    {
        #region Data Structures

        /// <summary>
        /// Amount of time to wait for a response. Each countdown unit is 1 second.
        /// </summary>
        private const int TIMEOUT = 3;

        /// <summary>
        /// Sync percentage contribution from this state
        /// </summary>
        private const int SYNC_PERCENT_BASE = 40;

        /// <summary>
        /// Try count is the maximum number of times a "discovery message" is allowed to be
        /// broadcasted.
        /// </summary>
        private const int MAX_TRY_CT = 3;
        #endregion

        #region Private Data Members

        /// <summary>
        /// Number of attempts remaining at broadcasting a request for device information.
        /// </summary>
        private int tryCt;

        /// <summary>
        /// Ticking timer that runs down from TIMEOUT to zero
        /// </summary>
        private int timer;


        /// <summary>
        /// Number of messages sent and waiting for a response.
        /// </summary>
        private int msgTxCt;

        /// <summary>
        /// Number of messages sent and a response received.
        /// </summary>
        private int msgRxCt;

        /// <summary>
        /// Set to true after max tries exceeded; worker not allowed to attempt timeout once this is
        /// set to true.
        /// </summary>
        private bool giveUp;

        #endregion

        /// <summary>
        /// Constructor
        /// </summary>
        /// <param name="stateMachine">State machine that owns this state.</param>
        /// <param name="dsRef">State machine's data store.</param>
        public DLMStateResolveNonFunctionalDevices(Pro64ANetUtil.StateMachine stateMachine, RootDataStore dsRef)
            : base("StateResolveNonFunctionalDevices", stateMachine, false, dsRef)
        {
        }

        #region State method overrides

        /// <summary>
        /// State method called when this state is entered. Initializes data members and starts
        /// the polling for network device information
        /// </summary>
        protected override void OnEnterState()
        {
            // The retry budget is shared by consecutive requests with no reply. Every SendRequest
            // that is allowed to run uses one try, and every reply restores all three, so three
            // timeouts in a row with no answer end the search.
            this.tryCt = MAX_TRY_CT;
            // Must be cleared on each entry; a give-up left from an earlier visit would send
            // processing straight on to StateRequestingDeviceInfo.
            this.giveUp = false;
            this.DS.Local.NetworkSyncProgress.CurrentValue = SYNC_PERCENT_BASE;
            base.OnEnterState();
            // If no device qualifies, this first call already sets giveUp and starts a processing
            // pass.
            this.SendRequest();
        }

        /// <summary>
        /// State method called when there is new data to work with.
        /// </summary>
        protected override void OnProcessState()
        {
            // The checks run in priority order, and each one returns after it transitions. A
            // disconnect beats a connection reset, which beats a network entry/exit change, which
            // beats normal completion.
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

            // if all standard devices resolved, transition out
            if (this.DS.Network.DeviceConnectionList.DevicesWithoutDeviceType == 0)
            {
                // No device is left without a type, so every bootloader device has been
                // identified.
                this.Transition("StateRequestingDeviceInfo");
                return;
            }

            // giveUp is only set by SendRequest when a call put no message out.
            if (this.giveUp)
            {
                this.Transition("StateRequestingDeviceInfo");
                return;
            }

            // Zero means the last request's window expired with no reply, so the next try is
            // spent.
            if (this.timer == 0)
            {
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
            // The countdown stops while messages wait unsent, so queue delay does not eat the
            // response window. Example: a request waits 2 s in the queue; the device still gets
            // the full 3 ticks after it goes out.
            if (this.timer > 0)
            {
                if (this.DS.Local.UnsentTxMsgCt == 0)
                {
                    this.timer--;
                }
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
            // Only DEVICE_INFO_STATUS is handled; other code update messages fall through and are
            // ignored.
            CodeUpdateMsgBase cuCmd = (CodeUpdateMsgBase)e.CurrentValue;

            if (cuCmd.MsgId == CodeUpdateMsgId.DEVICE_INFO_STATUS)
            {
                DeviceInfoStatusCodeUpdateMsg deviceInfo = (DeviceInfoStatusCodeUpdateMsg)e.CurrentValue;
                // The connection entry is found by the sender's network id, which is also its
                // index in DeviceConnectionList.
                DeviceConnectionInfo device = this.DS.Network.DeviceConnectionList[cuCmd.SrcDestId];
                DeviceData deviceDataObj = this.DS.DeviceList.FindDeviceByEnumId(deviceInfo.SrcDestId);

                // make sure device object created and in device list
                if ((device.DeviceType != deviceInfo.DeviceType) || (deviceDataObj == null))
                {
                    // swap out device object to clear all data, useful if rev info changes and
                    // changed flag not set.
                    if (deviceDataObj != null)
                    {
                        // The stale object is dropped so that every field starts fresh on the
                        // replacement object.
                        this.DS.DeviceList.Remove(deviceDataObj);
                    }

                    // Once the type is known, this entry no longer matches the Unknown filter in
                    // SendRequest and will not be asked again.
                    device.DeviceType = deviceInfo.DeviceType;
                    device.DeviceChanged = false;

                    // The factory builds the object for the reported type, which is then linked
                    // both to the connection entry and to the global device list.
                    deviceDataObj = DeviceDataFactory.CreateDeviceDataObject(deviceInfo.DeviceType);
                    device.DeviceObj = deviceDataObj;
                    DS.DeviceList.Add(deviceDataObj);
                }

                // fill in device data values
                deviceDataObj.Standard.NetworkId.CurrentValue = deviceInfo.SrcDestId;
                // The device answered a bootloader request, so it is recorded as not functional
                // and, since it replied, as free of communication errors.
                deviceDataObj.Standard.DeviceFunctionalFlag.CurrentValue = false;
                deviceDataObj.Standard.CommunicationErrFlag.CurrentValue = false;
                deviceDataObj.Standard.ParentNetworkId.CurrentValue = device.ParentNetworkId;
                deviceDataObj.Standard.ParentPort.CurrentValue = device.ParentPort;
                // StateNetworkSyncComplete reads this flag to decide whether to send the
                // app-continue message.
                device.DeviceCanRun = deviceInfo.CanDeviceRun;

                // apply all the firmware rev fields
                deviceDataObj.Standard.FirmwareRevList.DelayReporting = true;
                // Slot layout: 0 app version, 1 app CRC, 2 bootloader version, 3 bootloader CRC, 4
                // to 8 chip versions. The other states parse slot 0 as the app revision and test
                // it for emptiness.
                deviceDataObj.Standard.FirmwareRevList[0] = deviceInfo.AppVer;
                deviceDataObj.Standard.FirmwareRevList[1] = deviceInfo.AppCrc;
                deviceDataObj.Standard.FirmwareRevList[2] = deviceInfo.BootLoaderVer;
                deviceDataObj.Standard.FirmwareRevList[3] = deviceInfo.BootLoaderCrc;
                deviceDataObj.Standard.FirmwareRevList[4] = deviceInfo.Chip0Ver;
                deviceDataObj.Standard.FirmwareRevList[5] = deviceInfo.Chip1Ver;
                deviceDataObj.Standard.FirmwareRevList[6] = deviceInfo.Chip2Ver;
                deviceDataObj.Standard.FirmwareRevList[7] = deviceInfo.Chip3Ver;
                deviceDataObj.Standard.FirmwareRevList[8] = deviceInfo.Chip4Ver;
                // Reporting is turned back on only after all nine slots hold the new values.
                deviceDataObj.Standard.FirmwareRevList.DelayReporting = false;

                // Only app versions above 3.0 supply AppDeviceId. Example: "3.0" gives 0xFFFF,
                // while "3.1" gives the reported id.
                if (ByteArrayUtil.UnicodeToFloat(deviceInfo.AppVer) > 3.0f)
                {
                    deviceDataObj.Standard.AppId.CurrentValue = deviceInfo.AppDeviceId;
                }
                else
                {
                    deviceDataObj.Standard.AppId.CurrentValue = 0xFFFF;
                }

                // In the log, chip labels are numbered one higher than their fields (Chip0Ver is
                // logged as Chip1), and null or empty chip versions are left out.
                string msg = "Device Rev:  " + deviceInfo.SrcDestId.ToString("X4") + ", " + deviceInfo.DeviceType + ", Boot " + deviceInfo.BootLoaderVer + "-" + deviceInfo.BootLoaderCrc + ", App " + deviceInfo.AppVer + "-" + deviceInfo.AppCrc + ", Image Status 0x" + deviceInfo.AppCRCStatus.ToString("X2");
                if ((deviceInfo.Chip0Ver != null) && (deviceInfo.Chip0Ver.Length > 0)) msg += ", Chip1 " + deviceInfo.Chip0Ver;
                if ((deviceInfo.Chip1Ver != null) && (deviceInfo.Chip1Ver.Length > 0)) msg += ", Chip2 " + deviceInfo.Chip1Ver;
                if ((deviceInfo.Chip2Ver != null) && (deviceInfo.Chip2Ver.Length > 0)) msg += ", Chip3 " + deviceInfo.Chip2Ver;
                if ((deviceInfo.Chip3Ver != null) && (deviceInfo.Chip3Ver.Length > 0)) msg += ", Chip4 " + deviceInfo.Chip3Ver;
                if ((deviceInfo.Chip4Ver != null) && (deviceInfo.Chip4Ver.Length > 0)) msg += ", Chip5 " + deviceInfo.Chip4Ver;
                this.DS.Local.LogDebugMsg.CurrentValue = msg;

                // calculate the hops to reach this device
                ushort hopsToDevice = 1;
                // Counts the device itself, then adds one for each parent until an entry with
                // parent id 0 is reached. Example: device 5 has parent 3 and device 3 has parent
                // 0, so the result is 2.
                DeviceConnectionInfo ciCur = device;
                while (ciCur.ParentNetworkId != 0)
                {
                    hopsToDevice++;
                    ciCur = this.DS.Network.DeviceConnectionList[ciCur.ParentNetworkId];
                }
                deviceDataObj.Standard.HopsToCtrlMaster.CurrentValue = hopsToDevice;

                this.DS.OnDeviceResolved(deviceDataObj);
                this.msgRxCt++;
                // Each device gets its own full set of tries.
                this.tryCt = MAX_TRY_CT;

                // Devices are resolved one after another, with the next request sent as soon as a
                // reply arrives.
                this.SendRequest();    // send request to resolve next device
            }
        }

        #endregion

        /// <summary>
        /// Send the next request for a device to respond to its device information request
        /// </summary>
        private void SendRequest()
        {
            // Counters and timer are reset on every call, and the timer is rebuilt only if a
            // message goes out, so after the call a timer of zero means nothing was sent.
            this.msgTxCt = 0;
            this.msgRxCt = 0;
            this.timer = 0;

            // No requests go out while a code update is in progress; msgTxCt then stays 0 and the
            // state gives up.
            if ((this.tryCt > 0) && (!this.DS.CodeUpdate.UpdateInProgress.CurrentValue))
            {
                // The try is spent before the loop looks for a target, even if no device
                // qualifies.
                this.tryCt--;

                for (int i = 0; i < this.DS.Network.DeviceConnectionList.Count; i++)
                {
                    DeviceConnectionInfo device = this.DS.Network.DeviceConnectionList[i];
                    // The target is the lowest-index device that is present, not functional and of
                    // unknown type.
                    if ((!device.Functional) && (device.Present) && (device.DeviceType == DeviceTypeId.DEVICE_TYPE_UNDEFINED))
                    {
                        DeviceInfoRequestCodeUpdateMsg txMessage = new DeviceInfoRequestCodeUpdateMsg();
                        // The list index is the device's network id.
                        txMessage.SrcDestId = (ushort)i;
                        txMessage.BaudRate = CodeUpdateBaudRateId.BAUD_57600;
                        this.DS.Local.TxCodeUpdateMsg.CurrentValue = txMessage;

                        msgTxCt += 1;

                        // allow time for the device to respond
                        this.timer += TIMEOUT;

                        // once one message goes out give the device a chance to respond before sending more
                        i = this.DS.Network.DeviceConnectionList.Count; 
                    }
                }
            }

            // Nothing was sent because tries ran out, an update is running or no device qualifies.
            // giveUp is set and a processing pass is requested, so the giveUp check can move the
            // state on without waiting for another event.
            if (this.msgTxCt == 0)
            {
                this.giveUp = true;  // no more messages to send... give up and wait for another event to process this state.
                base.ProcessState();
            }

            return;
        }
    }
}
