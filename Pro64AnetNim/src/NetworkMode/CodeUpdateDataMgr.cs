/*
 * Drives firmware updates as a state machine over the root data store. CodeUpdateDataMgr registers
 * the states and turns data-item changes into calls on whichever state is current, posting them to
 * the dispatcher rather than running them inline. The idle state waits for DoUpdatesFlag, builds
 * DevicesToUpdate from either a version comparison or per-device flags, and then starts a search.
 * The find state repeatedly picks the device with the highest hop count, locates its live
 * counterpart, copies its network placement, sends the prepare messages and moves on to device
 * initialisation. It gives up after a timeout counted in one-second ticks.
 */
using System;
using System.Collections.Generic;

using Pro64ANetUtil;
using Pro64ANetCom.CtrlBusMsg;

namespace Pro64AnetNim.NetworkMode
{
    /// <summary>
    /// Names shared by the state constructors and by Transition calls; a transition target must
    /// match the name a registered state was built with.
    /// </summary>
    public class CodeUpdateStateId
    {
        public const string STATE_IDLE = "StateIdle";
        public const string STATE_FIND_UPDATE_CANDIDATE = "StateFindUpdateCandidate";
        public const string STATE_INIT_DEVICE = "StateInitDevice";
        public const string STATE_UPDATE_DEVICE = "StateUpdateDevice";
        public const string STATE_AWAIT_DEVICE_RETURN = "StateAwaitDeviceReturn";
        public const string STATE_PARSING_UPD_FILES = "StateParsingUpdFiles";
    }
    

    public class CodeUpdateDataMgr : StateMachine, SysInit
    {
        private DataItemBaseChangedEventHandlerProxy _dataItemChangeHandlerProxy;

        public CodeUpdateDataMgr()
            : base(true)
        {
        }

        /// <summary>
        /// Must be called before the machine runs. It registers the five states, all sharing
        /// apiObj.DS, with CUStateIdle the only one built as initial. It then subscribes to that
        /// store's data change event through a proxy held in a field.
        /// </summary>
        public void Initialize(Pro64AnetNimApi apiObj)
        {
            this.AddState(new CUStateIdle(this, apiObj.DS));
            this.AddState(new CUStateFindUpdateCandidate(this, apiObj.DS));
            this.AddState(new CUStateInitDevice(this, apiObj.DS));
            this.AddState(new CUStateUpdateDevice(this, apiObj.DS));
            this.AddState(new CUStateAwaitDeviceReturn(this, apiObj.DS));

            _dataItemChangeHandlerProxy = new DataItemBaseChangedEventHandlerProxy(this.onDataItemBaseChanged);
            apiObj.DS.DataItemChangedEvent.AddEventHandler(_dataItemChangeHandlerProxy);
        }

        private void onDataItemBaseChanged(IDataItem di, IDataItemChangeEventArgs e)
        {
            // Nothing is dispatched until a state is current, because every branch calls into
            // CurrentState.
            if (e.ChangeType == DataItemChangeTypeId.CURRENT_CHANGED  &&  this.CurrentState != null)   //only monitor changes in current
            {
                if (di.Name == "ComPortConnectionType" || di.Name == "NetworkPresent" || di.Name == "CancelUpdatesFlag" || di.Name == "DoUpdatesFlag")
                {
                    // BeginInvoke queues the call on the current thread's dispatcher, so the state
                    // runs after this change notification has returned. The delegate is bound to
                    // the state that is current when the call is queued.
                    System.Windows.Threading.Dispatcher.CurrentDispatcher.BeginInvoke(new Callback0Args(this.CurrentState.ProcessState));
                }
                else if (di.Name == "RxCodeUpdateMsg")
                {
                    // The cast holds because every state registered in Initialize derives from
                    // CUState; the data item and event arguments are passed on unchanged.
                    System.Windows.Threading.Dispatcher.CurrentDispatcher.BeginInvoke(new DataItemBaseChangeEventHandler.OnDataItemBaseChangedDelegate(((CUState)this.CurrentState).RxCodeUpdateMsg_CurrentChanged), new Object[] { di, e });
                }
                else if (di.Name == "DataChangedFlags")
                {
                    System.Windows.Threading.Dispatcher.CurrentDispatcher.BeginInvoke(new DataItemBaseChangeEventHandler.OnDataItemBaseChangedDelegate(((CUState)this.CurrentState).DataChangedFlags_CurrentChanged), new Object[] { di, e });
                }
                else if (di.Name == "NetworkPresent")
                {
                    System.Windows.Threading.Dispatcher.CurrentDispatcher.BeginInvoke(new DataItemBaseChangeEventHandler.OnDataItemBaseChangedDelegate(((CUState)this.CurrentState).NetworkPresent_CurrentChanged), new Object[] { di, e });
                    System.Windows.Threading.Dispatcher.CurrentDispatcher.BeginInvoke(new Callback0Args(this.CurrentState.ProcessState));
                }
            }
        }
    }

