/*
 * Starting state that waits for a known connection type, then sends the machine to the network or
 * the local device path.
 */
using Pro64ANetUtil;

namespace Pro64AnetNim.NetworkMode
{
  public class DLMStateNoDevicePresent : DLMState
  {
    public DLMStateNoDevicePresent( StateMachine stateMachine, RootDataStore dsRef )
      :base( "StateNoDevicePresent", stateMachine, true, dsRef )
    {
    }

    /// <summary>
    /// Clears the host id, presence and progress, then runs ProcessState at once so a connection
    /// type that is already known moves on without waiting for a tick.
    /// </summary>
    protected override void OnEnterState()
    {
      DS.Network.HostDeviceNetworkId.CurrentValue = 65535;
      DS.Local.NetworkPresent.CurrentValue = NetworkPresentId.NO_DEVICE_PRESENT;
      DS.Local.NetworkSyncProgress.CurrentValue = 0;

      base.OnEnterState();
      ProcessState();

    }

    protected override void OnProcessState()
    {
      ConnectionType hostConnType = DS.Local.ComPortConnectionType.CurrentValue;
      base.OnProcessState();

      // Any other connection type leaves the machine here; the inherited one-second tick checks
      // again.
      if( hostConnType == ConnectionType.NETWORK_DEVICE_CONNECTED )
      {
        Transition("StateResolveConnectedDeviceNetId");
      }
      else if( hostConnType == ConnectionType.LOCAL_UPDATE_DEVICE_CONNECTED )
      {
        Transition("StateResolveLocalDeviceInfo");
      }
    }

    protected override void OnExitState()
    {
      base.OnExitState();
    }

  }
}
