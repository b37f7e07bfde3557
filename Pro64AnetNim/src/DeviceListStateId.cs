/*
 * Defines string ids for the device list states and DeviceListMgr, the state machine that keeps
 * the device list in step with the network. Initialize registers one DLMState per id and
 * subscribes to change events from the root data store. Selected item changes are then queued to
 * handlers on whichever state is current. When processing stops, the manager drops devices it can
 * no longer use and brings each remaining device's actual clock source in line with the desired
 * one. Initialize must be called before StartProcessing or StopProcessing, since the states and
 * the saved store reference are set up there.
 */
using System;
using Pro64ANetUtil;

namespace Pro64AnetNim
{
    namespace NetworkMode
    {
        /// <summary>
        /// This class is a dictionary container of constants used as String state indexes
        /// for the DeviceListMgr object.  All of the states in the DeviceListMgr object
        /// map to and use values here.
        /// </summary>
        public class DeviceListStateId
        {
            public const string STATE_NO_DEVICE_PRESENT = "StateNoDevicePresent";

            /// <summary>
            /// State used for resolution of network connected device netids
            /// </summary>
            public const string STATE_RESOLVE_CONNECTED_DEVICE_NET_ID = "StateResolveConnectedDeviceNetId";

            /// <summary>
            /// State used for network supported device count determination phase
            /// </summary>
            public const string STATE_RESOLVE_NETWORK_SUPPORTED_DEVICE_CT = "StateResolveNetworkSupportedDeviceCt";

            /// <summary>
            /// State used for network discovery polling
            /// </summary>
            public const string STATE_RESOLVE_FUNCTIONAL_DEVICES = "StateResolveFunctionalDevices";

            /// <summary>
            /// State used for resolution of non-functional devices
            /// </summary>
            public const string STATE_RESOLVE_NONFUNCTIONAL_DEVICES = "StateResolveNonFunctionalDevices";

            public const string STATE_REQUESTING_DEVICE_INFO = "StateRequestingDeviceInfo";

            /// <summary>
            /// State used once network synchronization has completed
            /// </summary>
            public const string STATE_NETWORK_SYNC_COMPLETE = "StateNetworkSyncComplete";

            public const string STATE_RESOLVE_LOCAL_DEVICE_INFO = "StateResolveLocalDeviceInfo";

            public const string STATE_LOCAL_DEVICE_SYNC_COMPLETE = "StateLocalDeviceSyncComplete";
        }

        /// <summary>
        /// This class maintains a collection of device classes to match the active network structure,
        /// monitoring the management communication channels to keep the device class info up to date.
        /// 
        /// The methods in this class are used to manage the application state machine for keeping
        /// the device list updated accordingly.
        /// 
        /// Network mode is used at IDPIMS startup, and to read basic device info upon
        /// boot.  When milestone code is downloaded, most of these states are skipped
        /// and the code goes directly into maintenance mode.  The one exception is after
        /// a code update and reboot event, where we do need to resync the device list
        /// after IDPIMS is restarted.
        /// </summary>
        public class DeviceListMgr : StateMachine, SysInit
        {
            /// <summary>
            /// Held in a field so the handler object registered with the root store stays reachable
            /// while the manager exists.
            /// </summary>
            DataItemBaseChangedEventHandlerProxy _dataItemChangeHandlerProxy;
            RootDataStore ds;

            public DeviceListMgr()
                : base(true)
            {
            }

            /// <summary>
            /// States are added in this order, each built with the shared root store. The store
            /// reference is kept for StopProcessing.
            /// </summary>
            public void Initialize(Pro64AnetNimApi apiObj)
            {
                AddState(new DLMStateNoDevicePresent(this, apiObj.DS));
                AddState(new DLMStateResolveConnectedDeviceNetId(this, apiObj.DS));
                AddState(new DLMStateResolveNetworkSupportedDeviceCt(this, apiObj.DS));
                AddState(new DLMStateResolveFunctionalDevices(this, apiObj.DS));
                AddState(new DLMStateResolveNonFunctionalDevices(this, apiObj.DS));
                AddState(new DLMStateRequestingDeviceInfo(this, apiObj.DS));
                AddState(new DLMStateNetworkSyncComplete(this, apiObj.DS));
                AddState(new DLMStateResolveLocalDevice(this, apiObj.DS));
                AddState(new DLMStateLocalDeviceSyncComplete(this, apiObj.DS));

                // save a ref to the data defs
                this.ds = apiObj.DS;
                _dataItemChangeHandlerProxy = new DataItemBaseChangedEventHandlerProxy(onDataItemBaseChanged);
                // The manager listens on the root store's change event, not on individual items.
                apiObj.DS.DataItemChangedEvent.AddEventHandler(_dataItemChangeHandlerProxy);

            }

