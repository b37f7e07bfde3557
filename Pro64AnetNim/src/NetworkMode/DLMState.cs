/*
 * Shared base for the network sync states: it reaches the console data through DS, tracks a
 * far-end connection reset, and sends a periodic request every few seconds. The one-second tick
 * always runs ProcessState before the request countdown, so each derived OnProcessState is
 * re-checked every second. Derived states override OnProcessState and the empty message handlers
 * and change state by calling Transition with a state name.
 */
using System;
using Pro64ANetUtil;
using Pro64ANetCom;
using Pro64ANetCom.CtrlBusMsg;

namespace Pro64AnetNim.NetworkMode
{
  public class DLMState : StateBase
  {
    /// <summary>
    /// Number of one-second ticks between the requests sent from OnProcess1SecTick; publishTimer is
    /// reloaded with it on entering any state.
    /// </summary>
    private const uint DATA_CHANGE_PUBLISH_REQ_FREQ_SEC = 5;

    // State Flags
    private uint publishTimer;

    // State Data
    private bool connectionResetRx = false;

    /// <summary>
    /// Key into RootDataStore.DataStores captured at construction; DS looks the store up again
    /// through it on every access.
    /// </summary>
    private object _dsHandle;

    protected bool ConnectionResetRx { get { return connectionResetRx; } }

    protected RootDataStore DS
    {
      get { return (RootDataStore)RootDataStore.DataStores[_dsHandle]; }
    }

    public DLMState(String name, StateMachine stateMachine, bool initialState, RootDataStore dsRef)
      : base(name, stateMachine, initialState)
    {
      _dsHandle = dsRef.Handle;
    }


    /// <summary>
    /// Entering any state clears a leftover reset and restarts the request countdown.
    /// </summary>
    protected override void OnEnterState()
    {
      connectionResetRx = false;
      publishTimer = DATA_CHANGE_PUBLISH_REQ_FREQ_SEC;
    }

    protected override void OnProcessState()
    {
    }

    protected override void OnExitState()
    {
      connectionResetRx = false;
    }

    /// <summary>
    /// Reports the host device as exited only if it is still flagged functional, is not the device
    /// being code-updated and the com port is still open; the states call this just before falling
    /// back to StateNoDevicePresent.
    /// </summary>
    protected void EvalConnectedDeviceExit()
    {
      DeviceData connectedDevice = DS.DeviceList.FindDeviceByEnumId(DS.Network.HostDeviceNetworkId.CurrentValue);

      if (  connectedDevice != null
          && connectedDevice.Standard.DeviceFunctionalFlag.CurrentValue
          && connectedDevice != DS.CodeUpdate.UpdatingDevice.CurrentValue
          && DS.Local.ComPortOpenFlag.CurrentValue)
      {
        // Device entry has exited
        DS.DeviceList.OnDeviceExited(connectedDevice, DS.DeviceList.IndexOf(connectedDevice));
      }
    }

    /// <summary>
    /// True only while network changes are not ignored and at least one of the three entry/exit
    /// flags is set.
    /// </summary>
    protected bool IsNetworkDeviceEntryExitChangePending()
    {
      bool rtnVal = false;

      if (!DS.Network.IgnoreNetworkChanges.CurrentValue)
      {
        if (   DS.Network.DataChangedFlags[2]  // NetworkDeviceEntryExited
            || DS.Network.DataChangedFlags[3]  // NetworkDeviceEntryAdded
            || DS.Network.DataChangedFlags[12]) // NetworkManagerChanged
        {
          rtnVal = true;
        }
      }

      return rtnVal;
    }

    public void ComPortFarEndConnectionResetCt_CurrentChanged(IDataItem di, IDataItemChangeEventArgs e)
    {
      int rxVal = (int)e.CurrentValue;

      // Only a count above 1 is treated as a reset; each state's OnProcessState then sends the
      // machine back to StateResolveConnectedDeviceNetId.
      if (rxVal > 1)
      {
        DS.Local.LogDebugMsg.CurrentValue = "Com port connection RESET from network device.  Re-sync to network data.";
        connectionResetRx = true;
        ProcessState();
      }
    }

    protected override void OnProcess1SecTick()
    {
      ProcessState();

      if (publishTimer > 0)
      {
        publishTimer--;
        if (publishTimer == 0)
        {
          if (DS.Local.ComPortConnectionType.CurrentValue == ConnectionType.NETWORK_DEVICE_CONNECTED)
          {
            if (!DS.CodeUpdate.UpdateInProgress.CurrentValue)
            {
              if (DS.Network.NetworkManagerCompatible.CurrentValue)
              {
                AppManagedAppConnectMsg tMsg = new AppManagedAppConnectMsg(CtrlBusMsgCmdId.CMD_ID_APP_WRITE);
                tMsg.PublishChangesFlag = (this.StateId == "StateNetworkSyncComplete");
                DS.Local.TxCtrlBusMsg.CurrentValue = tMsg;
              }
              else
              {
                DS.Local.TxCtrlBusMsg.CurrentValue = new CoreEnumeratedDeviceCtMsg(CtrlBusMsgCmdId.CMD_ID_CORE_STATUS_REQ);
              }
            }

            // Only NETWORK_DEVICE_CONNECTED connections reload the countdown, so on other
            // connection types it stays at zero until a state is entered again. During a code
            // update nothing is sent, but the countdown still restarts. Example: in
            // StateNetworkSyncComplete the fifth tick after a reload sends a request with
            // PublishChangesFlag true.
            publishTimer = DATA_CHANGE_PUBLISH_REQ_FREQ_SEC;
          }
        }
      }
    }

    protected override void OnProcess200MSecTick()
    {
    }

    /// <summary>
    /// Default no-ops; each state overrides only the events it handles.
    /// </summary>
    public virtual void RxCtrlBusMsg_CurrentChanged( IDataItem di, IDataItemChangeEventArgs e )
    {
    }

    public virtual void RxCodeUpdateMsg_CurrentChanged( IDataItem di, IDataItemChangeEventArgs e )
    {
    }

    public virtual void UpdateInProgress_CurrentChanged( IDataItem di, IDataItemChangeEventArgs e )
    {
    }

    public virtual void DataChangedFlags_CurrentChanged( IDataItem di, IDataItemChangeEventArgs e )
    {
    }
  }
}