    /// <summary>
    /// Base for the update states. It keeps only the data store's handle and looks the store up in
    /// RootDataStore.DataStores on every DS access. It also stubs out both tick hooks and gives
    /// no-op defaults for the three change callbacks, so each state overrides only what it needs.
    /// </summary>
    public abstract class CUState : StateBase
    {
        private Object _dsHandle;

        protected RootDataStore DS
        {
            get {return (RootDataStore)(RootDataStore.DataStores[_dsHandle]);}
        }



        public CUState(string name, StateMachine stateMachine, bool initialState, RootDataStore dsRef)
            : base(name, stateMachine, initialState)
        {
            _dsHandle = dsRef.Handle; 
        }

        protected override void OnProcess200MSecTick() { }
        protected override void OnProcess1SecTick() { }

        public virtual void RxCodeUpdateMsg_CurrentChanged(IDataItem di, IDataItemChangeEventArgs e) { }
        public virtual void DataChangedFlags_CurrentChanged(IDataItem di, IDataItemChangeEventArgs e) { }
        public virtual void NetworkPresent_CurrentChanged(IDataItem di, IDataItemChangeEventArgs e) { }
    }

    
    public class CUStateIdle : CUState
    {
         public CUStateIdle(StateMachine stateMachine, RootDataStore dsRef)
             : base(CodeUpdateStateId.STATE_IDLE, stateMachine, true, dsRef)
        {
        }

        
        /// <summary>
        /// Entering idle clears the control flags, the updating device and DevicesToUpdate. For
        /// every device it also clears the update request and sets a pending default update file
        /// path from UpdFileList.
        /// </summary>
        protected override void OnEnterState()
        {
            DS.CodeUpdate.Status.CurrentValue = CodeUpdateStateIdEnum.STATE_IDLE;
            DS.CodeUpdate.CancelUpdatesFlag.CurrentValue = false;
            DS.CodeUpdate.DoUpdatesFlag.CurrentValue = false;
            DS.CodeUpdate.UpdateInProgress.CurrentValue = false;
            DS.CodeUpdate.UpdateAllDevices.CurrentValue = false;
            DS.CodeUpdate.UpdatingDevice.CurrentValue = null;
            DS.CodeUpdate.DevicesToUpdate.Clear();

            foreach (DeviceData device in DS.DeviceList)
            {
                device.Standard.UpdateFirmwareFlag.CurrentValue = false;
                device.Standard.UpdateFirmwarePath.PendingValue = DS.CodeUpdate.UpdFileList.FindDefaultUpdFilePath(device);
            }

            base.ProcessState();    //required so process will be called at least once
        }

