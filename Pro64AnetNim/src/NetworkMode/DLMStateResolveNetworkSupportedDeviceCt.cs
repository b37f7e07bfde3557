/*
 * Asks node 0 how many devices the network can enumerate. The request is repeated every second
 * until a non-zero count arrives. The connection table is then sized to that count before device
 * details are requested.
 */
using Pro64ANetUtil;
using Pro64ANetCom.CtrlBusMsg;

namespace Pro64AnetNim.NetworkMode
{
  public class DLMStateResolveNetworkSupportedDeviceCt : DLMState
  {
    /// <summary>
    /// Sync progress percentage shown while in this state.
    /// </summary>
    private const int SYNC_PERCENT_BASE = 20;

    public DLMStateResolveNetworkSupportedDeviceCt(StateMachine stateMachine, RootDataStore dsRef)
      :base( "StateResolveNetworkSupportedDeviceCt", stateMachine, false, dsRef )
    {
    }

    protected override void OnEnterState()
    {
      // Zeroed so that only a fresh reply can satisfy the count check in OnProcessState.
      DS.Network.MaxSupportedDevices.CurrentValue = 0;
      DS.Local.NetworkSyncProgress.CurrentValue = SYNC_PERCENT_BASE;
      base.OnEnterState();
      SendRequest();
    }

    protected override void OnProcessState()
    {
      base.OnProcessState();

      if (DS.Local.ComPortConnectionType.CurrentValue != ConnectionType.NETWORK_DEVICE_CONNECTED)
      {
        EvalConnectedDeviceExit();
        Transition("StateNoDevicePresent");
      }
      else if (ConnectionResetRx)
      {
        Transition("StateResolveConnectedDeviceNetId");
      }
      else if (DS.Network.MaxSupportedDevices.CurrentValue > 0)
      {
        DS.Network.DeviceConnectionList.Init(DS.Network.MaxSupportedDevices.CurrentValue);
        Transition("StateResolveFunctionalDevices");
      }
    }

    protected override void OnExitState()
    {
      base.OnExitState();
    }

    protected override void OnProcess1SecTick()
    {
      base.OnProcess1SecTick();
      SendRequest();
    }

    public override void RxCtrlBusMsg_CurrentChanged(IDataItem di, IDataItemChangeEventArgs e)
    {
      CoreCtrlBusMsg rxMsg = ((CtrlBusMsgBase)e.CurrentValue).CoreCtrlBusMsgUpcast;

      if( rxMsg != null
          && rxMsg.CmdId == CtrlBusMsgCmdId.CMD_ID_CORE_STATUS_REP
          && rxMsg.CoreParamId == CoreCtrlBusMsgParamId.PARAM_ID_CORE_ENUM_DEVICE_COUNT
          && rxMsg.SrcDestId == 0 )
      {
        CoreEnumeratedDeviceCtMsg enumDevMsg = (CoreEnumeratedDeviceCtMsg)rxMsg;
        DS.Network.MaxSupportedDevices.CurrentValue = enumDevMsg.MaxEnumeratedDeviceCt;
        ProcessState();
      }
    }

    private void SendRequest()
    {
      CoreEnumeratedDeviceCtMsg enumDevMsg = new CoreEnumeratedDeviceCtMsg(CtrlBusMsgCmdId.CMD_ID_CORE_STATUS_REQ);
      enumDevMsg.SrcDestId = 0;
      DS.Local.TxCtrlBusMsg.CurrentValue = enumDevMsg;
    }
  }
}
