/*
 * Simulates a serial port for demo mode, so no real port is ever opened. Initialize subscribes to
 * local data-item change events and maps pending changes of ComPortName and ComPortOpenFlag to
 * static handlers. StartProcessing then reports the port as closed and the network as fully synced
 * and present.
 */
using System.IO.Ports;
using Pro64ANetUtil;

namespace Pro64AnetNim.DemoMode
{
    public class ComPortMgr: DataStoreChangeProcessor
    {
        /// <summary>
        /// Standard method for object initialization
        /// </summary>
        /// <param name="apiObj"></param>
        public override void Initialize(Pro64AnetNimApi apiObj)
        {
            base.Initialize(apiObj);
            apiObj.DS.Local.DataItemChangedEvent.AddEventHandler(this);

            // add local data item change handlers
            _pendingChangeHandler.Add("ComPortName", comPortNameChangeRequest);
            _pendingChangeHandler.Add("ComPortOpenFlag", comPortOpenFlagChangeRequest);
        }

        /// <summary>
        /// Initialize and start handling pending changes.  Called after NIM initialization complete.
        /// </summary>
        public override void StartProcessing()
        {
            base.StartProcessing();

            // These values are set in StartProcessing, after NIM initialization, rather than in
            // Initialize.
            Root.Local.ComPortOpenFlag.CurrentValue = false;
            Root.Local.NetworkSyncProgress.CurrentValue = 100;
            Root.Local.NetworkPresent.CurrentValue = NetworkPresentId.NETWORK_INFO_READY;
        }

        private static void comPortNameChangeRequest(IDataItem di, IDataItemChangeEventArgs e)
        {
            // A null pending name is dropped and the current name kept.
            if (e.PendingValue != null) di.SetCurrentValue(e.PendingValue);
        }

        private static void comPortOpenFlagChangeRequest(IDataItem di, IDataItemChangeEventArgs e)
        {
            // Every open request is answered with false, so the flag stays false even when true is
            // requested.
            di.SetCurrentValue(false);
        }
    }
}