        /// <summary>
        /// Acts only once DoUpdatesFlag is set. With a COM connection it rebuilds the list of
        /// devices to update and starts a search; without one it transitions to the idle state
        /// instead.
        /// </summary>
        protected override void OnProcessState()
        {
            if (DS.CodeUpdate.DoUpdatesFlag.CurrentValue)
            {
                if (DS.Local.ComPortConnectionType.CurrentValue != ConnectionType.INVALID_CONNECTION)
                {
                    for (int i = 0; i < DS.DeviceList.Count; i++)
                    {
                        DeviceData device = (DeviceData)DS.DeviceList[i];
                        // In update-all mode, a device is chosen when its update file reports the
                        // software out of date against the revisions in seven firmware slots.
                        // Otherwise the device must have UpdateFirmwareFlag set and a valid update
                        // file.
                        if (DS.CodeUpdate.UpdateAllDevices.CurrentValue)
                        {
                            bool out_of_date = device.Standard.UpdateFirmwareFile.CurrentValue.IsSoftwareOutOfDate(
                                                                device.Standard.FirmwareRevList[(int)FirmwareRevId.APP_FIRMWARE_REV],
                                                                device.Standard.FirmwareRevList[(int)FirmwareRevId.APP_FIRMWARE_CRC],
                                                                device.Standard.FirmwareRevList[(int)FirmwareRevId.ANET_CHIP_0_REV],
                                                                device.Standard.FirmwareRevList[(int)FirmwareRevId.ANET_CHIP_1_REV],
                                                                device.Standard.FirmwareRevList[(int)FirmwareRevId.ANET_CHIP_2_REV],
                                                                device.Standard.FirmwareRevList[(int)FirmwareRevId.ANET_CHIP_3_REV],
                                                                device.Standard.FirmwareRevList[(int)FirmwareRevId.ANET_CHIP_4_REV]);
                            if (out_of_date)
                            {
                                DS.CodeUpdate.DevicesToUpdate.Add(device);
                                // UpdatingDevicesCt is incremented for every device added, in
                                // either mode.
                                DS.CodeUpdate.UpdatingDevicesCt.CurrentValue++; 
                            }
                        }
                        else
                        {
                            if (device.Standard.UpdateFirmwareFlag.CurrentValue && device.Standard.UpdateFirmwareFile.CurrentValue.IsFileValid)
                            {
                                DS.CodeUpdate.DevicesToUpdate.Add(device);              //build the combined list
                                DS.CodeUpdate.UpdatingDevicesCt.CurrentValue++;   
                            }
                        }
                        // Every device, whether chosen or not, has its update request and
                        // communication error flag cleared.
                        device.Standard.UpdateFirmwareFlag.CurrentValue = false;

                        device.Standard.CommunicationErrFlag.CurrentValue = false;
                    }

                    base.Transition(CodeUpdateStateId.STATE_FIND_UPDATE_CANDIDATE);     //kick everything off with a find
                }
                else
                {
                    base.Transition(CodeUpdateStateId.STATE_IDLE);     
                }
            }
        }

        /// <summary>
        /// Clears DevicesUpdated each time the idle state is left.
        /// </summary>
        protected override void OnExitState() 
        {
            DS.CodeUpdate.DevicesUpdated.Clear();
        }

    }




    public class CUStateFindUpdateCandidate : CUState
    {
        /// <summary>
        /// Timeout in seconds, counted by OnProcess1SecTick. The check uses greater-than, so it
        /// fires on the 46th tick after entry.
        /// </summary>
        private const int DEVICE_FIND_TIMEOUT = 45;

        private int deviceFindSeconds;
        /// <summary>
        /// The device last picked from DevicesToUpdate. It stays set between passes so the timeout
        /// branch can report which device was not found.
        /// </summary>
        private DeviceData updListCandidate;

        public CUStateFindUpdateCandidate(StateMachine stateMachine, RootDataStore dsRef)
            : base(CodeUpdateStateId.STATE_FIND_UPDATE_CANDIDATE, stateMachine, false, dsRef)
        {
        }


        /// <summary>
        /// Resets the timeout counter, the candidate and the per-device progress figures on entry.
        /// </summary>
        protected override void OnEnterState()
        {
            deviceFindSeconds = 0;
            updListCandidate = null;
            DS.CodeUpdate.UpdatingDevice.CurrentValue = null;
            DS.CodeUpdate.Status.CurrentValue = CodeUpdateStateIdEnum.STATE_FIND_UPDATE_CANDIDATE;
            DS.CodeUpdate.PercentComplete.CurrentValue = 0;
            DS.CodeUpdate.BytesSent.CurrentValue = 0;
            DS.CodeUpdate.Duration.CurrentValue = new TimeSpan(0);

            base.ProcessState();    //required so process will be called at least once
        }


