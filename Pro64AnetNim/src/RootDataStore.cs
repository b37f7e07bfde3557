/*
 * Top of the data tree and owner of the run-mode machinery. The constructor creates the demo,
 * network and common data processors. Initialize registers the root in a static handle dictionary
 * and runs Init and InitComplete to build the code-update, local, network and device subtrees plus
 * read-only dummy objects. It then initializes the three processors, starts the common one and
 * starts a one-second timer. Afterwards, each change to ExecMode stops the old mode's processor
 * and starts the new one, and each timer tick refreshes CurrentTime and passes it to
 * ServiceTimerTick.
 */
using System;
using System.Collections.Generic;
using Pro64ANetUtil;

namespace Pro64AnetNim
{
    /// <summary>
    /// Root data structure for the Pro64 NIM API. The "Root" structure is the base data object
    /// for all objects in data tree.
    /// </summary>
    public class RootDataStore : DataStore, SysInit
    {
        /// <summary>
        /// Device resolved event
        /// </summary>
        public event EventHandler<DeviceEventArgs> DeviceResolved;

        public RootDataStore() : 
            base("Root")
        {
            // Only construction happens here; the processors receive the API object later, in
            // Initialize.
            _offlineModeDataProcessor = new DemoModeDataProcessor();
            _onlineModeDataProcessor = new NetworkModeDataProcessor();
            _commonDataProcessor = new CommonDataProcessor();
        }
        public void Initialize(Pro64AnetNimApi apiObj)
        {
            // The static dataStores dictionary is shared by all RootDataStore instances, and
            // Dictionary.Add throws ArgumentException on a duplicate key. Initialize can therefore
            // succeed only once per handle.
            _rootHandle = Handle;

            //
            // add root object to dictionary
            //
            dataStores.Add(Handle, this);

            // Init and InitComplete must both finish before the timer starts, because ds1SecTimer
            // is created only in InitComplete.
            Init(null);
            InitComplete();

            _offlineModeDataProcessor.Initialize(apiObj);
            _onlineModeDataProcessor.Initialize(apiObj);
            _commonDataProcessor.Initialize(apiObj);
           
            // Only the common processor starts now; the demo and network processors start when
            // ExecMode changes to their mode.
            _commonDataProcessor.StartProcessing();

            ds1SecTimer.Start(this);
        }
        public override void Init(IDataStore parent)
        {
            codeUpdateDataStore = new CodeUpdateData();
            localDataStore = new LocalData();
            networkDataStore = new NetworkData();
            deviceList = new DeviceDataList("Devices", false);
            // ExecMode starts at API_EXEC_MODE_NONE, which neither switch in execModeChanged acts
            // on, so no mode processor runs until the mode is changed.
            execMode = new ReadOnlyDataItem<ApiExecMode>("ExecMode", this, ApiExecMode.API_EXEC_MODE_NONE);
            currentTime = new ReadOnlyDataItem<DateTime>("CurrentTime", this, DateTime.Now);

            // The dummy channels use index 255 and the dummy port uses
            // VDCPortId.UNDEFINED_VDC_SERIAL_PORT. Below, the dummy device gets NetworkId and AppId
            // 65535 and a false functional flag. These writes must happen before InitComplete makes
            // the dummies ReadOnly.
            _dummyDevice = new DeviceData();
            _dummyAudioInChan = new AudioInputChanData(255);
            _dummyAudioOutChan = new AudioOutputChanData(255);
            _dummyVdcPort = new VDCPortData(VDCPortId.UNDEFINED_VDC_SERIAL_PORT);

            // base.Init runs after the child stores are constructed but before their own Init
            // calls, each of which receives this root as its parent.
            base.Init(parent);

            // initialize subtrees
            codeUpdateDataStore.Init(this);
            localDataStore.Init(this);
            networkDataStore.Init(this);
            deviceList.Init(this);
            _dummyDevice.Init(this);
            _dummyAudioInChan.Init(this);
            _dummyAudioOutChan.Init(this);
            _dummyVdcPort.Init(this);
            _dummyDevice.Standard.NetworkId.CurrentValue = 65535;
            _dummyDevice.Standard.AppId.CurrentValue = 65535;
            _dummyDevice.Standard.DeviceFunctionalFlag.CurrentValue = false;
        }
        public override void InitComplete()
        {
            base.InitComplete();
            // initialize subtrees
            codeUpdateDataStore.InitComplete();
            localDataStore.InitComplete();
            networkDataStore.InitComplete();
            deviceList.InitComplete();
            _dummyDevice.InitComplete();
            _dummyAudioInChan.InitComplete();
            _dummyAudioOutChan.InitComplete();
            _dummyVdcPort.InitComplete();
            // Locking comes last, after each dummy has finished its own InitComplete, so no setup
            // write is blocked.
            _dummyDevice.ReadOnly = true;
            _dummyAudioInChan.ReadOnly = true;
            _dummyAudioOutChan.ReadOnly = true;
            _dummyVdcPort.ReadOnly = true;
            // The 1000 ms one-shot timer is built here but started in Initialize;
            // processOneShotTimerExpired rearms it on every expiry.
            ds1SecTimer = new OneShotTimer(1000, processOneShotTimerExpired);
        }
        /// <summary>
        /// Overriden OnDataItemChanged() function. If we get a current update event for an
        /// item we are managing, we will synch the item we manage with the current item.
        /// </summary>
        public override void OnDataItemChanged(IDataItem di, IDataItemChangeEventArgs e)
        {
            // process change to ExecMode
            if ((e.ChangeType == DataItemChangeTypeId.CURRENT_CHANGED) &&
                (e.Name == "ExecMode"))
            {
                // Mode switching runs before the base handler sees the change.
                execModeChanged(di, e);
            }
            base.OnDataItemChanged(di, e);
        }
        public static Dictionary<object, IDataStore> DataStores
        {
            get { return dataStores; }
        }
        #region static functions
        /// <summary>
        /// This method is static, so the root is found through the changed item's parent rather
        /// than through this. The old mode is shut down first, then the new one is started. For
        /// example, going from API_EXEC_LOCAL_MODE to API_EXEC_LIVE_MODE stops the demo processor,
        /// logs "Entering Online mode" and starts the network processor. API_EXEC_SUPERVISOR_MODE
        /// turns the static DataItemBase.AutoCommit on when entered and off when left, which
        /// affects every data item. Other modes do nothing on either side.
        /// </summary>
        private static void execModeChanged(IDataItem di, IDataItemChangeEventArgs e)
        {
            // shutdown prior mode
            ApiExecMode prevExecMode = (ApiExecMode)e.PreviousValue;
            ApiExecMode curExecMode = (ApiExecMode)e.CurrentValue;
            switch (prevExecMode)
            {
                case ApiExecMode.API_EXEC_LOCAL_MODE:
                    ((RootDataStore)(((IDataNode)di).Parent.Root))._offlineModeDataProcessor.StopProcessing();
                    break;
                case ApiExecMode.API_EXEC_LIVE_MODE:
                    ((RootDataStore)(((IDataNode)di).Parent.Root)).Local.LogInfoMsg.CurrentValue = "Exiting Online mode";
                    ((RootDataStore)(((IDataNode)di).Parent.Root))._onlineModeDataProcessor.StopProcessing();
                    break;
                case ApiExecMode.API_EXEC_SUPERVISOR_MODE:
                    DataItemBase.AutoCommit = false;
                    break;
                default:
                    break;
            }
            // startup new mode
            switch (curExecMode)
            {
                case ApiExecMode.API_EXEC_LOCAL_MODE:
                    ((RootDataStore)(((IDataNode)di).Parent.Root))._offlineModeDataProcessor.StartProcessing();
                    break;
                case ApiExecMode.API_EXEC_LIVE_MODE:
                    ((RootDataStore)(((IDataNode)di).Parent.Root)).Local.LogInfoMsg.CurrentValue = "Entering Online mode";
                    ((RootDataStore)(((IDataNode)di).Parent.Root))._onlineModeDataProcessor.StartProcessing();
                    break;
                case ApiExecMode.API_EXEC_SUPERVISOR_MODE:
                    DataItemBase.AutoCommit = true;
                    break;
                default:
                    break;
            }
        }
        /// <summary>
        /// handle is the root that was passed to ds1SecTimer.Start, cast back. CurrentTime is set
        /// before ServiceTimerTick, so the tick gets the same time the item holds. Rearming last
        /// keeps the one-shot timer firing about once per second.
        /// </summary>
        private static void processOneShotTimerExpired(OneShotTimer timerObj, object handle)
        {
            RootDataStore root = (RootDataStore)handle;
            root.currentTime.CurrentValue = DateTime.Now;
            root.ServiceTimerTick(root.currentTime.CurrentValue);
            root.ds1SecTimer.ReArmTimer();
        }
        /// <summary>
        /// Maps each store's handle to the store. It is static, so it is shared process-wide and
        /// starts empty.
        /// </summary>
        private static Dictionary<object, IDataStore> dataStores = new Dictionary<object, IDataStore>();
        #endregion
        #region internal functions
        /// <summary>
        /// The pending firmware path is set before the event is raised, so handlers already see it.
        /// With no subscribers, the event is skipped.
        /// </summary>
        internal void OnDeviceResolved(DeviceData dev)
        {
            // we are ready to set the updfile path now to the default, we could not do this
            // prior to resolving the device because the default path is based on device type
            dev.Standard.UpdateFirmwarePath.PendingValue = ((RootDataStore)Root).CodeUpdate.UpdFileList.FindDefaultUpdFilePath(dev);
            // raise application level event notification for resolved devices
            if (DeviceResolved != null)
                DeviceResolved(this, new DeviceEventArgs(dev));
        }
        #endregion
        #region public properties
        public CodeUpdateData CodeUpdate
        {
            get { return codeUpdateDataStore; }
        }
        public LocalData Local
        {
            get { return localDataStore; }
        }
        public NetworkData Network
        {
            get { return networkDataStore; }
        }
        public DeviceDataList DeviceList
        {
            get { return deviceList as DeviceDataList; }
        }
        public ReadOnlyDataItem<ApiExecMode> ExecMode
        {
            get { return execMode; }
        }
        public ReadOnlyDataItem<DateTime> CurrentTime
        {
            get { return currentTime; }
        }
        public DeviceData DummyDevice
        {
            get { return _dummyDevice; }
        }
        public AudioInputChanData DummyAudioInChan
        {
            get { return _dummyAudioInChan; }
        }
        public AudioOutputChanData DummyAudioOutChan
        {
            get { return _dummyAudioOutChan; }
        }
        public VDCPortData DummyVdcPort
        {
            get { return _dummyVdcPort; }
        }
        public object Handle
        {
            get { return EHId; }
        }
        #endregion
        #region variable declarations
        private CodeUpdateData                      codeUpdateDataStore;
        private LocalData                           localDataStore;
        private NetworkData                         networkDataStore;
        private DeviceDataList                      deviceList;
        private ReadOnlyDataItem<ApiExecMode>       execMode;
        private ReadOnlyDataItem<DateTime>          currentTime; 
        private DeviceData                          _dummyDevice;
        private AudioInputChanData                  _dummyAudioInChan;
        private AudioOutputChanData                 _dummyAudioOutChan;
        private VDCPortData                         _dummyVdcPort;
        private DemoModeDataProcessor               _offlineModeDataProcessor;
        private NetworkModeDataProcessor            _onlineModeDataProcessor;
        private CommonDataProcessor                 _commonDataProcessor;
        private OneShotTimer                        ds1SecTimer;
        #endregion
    }
}
