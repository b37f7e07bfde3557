/*
 * Declares six void callbacks for core control bus messages, kept apart from the application
 * contract so a class may implement either set alone.
 */
namespace Pro64ANetCom.CtrlBusMsg
{
    public interface CoreCtrlBusMsgProcessor
    {
        void ProcessCoreEnumDeviceIdMsg(CoreEnumDeviceIdMsg msg);
        void ProcessCoreCodeUpdatePrepareMsg(CoreCodeUpdatePrepareMsg msg);

        void ProcessCoreLargestEnumDeviceIdMsg(CoreLargestEnumDeviceIdMsg msg);
        void ProcessCoreEnumeratedDeviceCtMsg(CoreEnumeratedDeviceCtMsg msg);

        void ProcessCorePeerConnectMsg(CorePeerConnectMsg corePeerConnectMsg);

        void ProcessCorePeerDisconnectMsg(CorePeerDisconnectMsg corePeerDisconnectMsg);
    }
}