            /// <summary>
            /// Reacts only to value changes while a state is active, choosing the handler by item
            /// name. Each handler is queued with BeginInvoke on Dispatcher.CurrentDispatcher of the
            /// thread that raised the event. That thread must run a dispatcher loop, or the call
            /// never runs. CurrentState is read when the delegate is created, so a state change
            /// before it runs still calls the earlier state. The DLMState casts throw
            /// InvalidCastException for any other state type.
            /// </summary>
            private void onDataItemBaseChanged(IDataItem di, IDataItemChangeEventArgs e)
            {
                if ((e.ChangeType == DataItemChangeTypeId.CURRENT_CHANGED) &&
                    (this.CurrentState != null))
                {
                    // call specific methods
                    if (di.Name == "ComPortConnectionType")
                        System.Windows.Threading.Dispatcher.CurrentDispatcher.BeginInvoke(
                            new Callback0Args(this.CurrentState.ProcessState));
                    else if (di.Name == "ComPortFarEndConnectionResetCt")
                        System.Windows.Threading.Dispatcher.CurrentDispatcher.BeginInvoke(
                            new DataItemBaseChangeEventHandler.OnDataItemBaseChangedDelegate(((DLMState)this.CurrentState).ComPortFarEndConnectionResetCt_CurrentChanged),
                            new object[] { di, e });
                    else if (di.Name == "RxCtrlBusMsg")
                        System.Windows.Threading.Dispatcher.CurrentDispatcher.BeginInvoke(
                            new DataItemBaseChangeEventHandler.OnDataItemBaseChangedDelegate(((DLMState)this.CurrentState).RxCtrlBusMsg_CurrentChanged),
                            new object[] { di, e });
                    else if (di.Name == "RxCodeUpdateMsg")
                        System.Windows.Threading.Dispatcher.CurrentDispatcher.BeginInvoke(
                            new DataItemBaseChangeEventHandler.OnDataItemBaseChangedDelegate(((DLMState)this.CurrentState).RxCodeUpdateMsg_CurrentChanged),
                            new object[] { di, e });
                    else if (di.Name == "UpdateInProgress")
                        System.Windows.Threading.Dispatcher.CurrentDispatcher.BeginInvoke(
                            new DataItemBaseChangeEventHandler.OnDataItemBaseChangedDelegate(((DLMState)this.CurrentState).UpdateInProgress_CurrentChanged),
                            new object[] { di, e });
                    else if ((di.Name == "DataChangedFlags") && 
                        (di.Parent == (di.Parent.Root as RootDataStore).Network))
                        System.Windows.Threading.Dispatcher.CurrentDispatcher.BeginInvoke(
                            new DataItemBaseChangeEventHandler.OnDataItemBaseChangedDelegate(((DLMState)this.CurrentState).DataChangedFlags_CurrentChanged),
                            new object[] { di, e });
                }
            }

            /// <summary>
            /// Starts the device list manager
            /// </summary>
            public override void StartProcessing()
            {
                base.StartProcessing();
            }

            /// <summary>
            /// Stops the device list manager
            /// </summary>
            public override void StopProcessing()
            {
                /* Perform device list cleanup tasks
                 * 1. clear any non functional and inactively communicating devices
                 * 2. restore the desired clock source on the remaining devices
                 */
                DeviceDataList list = ds.DeviceList;

                base.StopProcessing();

                ds.Network.DeviceConnectionList.Clear();

                // Walks backwards so that RemoveAt shifts only entries already visited. Example:
                // with three devices, removing index 2 leaves indices 1 and 0 where they were.
                for (int i = list.Count - 1; i >= 0; i--)
                {
                    DeviceData d = (DeviceData)list[i];

                    // should this device be removed from list if we can
                    // no longer talk with it?
                    if (!d.Standard.DeviceFunctionalFlag.CurrentValue ||
                        d.Standard.CommunicationErrFlag.CurrentValue ||
                        !d.Standard.IsDevMinRequiredVersion())
                    {
                        // A device is dropped when it is not functional, has a communication
                        // error, or is below the minimum version. If AudioOutputChanList has
                        // subscribed to this list, the removal also removes that device's channels
                        // there.
                        list.RemoveAt(i);
                    }
                    else  if (d.Clock.DesiredClkSource.CurrentValue != d.Clock.ActualClkSource.CurrentValue)
                         d.Clock.ActualClkSource.CurrentValue = d.Clock.DesiredClkSource.CurrentValue;
                }
            }
        }
    }
}