        protected override void OnProcessState()
        {
            // Any of these ends the run: updates turned off or cancelled, the COM port closed, or
            // nothing left to update.
            if (!DS.CodeUpdate.DoUpdatesFlag.CurrentValue || DS.CodeUpdate.CancelUpdatesFlag.CurrentValue || !DS.Local.ComPortOpenFlag.CurrentValue || DS.CodeUpdate.DevicesToUpdate.Count == 0)
            {
                base.Transition(CodeUpdateStateId.STATE_IDLE);
            }
            else if (deviceFindSeconds > DEVICE_FIND_TIMEOUT)
            {
                // updListCandidate is null here only when no pass ran with the network in
                // NETWORK_INFO_READY, because each such pass picks a candidate from the non-empty
                // list.
                if (updListCandidate != null)
                {
                    // The device that could not be found is recorded as failed and dropped, and
                    // the state is entered again to search for the remaining devices.
                    DS.CodeUpdate.DevicesUpdateFailed.Add(updListCandidate);
                    DS.Local.LogErrMsg.CurrentValue = "Firmware Update failed - could not find device.";
                    DS.CodeUpdate.DevicesToUpdate.Remove(updListCandidate);
                    base.Transition(CodeUpdateStateId.STATE_FIND_UPDATE_CANDIDATE);
                }
                else    //quit, don't have netId info
                {
                    DS.Local.LogErrMsg.CurrentValue = "Firmware Update failed - cannot acquire network info.";
                    // Without network information no device can be located, so every remaining
                    // device is recorded as failed and the run returns to idle.
                    foreach (DeviceData device in DS.CodeUpdate.DevicesToUpdate)
                    {
                        DS.CodeUpdate.DevicesUpdateFailed.Add(device);
                    }
                    DS.CodeUpdate.DevicesToUpdate.Clear();
                    base.Transition(CodeUpdateStateId.STATE_IDLE); 
                }
            }
            else if (DS.Local.NetworkPresent.CurrentValue == NetworkPresentId.NETWORK_INFO_READY)
            {
                // The search proceeds only while both the comm server and the NIM are present;
                // until then the ticks keep counting toward the timeout.
                updListCandidate = null;
                List<DeviceData> sameTypeDevs = null;

                //find device with best hop count
                for (ushort index = 0; index < DS.CodeUpdate.DevicesToUpdate.Count; index++)
                {
                    // Keeps the device with the largest HopsToCtrlMaster, with the earliest one
                    // winning ties. For example, hops 1, 3, 3, 2 select the second device.
                    if (updListCandidate == null || ((DeviceData)DS.CodeUpdate.DevicesToUpdate[index]).Standard.HopsToCtrlMaster.CurrentValue > updListCandidate.Standard.HopsToCtrlMaster.CurrentValue)
                    {
                        updListCandidate = (DeviceData)DS.CodeUpdate.DevicesToUpdate[index];
                    }
                }

                if (updListCandidate != null)
                {
                    DeviceData curDev = null;

                    // In update-all mode, the live device is any device with the same type, parent
                    // port and hop count that still needs an update. Looping backwards lets
                    // RemoveAt drop entries without skipping the next one. Otherwise,
                    // FindEquivalentDevice maps the list entry to its live device.
                    if (DS.CodeUpdate.UpdateAllDevices.CurrentValue)
                    {
                        sameTypeDevs = DS.DeviceList.FindDevicesByImmutableAttribs(updListCandidate.Standard.TypeId.CurrentValue, 
                                                                                    updListCandidate.Standard.ParentPort.CurrentValue, 
                                                                                    updListCandidate.Standard.HopsToCtrlMaster.CurrentValue);

                        for (int i = sameTypeDevs.Count - 1; i > -1; i--)
                        {
                            if (!sameTypeDevs[i].Standard.FirmwareUpdateNeeded.CurrentValue)
                            {
                                 sameTypeDevs.RemoveAt(i);
                            }
                        }

                        if (sameTypeDevs.Count > 0)
                        {
                            curDev = sameTypeDevs[0];
                        }
                    }
                    else
                    {
                        curDev = DS.DeviceList.FindEquivalentDevice(updListCandidate);
                    }

                    // If no live device is found, the state stays where it is and retries on the
                    // next tick or watched change until the timeout.
                    if (curDev != null)
                    {
                        // The list entry takes the live device's network id, parent id and parent
                        // port, and becomes UpdatingDevice. It also leaves DevicesToUpdate, so
                        // later passes cannot pick it again.
                        updListCandidate.Standard.NetworkId.CurrentValue = curDev.Standard.NetworkId.CurrentValue;
                        updListCandidate.Standard.ParentNetworkId.CurrentValue = curDev.Standard.ParentNetworkId.CurrentValue; 
                        updListCandidate.Standard.ParentPort.CurrentValue = curDev.Standard.ParentPort.CurrentValue;
                        DS.CodeUpdate.UpdatingDevice.CurrentValue = updListCandidate;
                    
                        DS.CodeUpdate.DevicesToUpdate.Remove(updListCandidate);

                        // Prepare messages go only to a device that reports itself functional;
                        // either way, the machine moves on to device initialisation.
                        if (curDev.Standard.DeviceFunctionalFlag.CurrentValue)
                        {
                            // For an AllFrame whose application revision parses above 4.4 while
                            // the update file's version parses below 4.4, a base audio slot
                            // message setting output slot 0 is sent before the prepare message.
                            if ((curDev.Standard.TypeId.CurrentValue == DeviceTypeId.DEVICE_TYPE_ALLFRAME_0) &&
                                (ByteArrayUtil.UnicodeToFloat(curDev.Standard.FirmwareRevList[(int)FirmwareRevId.APP_FIRMWARE_REV]) > 4.4) &&
                                (ByteArrayUtil.UnicodeToFloat(curDev.Standard.UpdateFirmwareFile.CurrentValue.SwVersion) < 4.4))
                            {
                                AppDeviceBaseAudioSlotMsg appInitMsg = new AppDeviceBaseAudioSlotMsg(CtrlBusMsgCmdId.CMD_ID_APP_WRITE);
                                appInitMsg.OutputSlot = 0;
                                appInitMsg.SrcDestId = curDev.Standard.NetworkId.CurrentValue;
                                DS.Local.TxCtrlBusMsg.CurrentValue = appInitMsg;
                            }
                            CoreCodeUpdatePrepareMsg codeUpdateMsg = new CoreCodeUpdatePrepareMsg(CtrlBusMsgCmdId.CMD_ID_CORE_WRITE);
                            // The host device, matched by network id, gets the direct buffered
                            // path with both serial slots set to 0xFF and no destination id. Any
                            // other device gets the write-offsets path on serial slots 14 and 15,
                            // addressed by the network id copied above.
                            if (curDev.Standard.NetworkId.CurrentValue == DS.Network.HostDeviceNetworkId.CurrentValue)
                            {
                                codeUpdateMsg.SerialRxSlot = 0xFF;
                                codeUpdateMsg.SerialTxSlot = 0xFF;
                                codeUpdateMsg.UpdatePath = CodeUpdatePath.CODE_UPDATE_PATH_LOCAL;
                                DS.Local.TxCtrlBusMsg.CurrentValue = codeUpdateMsg;
                            }
                            else
                            {
                                codeUpdateMsg.SerialRxSlot = 14;
                                codeUpdateMsg.SerialTxSlot = 15;
                                codeUpdateMsg.UpdatePath = CodeUpdatePath.CODE_UPDATE_PATH_REMOTE;
                                codeUpdateMsg.SrcDestId = DS.CodeUpdate.UpdatingDevice.CurrentValue.Standard.NetworkId.CurrentValue;
                                DS.Local.TxCtrlBusMsg.CurrentValue = codeUpdateMsg;
                            }
                        }
                        base.Transition(CodeUpdateStateId.STATE_INIT_DEVICE);
                    }
                }
            }
        }

        protected override void OnExitState() {}

        /// <summary>
        /// Counts seconds for the timeout and re-runs OnProcessState every second, so the timeout
        /// and retries advance even when no watched data item changes.
        /// </summary>
        protected override void OnProcess1SecTick()
        {
            deviceFindSeconds++;    
            base.ProcessState();
        }
    }
}
