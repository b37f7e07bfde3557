/*
 * Finds the network id and firmware revision of the device on the NETWORK_DEVICE_CONNECTED port.
 * Both requests go out on entry and again every second until both answers arrive. The revision
 * decides whether the network manager protocol and port CRC are used. All network data is then
 * cleared before the supported device count is requested.
 */
using Pro64ANetUtil;
using Pro64ANetCom.CtrlBusMsg;

namespace Pro64AnetNim.NetworkMode
{
  public class DLMStateResolveConnectedDeviceNetId : DLMState
  {
    /// <summary>
    /// Sync progress percentage shown while in this state.
    /// </summary>
    private const int SYNC_PERCENT_BASE = 10;
    private bool rxDeviceId = false;
    private bool rxDeviceVer = false;

    public DLMStateResolveConnectedDeviceNetId( StateMachine stateMachine, RootDataStore dsRef )
      :base( "StateResolveConnectedDeviceNetId", stateMachine, false, dsRef )
    {
    }

    protected override void OnEnterState()
    {
      rxDeviceId = false;
      rxDeviceVer = false;
      // Resets the host id to 65535 so that a newer revision reply is accepted only after the
      // device id reply has set the real id.
      DS.Network.MaxSupportedDevices.CurrentValue = 0;
      DS.Network.HostDeviceNetworkId.CurrentValue = 65535;
      DS.Network.NetworkManagerCompatible.CurrentValue = false;
      DS.Local.ComPortCrcEnableFlag.CurrentValue = false;
      DS.Local.NetworkPresent.CurrentValue = NetworkPresentId.GATHERING_CONNECTION_INFO;
      DS.Local.NetworkSyncProgress.CurrentValue = SYNC_PERCENT_BASE;

      base.OnEnterState();
      DS.Local.OutstandingStatusRequestMsgs.Clear();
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
      else if( ConnectionResetRx )
      {
        // A reset names this same state as the target, as every other state does.
        Transition("StateResolveConnectedDeviceNetId");
      }
      else if( rxDeviceId && rxDeviceVer )
      {
        // Everything built on the previous network is wiped here, so the device list is always
        // rebuilt from the new host onward.
        DS.Network.DataChangedFlags.SetAll(false);
        DS.DeviceList.Clear();
        DS.Network.DeviceConnectionList.Clear();
        DS.Network.ControlMasterDev.CurrentValue = null;
        DS.Network.ClockMasterDev.CurrentValue = null;
        DS.Network.AudioSlotList.ResetEntries();
        DS.Network.SerialSlotList.ResetEntries();
        DS.Network.ActiveAudioInChanList.Clear();
        DS.Network.ActiveAudioOutChanList.Clear();
        DS.Network.AudioInChanList.Clear();
        DS.Network.AudioOutChanList.Clear();
        Transition("StateResolveNetworkSupportedDeviceCt");
      }
    }

    protected override void OnExitState()
    {
      base.OnExitState();
    }

    protected override void OnProcess1SecTick()
    {
      // The base runs ProcessState first, so the resend happens only if the state was not left.
      base.OnProcess1SecTick();
      SendRequest();
    }

    public override void RxCtrlBusMsg_CurrentChanged(IDataItem di, IDataItemChangeEventArgs e)
    {
      CtrlBusMsgBase rxMsg = (CtrlBusMsgBase)e.CurrentValue;
      AppCtrlBusMsg appMsg = rxMsg.AppCtrlBusMsgUpcast;
      CoreCtrlBusMsg coreMsg = rxMsg.CoreCtrlBusMsgUpcast;

      if( coreMsg != null
          && coreMsg.CmdId == CtrlBusMsgCmdId.CMD_ID_CORE_STATUS_REP
          && coreMsg.CoreParamId == CoreCtrlBusMsgParamId.PARAM_ID_CORE_ENUM_DEVICE_ID)
      {
        // Stores the id that the revision branch compares against SrcDestId.
        DS.Network.HostDeviceNetworkId.CurrentValue = ((CoreEnumDeviceIdMsg)coreMsg).EnumDeviceId;
        rxDeviceId = true;
      }
      else if( appMsg != null
               && appMsg.CmdId == CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REP
               && appMsg.AppParamId == AppCtrlBusMsgParamId.PARAM_ID_APP_REVISION)
      {
        AppRevisionMsg tMsg = (AppRevisionMsg)appMsg;

        float tFloatRev = ByteArrayUtil.UnicodeToFloat(tMsg.AppVer);
        // Revision replies above 3.0 count only once they come from the known host id; if the
        // revision reply arrives before the id reply, it is dropped and the next one-second resend
        // repeats it.
        if( tFloatRev > 3.0f )
        {
          if( DS.Network.HostDeviceNetworkId.CurrentValue == rxMsg.SrcDestId)
          {
            DS.Network.NetworkManagerCompatible.CurrentValue = true;
            // Example: 5.10 gives a compatible network with CRC on, 4.20 gives compatible without
            // CRC.
            DS.Local.ComPortCrcEnableFlag.CurrentValue = tFloatRev >= 5.06f;
            rxDeviceVer = true;
          }
        }
        else
        {
          // Older firmware: the reply's source is taken as the host id and both flags are set at
          // once, with no network manager and no CRC.
          DS.Network.HostDeviceNetworkId.CurrentValue = tMsg.SrcDestId;
          rxDeviceId = true;
          DS.Network.NetworkManagerCompatible.CurrentValue = false;
          DS.Local.ComPortCrcEnableFlag.CurrentValue = false;
          rxDeviceVer = true;
        }
      }

      // Runs after every message, even unrelated ones, so a completed pair moves the state on at
      // once.
      ProcessState();
    }

    private void SendRequest()
    {
      DS.Local.TxCtrlBusMsg.CurrentValue = new CoreEnumDeviceIdMsg(CtrlBusMsgCmdId.CMD_ID_CORE_STATUS_REQ);
      DS.Local.TxCtrlBusMsg.CurrentValue = new AppRevisionMsg(CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REQ);
    }
  }
}
