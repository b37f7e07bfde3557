/*
 * Runs the demo-mode counterparts of the hardware back end as a set of managers, one per area of
 * the store, all bound to the same API object and its root store. Initialize, StartProcessing and
 * StopProcessing each fan out to every manager in one fixed order. Initialize must come first,
 * because it caches the root store that StartProcessing uses once the managers have started.
 */
using Pro64ANetUtil;
using Pro64AnetNim;
using Pro64AnetNim.DemoMode;

namespace Pro64AnetNim
{
    // This class is the demo mode equivalent of ComBackend from a functional stand point.
    public class DemoModeDataProcessor : SysInit, IDataProcessor
    {
        /// <summary>
        /// Each manager is created along with the processor and lives as long as it does.
        /// </summary>
        ComPortMgr comPortMgr = new ComPortMgr();
        NetworkUserRequestMgr networkUserRequestMgr = new NetworkUserRequestMgr();
        DeviceDataMgr deviceDataMgr = new DeviceDataMgr();
        DeviceUserRequestMgr deviceUserRequestMgr = new DeviceUserRequestMgr();
        DeviceAudioInputUserRequestMgr deviceAudioInputUserRequestMgr = new DeviceAudioInputUserRequestMgr();
        DeviceAudioOutputUserRequestMgr deviceAudioOutputUserRequestMgr = new DeviceAudioOutputUserRequestMgr();
        DeviceVdcUserRequestMgr deviceVdcUserRequestMgr = new DeviceVdcUserRequestMgr();
        DeviceMergerUserRequestMgr deviceMergerUserRequestMgr = new DeviceMergerUserRequestMgr();
        DeviceAsiUserRequestMgr deviceAsiUserRequestMgr = new DeviceAsiUserRequestMgr();

        private RootDataStore ds;

        #region IDataProcessor Interface
        public void Initialize(Pro64AnetNimApi apiObj)
        {
            this.ds = apiObj.DS;
            this.comPortMgr.Initialize(apiObj);
            this.networkUserRequestMgr.Initialize(apiObj);
            this.deviceDataMgr.Initialize(apiObj);
            this.deviceUserRequestMgr.Initialize(apiObj);
            this.deviceAudioInputUserRequestMgr.Initialize(apiObj);
            this.deviceAudioOutputUserRequestMgr.Initialize(apiObj);
            this.deviceVdcUserRequestMgr.Initialize(apiObj);
            this.deviceMergerUserRequestMgr.Initialize(apiObj);
            this.deviceAsiUserRequestMgr.Initialize(apiObj);
        }

        public void StartProcessing()
        {
            this.comPortMgr.StartProcessing();
            this.networkUserRequestMgr.StartProcessing();
            this.deviceDataMgr.StartProcessing();
            this.deviceUserRequestMgr.StartProcessing();
            this.deviceAudioInputUserRequestMgr.StartProcessing();
            this.deviceAudioOutputUserRequestMgr.StartProcessing();
            this.deviceVdcUserRequestMgr.StartProcessing();
            this.deviceMergerUserRequestMgr.StartProcessing();
            this.deviceAsiUserRequestMgr.StartProcessing();

            // Since there are activeChannel proxies in the audio slot and serial slot list, we need to make sure the proxies know which channel they apply to.
            ds.Network.AudioSlotList.PopulateEntries();
            ds.Network.SerialSlotList.PopulateEntries();
            ds.Network.ActiveAudioInChanList.PopulateEntries();
            ds.Network.ActiveAudioOutChanList.PopulateEntries();

            // This is a hack to make demo mode startup.  The demo mode comPortMgr initialization will set this, but before it does
            // is within one of the cascade OnInitComplete hooks that are firing, so this causes the cascade hooks to start too late
            // and skip over this step.
            this.ds.Network.ControlMasterDev.ForceCurrentChanged();
            this.ds.Network.ClockMasterDev.ForceCurrentChanged();
        }

        public void StopProcessing()
        {
            // Managers stop in the same order they started, not in reverse.
            this.comPortMgr.StopProcessing();
            this.networkUserRequestMgr.StopProcessing();
            this.deviceDataMgr.StopProcessing();
            this.deviceUserRequestMgr.StopProcessing();
            this.deviceAudioInputUserRequestMgr.StopProcessing();
            this.deviceAudioOutputUserRequestMgr.StopProcessing();
            this.deviceVdcUserRequestMgr.StopProcessing();
            this.deviceMergerUserRequestMgr.StopProcessing();
            this.deviceAsiUserRequestMgr.StopProcessing();
        }
        #endregion
    }
}
