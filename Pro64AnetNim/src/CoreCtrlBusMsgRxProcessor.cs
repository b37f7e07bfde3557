/*
 * Handles received core control bus messages by double dispatch: ReceiveCoreCtrlBusMsg passes
 * itself to the message, whose Process call lands in the matching Process method. Only device
 * enumeration changes the store; the other core messages are accepted and ignored.
 */
#region Using directives

using Pro64ANetCom;
using Pro64ANetCom.CtrlBusMsg;

#endregion

namespace Pro64AnetNim {
  /// <summary>
  /// Base object for Control Bus Msg rx actions. Most parameters do not require a unique rx action.
  /// </summary>
  public class CoreCtrlBusMsgRxProcessor : CoreCtrlBusMsgProcessor, SysInit {

    private RootDataStore ds;

    public void Initialize(Pro64AnetNimApi apiObj) {
      // Must run before any message arrives, since ProcessCoreEnumDeviceIdMsg reads the store
      // through ds.
      ds = apiObj.DS;
    }

    internal void ReceiveCoreCtrlBusMsg(CoreCtrlBusMsg msg) {
      msg.Process(this);
    }

    /* CORE rx methods *************************************/

    public void ProcessCoreEnumDeviceIdMsg(CoreEnumDeviceIdMsg msg) {
      // The host id is adopted only when the sender reports its own id, and written only when it
      // differs from the current one.
      if (msg.SrcDestId == msg.EnumDeviceId && ds.Network.HostDeviceNetworkId.CurrentValue != msg.EnumDeviceId) {
        ds.Network.HostDeviceNetworkId.CurrentValue = msg.EnumDeviceId;
      }
    }

    public void ProcessCoreCodeUpdatePrepareMsg(CoreCodeUpdatePrepareMsg msg) {
      // Not required.
    }

    public void ProcessCoreLargestEnumDeviceIdMsg(CoreLargestEnumDeviceIdMsg msg) {
      // Not required.
    }

    public void ProcessCoreEnumeratedDeviceCtMsg(CoreEnumeratedDeviceCtMsg msg) {
      // Not required.
    }

    public void ProcessCorePeerConnectMsg(CorePeerConnectMsg corePeerConnectMsg) {
      // Not required.
    }

    public void ProcessCorePeerDisconnectMsg(CorePeerDisconnectMsg corePeerDisconnectMsg) {
      // Not required.
    }
  }
}
