/*
 * Tracks firmware update runs across several devices and keeps their progress figures. Two chains
 * run through OnDataItemChanged. A pending UpdDirPath is accepted only if the directory exists,
 * and that sets RefreshUpdFileList, which rescans for valid UPD files and proposes a default
 * firmware path for each known device. During an update, setting UpdatingDevice resets the
 * per-device counters and starts the timer. Each BytesSent change then recomputes percent,
 * duration, rate and time remaining, and the PercentComplete change rolls up into
 * TotalPercentComplete. DoUpdatesFlag resets the whole run, and CancelUpdatesFlag drops the
 * devices still waiting.
 */
using System;
using Pro64ANetUtil;

namespace Pro64AnetNim
{
    /// <summary>
    /// This holds all the device firmware update data items.  This information is
    /// moved to the appropriate script objects.
    /// </summary>
    public class CodeUpdateData : DataStore
    {
        #region DataItemProperties

        /// <summary>
        /// This list is rebuilt in refreshUpdFileListChanged and holds only files that pass the
        /// IsFileValid check.
        /// </summary>
        private UpdFileInfoList updFileList = new UpdFileInfoList();
        /// <summary>
        /// Marks the start of the whole run. It is set when DoUpdatesFlag turns true and is used
        /// for TotalDuration. StartTime, by contrast, marks the start of the current device only.
        /// </summary>
        private DateTime opStartTime = new DateTime();

        /// <summary>
        /// Read only property for bytes per second.
        /// </summary>
        public ReadOnlyDataItem<Int32> BytesPerSec
        {
            get
            {
                return bytesPerSec;
            }
        }//property BytesPerSec
        private ReadOnlyDataItem<Int32> bytesPerSec;

        /// <summary>
        /// Read only property for bytes sent.
        /// </summary>
        public ReadOnlyDataItem<Int32> BytesSent
        {
            get
            {
                return bytesSent;
            }
        }//property BytesSent
        private ReadOnlyDataItem<Int32> bytesSent;

        /// <summary>
        /// Read/Write property to cancel device updates.  Not persistent
        /// between opertions.
        /// </summary>
        public DataItem<bool> CancelUpdatesFlag
        {
            get
            {
                return cancelUpdatesFlag;
            }
        }//property CancelUpdatesFlag
        private DataItem<bool> cancelUpdatesFlag;

        /// <summary>
        /// Devices to update data structure. 
        /// </summary>
        public DeviceDataList DevicesToUpdate
        {
            get
            {
                return devicesToUpdate;
            }
        }//property DevicesToUpdate
        private DeviceDataList devicesToUpdate;

        /// <summary>
        /// Devices updated data structure.
        /// </summary>
        public DeviceDataList DevicesUpdated
        {
            get
            {
                return devicesUpdated;
            }
        }//property DevicesUpdated
        private DeviceDataList devicesUpdated;

        /// <summary>
        /// Devices update failed data structure
        /// </summary>
        public DeviceDataList DevicesUpdateFailed
        {
            get
            {
                return devicesUpdateFailed;
            }
        }//property DevicesUpdateFailed
        private DeviceDataList devicesUpdateFailed;

        /// <summary>
        /// Master device update flag.  This constitutes the <Start Update> Action. 
        /// </summary>
        public DataItem<bool> DoUpdatesFlag
        {
            get
            {
                return doUpdatesFlag;
            }
        }//property DoUpdatesFlag
        private DataItem<bool> doUpdatesFlag;

        /// <summary>
        /// Read only property to record the update duration.
        /// </summary>
        public ReadOnlyDataItem<TimeSpan> Duration
        {
            get
            {
                return duration;
            }
        }//property Duration
        private ReadOnlyDataItem<TimeSpan> duration;

        /// <summary>
        /// Read only property for time to transfer.
        /// </summary>
        public ReadOnlyDataItem<TimeSpan> EstTimeRemaining
        {
            get
            {
                return estTimeRemaining;
            }
        }//property EstTimeRemaining
        private ReadOnlyDataItem<TimeSpan> estTimeRemaining;

        /// <summary>
        /// Read only property for current operation percent complete.
        /// </summary>
        public ReadOnlyDataItem<int> PercentComplete
        {
            get
            {
                return percentComplete;
            }
        }//property PercentComplete
        private ReadOnlyDataItem<int> percentComplete;

        /// <summary>
        /// Read/Write property to request a refresh of the update file list.
        /// </summary>
        public DataItem<bool> RefreshUpdFileList
        {
            get
            {
                return refreshUpdFileList;
            }
        }//property RefreshUpdFileList
        private DataItem<bool> refreshUpdFileList;

        /// <summary>
        /// Read only property for start of update operation. 
        /// </summary>
        public ReadOnlyDataItem<DateTime> StartTime
        {
            get
            {
                return startTime;
            }
        }//property StartTime
        private ReadOnlyDataItem<DateTime> startTime;

        /// <summary>
        /// Read only property for device update status. 
        /// </summary>
        public ReadOnlyDataItem<CodeUpdateStateIdEnum> Status
        {
            get
            {
                return status;
            }
        }//property Status
        private ReadOnlyDataItem<CodeUpdateStateIdEnum> status;

        /// <summary>
        /// Read only property to record the total update duration.
        /// </summary>
        public ReadOnlyDataItem<TimeSpan> TotalDuration
        {
            get
            {
                return totalDuration;
            }
        }//property TotalDuration
        private ReadOnlyDataItem<TimeSpan> totalDuration;

        /// <summary>
        /// Read only property for total time to transfer.
        /// </summary>
        public ReadOnlyDataItem<TimeSpan> TotalEstTimeRemaining
        {
            get
            {
                return totalEstTimeRemaining;
            }
        }//property TotalEstTimeRemaining
        private ReadOnlyDataItem<TimeSpan> totalEstTimeRemaining;

        /// <summary>
        /// Read only property for total operation percent complete.
        /// </summary>
        public ReadOnlyDataItem<int> TotalPercentComplete
        {
            get
            {
                return totalPercentComplete;
            }
        }//property TotalPercentComplete
        private ReadOnlyDataItem<int> totalPercentComplete;

        /// <summary>
        /// Read/Write property to start the update process for all devices.
        /// </summary>
        public DataItem<bool> UpdateAllDevices
        {
            get
            {
                return updateAllDevices;
            }
        }//property UpdateAllDevices
        private DataItem<bool> updateAllDevices;

        /// <summary>
        /// Read only property to indicate whether an update process is in 
        /// progress.  Do not attemp an update if this is set. 
        /// </summary>
        public ReadOnlyDataItem<bool> UpdateInProgress
        {
            get
            {
                return updateInProgress;
            }
        }//property UpdateInProgress
        /// <summary>
        /// Written by statusChanged: true when Status is STATE_UPDATE_DEVICE and false for every
        /// other status.
        /// </summary>
        private ReadOnlyDataItem<bool> updateInProgress;

        /// <summary>
        /// Read only property to identify the device being updated.
        /// Will return NULL if no device is being updated.
        /// </summary>
        public ReadOnlyDataItem<DeviceData> UpdatingDevice
        {
            get
            {
                return updatingDevice;
            }
        }//property UpdatingDevice
        /// <summary>
        /// Setting this item starts the per-device counters over in updatingDeviceChanged, and
        /// while it is null the BytesSent handler does nothing.
        /// </summary>
        private ReadOnlyDataItem<DeviceData> updatingDevice;

        /// <summary>
        /// Read/Write property to set the updates search directory.
        /// Returns an empty string if this has not been set.
        /// </summary>
        public DataItem<string> UpdDirPath
        {
            get
            {
                return updDirPath;
            }
        }//property UpdDirPath
        private DataItem<string> updDirPath;

        /// <summary>
        /// Returns a list of found valid UPD files.
        /// </summary>
        public UpdFileInfoList UpdFileList
        {
            get
            {
                return updFileList;
            }
        }//property UpdFileList

        /// <summary>
        /// Read only property to return the total number of devices
        /// to update. 
        /// </summary>
        public ReadOnlyDataItem<int> UpdatingDevicesCt
        {
            get
            {
                return updatingDevicesCt;
            }
        }//property UpdatingDevicesCt
        /// <summary>
        /// The divisor for TotalPercentComplete. CancelUpdatesFlag lowers it by the number of
        /// devices still queued.
        /// </summary>
        private ReadOnlyDataItem<int> updatingDevicesCt;
        #endregion

        #region Methods

        /// <summary>
        /// Assign the value of the name property, this class' name, and all data 
        /// items.
        /// </summary>
        public CodeUpdateData()
            : base("CodeUpdate")
        {

        }

        /// <summary>
        /// Initialize this class.
        /// </summary>
        /// <param name="parent">The parent root data store pointer.</param>
        public override void Init(IDataStore parent)
        {
            // The device lists are created before base.Init, like the data items, and are
            // initialised with this store as their parent only after base.Init.
            devicesToUpdate = new DeviceDataList("DevicesToUpdate", true);
            devicesUpdated = new DeviceDataList("DevicesUpdated", true);
            devicesUpdateFailed = new DeviceDataList("DevicesUpdateFailed", true);

            bytesPerSec = new ReadOnlyDataItem<int>(
                "BytesPerSec",  //name
                this,  //parent
                0);  //init value

            bytesSent = new ReadOnlyDataItem<int>(
                "BytesSent",  //name
                this,  //parent
                0);  //init value

            cancelUpdatesFlag = new DataItem<bool>(
                "CancelUpdatesFlag",  //name
                this,  //parent
                false);  //init value
            cancelUpdatesFlag.BlockOnPendingChanges = true;

            doUpdatesFlag = new DataItem<bool>(
                "DoUpdatesFlag",  //name
                this,  //parent
                false);  //init value
            doUpdatesFlag.BlockOnPendingChanges = true;

            duration = new ReadOnlyDataItem<TimeSpan>(
                "Duration",  //name
                this,  //parent
                new TimeSpan());  //init value

            estTimeRemaining = new ReadOnlyDataItem<TimeSpan>(
                "EstTimeRemaining",  //name
                this,  //parent
                new TimeSpan());  //init value

            percentComplete = new ReadOnlyDataItem<int>(
                "PercentComplete",  //name
                this,  //parent
                0);  //init value

            refreshUpdFileList = new DataItem<bool>(
                "RefreshUpdFileList",  //name
                this,  //parent
                false);  //init value
            refreshUpdFileList.BlockOnPendingChanges = true;
            // Pending writes to RefreshUpdFileList are copied straight to its current value in
            // OnDataItemChanged.
            refreshUpdFileList.ForceCurrentChanges = true;

            // StartTime begins at DateTime(0) and takes a real value only when a device is set in
            // UpdatingDevice.
            startTime = new ReadOnlyDataItem<DateTime>(
                "StartTime",  //name
                this,  //parent
                new DateTime(0));  //init value

            status = new ReadOnlyDataItem<CodeUpdateStateIdEnum>(
                "Status",  //name
                this,  //parent
                CodeUpdateStateIdEnum.STATE_IDLE);  //init value

            totalDuration = new ReadOnlyDataItem<TimeSpan>(
                "TotalDuration",  //name
                this,  //parent
                new TimeSpan());  //init value

            totalEstTimeRemaining = new ReadOnlyDataItem<TimeSpan>(
                "TotalEstTimeRemaining",  //name
                this,  //parent
                new TimeSpan());  //init value

            totalPercentComplete = new ReadOnlyDataItem<int>(
                "TotalPercentComplete",  //name
                this,  //parent
                0);  //init value

            updateAllDevices = new DataItem<bool>(
                "UpdateAllDevices",  //name
                this,  //parent
                false);  //init value
            updateAllDevices.BlockOnPendingChanges = true;

            updateInProgress = new ReadOnlyDataItem<bool>(
                "UpdateInProgress",  //name
                this,  //parent
                false);  //init value

            updatingDevice = new ReadOnlyDataItem<DeviceData>(
                "UpdatingDevice",  //name
                this,  //parent
                null);  //init value

            updDirPath = new DataItem<string>(
                "UpdDirPath",  //name
                this,  //parent
                "");  //init value
            updDirPath.BlockOnPendingChanges = true;

            updatingDevicesCt = new ReadOnlyDataItem<int>(
                "UpdatingDevicesCt",  //name
                this,  //parent
                0);  //init value

            base.Init(parent);

            devicesToUpdate.Init(this);
            devicesUpdated.Init(this);
            devicesUpdateFailed.Init(this);
        }//Init()

        /// <summary>
        /// Calls its parent's InitComplete(), then resets the object's state.
        /// </summary>
        public override void InitComplete()
        {
            // The base completes first, then the three device lists. The handlers for the items
            // forced below guard themselves: a refresh needs a non-empty UpdDirPath and BytesSent
            // needs a non-null UpdatingDevice. With the defaults set in Init, both change nothing.
            base.InitComplete();

            devicesToUpdate.InitComplete();
            devicesUpdated.InitComplete();
            devicesUpdateFailed.InitComplete();
            updDirPath.ForceCurrentChanged();
            refreshUpdFileList.ForceCurrentChanged();
            bytesSent.ForceCurrentChanged();
        }//InitComplete()

        /// <summary>
        /// Data item changed event handler designed to process current value
        /// changes of this store's data items and the pending changes of the
        /// update directory path and the refresh flag.
        /// </summary>
        /// <param name="di">ptr to data item.</param> 
        /// <param name="e">data item change args</param> 
        override public void OnDataItemChanged(IDataItem di, IDataItemChangeEventArgs e)
        {
            // Current-value changes are sent to a handler by item name, and names not listed are
            // ignored here.
            if (e.ChangeType == DataItemChangeTypeId.CURRENT_CHANGED)
            {
                switch (e.Name)
                {
                    case "UpdDirPath":
                        UpdDirPathChanged(di, e);
                        break;
                    case "RefreshUpdFileList":
                        refreshUpdFileListChanged(di, e);
                        break;
                    case "UpdatingDevice":
                        updatingDeviceChanged(di, e);
                        break;
                    case "BytesSent":
                        bytesSentChanged(di, e);
                        break;
                    case "DoUpdatesFlag":
                        doUpdatesFlagChanged(di, e);
                        break;
                    case "PercentComplete":
                        percentCompleteChanged(di, e);
                        break;
                    case "CancelUpdatesFlag":
                        cancelUpdatesFlagChanged(di, e);
                        break;
                    case "Status":
                        statusChanged(di, e);
                        break;
                    default:
                        break;
                }//end switch
            }//end if
            else if (e.ChangeType == DataItemChangeTypeId.PENDING_CHANGED)
            {
                // Only two pending changes are handled here. UpdDirPath is checked against the
                // file system, and RefreshUpdFileList is accepted without a check.
                if (e.Name == "UpdDirPath")
                {
                    updDirPathPendingChanged(di, e);
                }
                else if (e.Name == "RefreshUpdFileList")
                {
                    refreshUpdFileList.CurrentValue = (bool)e.PendingValue;
                }
            }
            
	        // The base handler runs after the local handling for every change, including changes
	        // that were not handled here.
	        base.OnDataItemChanged(di, e);
        }//OnDataItemChanged()

        /// <summary>
        /// The pending path is accepted only if the directory exists; otherwise
        /// API_ERROR_INVALID_PATH is reported and the current path stays the same.
        /// </summary>
        static private void updDirPathPendingChanged(IDataItem di, IDataItemChangeEventArgs e)
        {
            // Accept the path only if the directory exists.
            if (System.IO.Directory.Exists(e.PendingValue.ToString()))
            {
                ((RootDataStore)(di.Parent.Root)).CodeUpdate.UpdDirPath.CurrentValue = e.PendingValue.ToString();
            }
            else
            {
                ((RootDataStore)(di.Parent.Root)).CodeUpdate.UpdDirPath.OnError(ApiErrorId.API_ERROR_INVALID_PATH);
            }

        }//updDirPathPendingChanged()

        /// <summary>
        /// Once a new path becomes current, setting the refresh flag starts
        /// refreshUpdFileListChanged, so the file list follows the directory.
        /// </summary>
        static private void UpdDirPathChanged(IDataItem di, IDataItemChangeEventArgs e)
        {
            ((RootDataStore)(di.Parent.Root)).CodeUpdate.refreshUpdFileList.CurrentValue = true;
        }//UpdDirPathChanged()

        static private void refreshUpdFileListChanged(IDataItem di, IDataItemChangeEventArgs e)
        {
            CodeUpdateData codeUpdt = ((RootDataStore)(di.Parent.Root)).CodeUpdate;
            DeviceDataList devList = ((RootDataStore)(di.Parent.Root)).DeviceList;

            // A refresh happens only when the flag is true and a path has been set, so the empty
            // default path never triggers a scan.
            if((codeUpdt.refreshUpdFileList.CurrentValue) &&
               (codeUpdt.updDirPath.CurrentValue.Length > 0))
            {
                // Only files matching *.UPD directly in the chosen directory are listed, without
                // subfolders.
                string[] fileNames = System.IO.Directory.GetFiles(
                    codeUpdt.updDirPath.CurrentValue,
                    "*.UPD");
                // The old list is cleared before the rebuild, so files that were removed or have
                // become invalid drop out.
                codeUpdt.UpdFileList.Clear();
                foreach (string filePath in fileNames)
                {
                    UpdFileInfo fileInfo = new UpdFileInfo();
                    fileInfo.Path = filePath;
                    if (fileInfo.IsFileValid)
                    {
                        codeUpdt.UpdFileList.Add(fileInfo);
                    }
                }// end foreach file

                // Devices whose TypeId is UNKNOWN are skipped. Each other device gets a pending
                // firmware path equal to whatever FindDefaultUpdFilePath returns for it.
                foreach (DeviceData device in devList)
                {
                    if (device.Standard.TypeId.CurrentValue != DeviceTypeId.DEVICE_TYPE_UNDEFINED)
                    {
                        device.Standard.UpdateFirmwarePath.PendingValue =
                            codeUpdt.UpdFileList.FindDefaultUpdFilePath(device);
                    }//if known device
                }//foreach device
                // Clearing the flag raises this handler again with false, and the guard above then
                // does nothing.
                codeUpdt.refreshUpdFileList.CurrentValue = false;
            }// if need to refresh
        }//refreshUpdFileListChanged()

        static private void bytesSentChanged(IDataItem di, IDataItemChangeEventArgs e)
        {
            CodeUpdateData codeUpdt = ((RootDataStore)(di.Parent.Root)).CodeUpdate;
            // Progress is computed only while a device is being updated and its image size is
            // positive, which also rules out dividing by zero.
            if (codeUpdt.updatingDevice.CurrentValue != null)
            {
                if(codeUpdt.updatingDevice.CurrentValue.Standard.UpdateFirmwareFile.CurrentValue.SwImageByteCt > 0)
                {
                    // Percent is bytes sent times 100 divided by the image size. For example,
                    // 50,000 bytes of a 200,000-byte image gives 5,000,000 / 200,000 = 25.
                    long percent = (long)codeUpdt.BytesSent.CurrentValue * 100;
                    percent /= codeUpdt.updatingDevice.CurrentValue.Standard.UpdateFirmwareFile.CurrentValue.SwImageByteCt;

                    // A value of 100 or more is written only while Status is INIT or REFRESH.
                    // Below 100, every new value is written.
                    if ((percent < 100) ||
                        (codeUpdt.status.CurrentValue == CodeUpdateStateIdEnum.STATE_IDLE) ||
                        (codeUpdt.status.CurrentValue == CodeUpdateStateIdEnum.STATE_AWAIT_DEVICE_RETURN))
                    {
                        codeUpdt.PercentComplete.CurrentValue = (int)percent;
                    }//if not done or done for the first time

                    // Compute transfer rate approximation, but first see if duration
                    // has changed.
                    TimeSpan deltaDur = DateTime.Now - codeUpdt.StartTime.CurrentValue;
                    // This compares the Seconds component of the elapsed time, from 0 to 59, so
                    // the rate, duration and estimate are recomputed only when that component
                    // changes, not on every BytesSent update.
                    if (deltaDur.Seconds != codeUpdt.Duration.CurrentValue.Seconds)
                    {
                        // Calculate estimated time remaining, duration, and bytes/sec

                        codeUpdt.Duration.CurrentValue = deltaDur;
                        codeUpdt.TotalDuration.CurrentValue = DateTime.Now - codeUpdt.opStartTime;

                        // Avoid divide by 0
                        codeUpdt.BytesPerSec.CurrentValue = (Int32)((codeUpdt.BytesSent.CurrentValue) / deltaDur.TotalSeconds);
                        // The rate is bytes sent divided by the total elapsed seconds. Remaining
                        // time is the unsent bytes divided by that rate, using whole-number
                        // division. For example, 50,000 bytes in 10 s gives 5,000 B/s, and 150,000
                        // remaining bytes give 30 s. At a rate of 0 the estimate falls back to
                        // five minutes.
                        if (codeUpdt.BytesPerSec.CurrentValue != 0)
                        {
                            codeUpdt.EstTimeRemaining.CurrentValue = TimeSpan.FromSeconds((long)(codeUpdt.updatingDevice.CurrentValue.Standard.UpdateFirmwareFile.CurrentValue.SwImageByteCt - codeUpdt.BytesSent.CurrentValue) / ((long)codeUpdt.BytesPerSec.CurrentValue));
                        }
                        else
                        {
                            codeUpdt.EstTimeRemaining.CurrentValue = TimeSpan.FromMinutes(5.0);
                        }
                    }// end if duration seconds changed
                    else if (codeUpdt.Duration.CurrentValue.Ticks == 0)
                    {
                        // Until the first recompute sets Duration, the rate reads 0 and the
                        // estimate holds at the five-minute default.
                        codeUpdt.BytesPerSec.CurrentValue = 0;
                        codeUpdt.EstTimeRemaining.CurrentValue = TimeSpan.FromMinutes(5.0);
                    }

                    // The total estimate adds the fixed per-device estimates of all devices still
                    // queued to the remaining time of the current device.
                    codeUpdt.TotalEstTimeRemaining.CurrentValue = codeUpdt.calcUpdatesEstTimeRemaining()
                                                                + codeUpdt.EstTimeRemaining.CurrentValue;
                }//if valid image size
            }//if device active

        }//bytesSentChanged()

        static private void doUpdatesFlagChanged(IDataItem di, IDataItemChangeEventArgs e)
        {
            CodeUpdateData codeUpdt = ((RootDataStore)(di.Parent.Root)).CodeUpdate;
            DeviceDataList devList = ((RootDataStore)(di.Parent.Root)).DeviceList;

            // Starting a run empties all three lists, sets the device count and total percent back
            // to zero, clears the current device and records opStartTime.
            if (codeUpdt.doUpdatesFlag.CurrentValue)
            {
                codeUpdt.DevicesToUpdate.Clear();
                codeUpdt.DevicesUpdated.Clear();
                codeUpdt.DevicesUpdateFailed.Clear();
                codeUpdt.updatingDevicesCt.CurrentValue = 0;

                // Save op start time
                codeUpdt.opStartTime = DateTime.Now;
                codeUpdt.updatingDevice.CurrentValue = null;
                codeUpdt.totalPercentComplete.CurrentValue = 0;
            }//if start updates
            else
            {
                // Turning the flag off only clears the total time estimate. The lists and counts
                // are kept.
                codeUpdt.TotalEstTimeRemaining.CurrentValue = new TimeSpan();
            }
        }//doUpdatesFlagChanged()

        static private void percentCompleteChanged(IDataItem di, IDataItemChangeEventArgs e)
        {
            CodeUpdateData codeUpdt = ((RootDataStore)(di.Parent.Root)).CodeUpdate;

            // When no devices are counted, the total is 0, which also avoids dividing by zero
            // below.
            if (codeUpdt.updatingDevicesCt.CurrentValue > 0)
            {
                int totalDone = codeUpdt.DevicesUpdated.Count + codeUpdt.DevicesUpdateFailed.Count;
                if (totalDone != codeUpdt.updatingDevicesCt.CurrentValue)
                {
                    // Finished devices count in whole shares, and the current device adds its
                    // share of its own percent. For example, with 4 devices, 1 done and the
                    // current one at 50%: 100 / 4 = 25, plus 50 / 4 = 12, gives 37.
                    int pcntDone = ((totalDone) * 100) / codeUpdt.updatingDevicesCt.CurrentValue;
                    pcntDone += codeUpdt.percentComplete.CurrentValue / codeUpdt.updatingDevicesCt.CurrentValue;
                    codeUpdt.TotalPercentComplete.CurrentValue = pcntDone;
                }// if not last
                else
                {
                    // When every counted device has either finished or failed, the total is set to
                    // 100, which also hides rounding losses.
                    codeUpdt.TotalPercentComplete.CurrentValue = 100;
                }// else last - Force to 100
            }// if updating
            else
            {
                codeUpdt.TotalPercentComplete.CurrentValue = 0;
            }//else nothing being updated

        }//percentCompleteChanged

        static private TimeSpan getDeviceEstUpdateTime(DeviceData dev)
        {
            TimeSpan estTimeComplete;

            // Max time without special slave handling
            switch ((DeviceTypeId)(dev.Standard.TypeId.CurrentValue))
            {
                // These three types are always estimated at 2 minutes 15 seconds.
                case DeviceTypeId.DEVICE_TYPE_MERGER_0:  // rsma320s
                case DeviceTypeId.DEVICE_TYPE_MERGER_1:  // mdae8
                case DeviceTypeId.DEVICE_TYPE_REMOTE_CONTROL_INTERFACE_0:  // rsd
                    estTimeComplete = new TimeSpan(0, 2, 15);
                    break;
                default:  // all other
                    // Any other type takes 2 minutes 15 seconds if it is the control master and 4
                    // minutes 30 seconds if not.
                    if (dev.Standard.CtrlMasterFlag.CurrentValue)
                    {
                        estTimeComplete = new TimeSpan(0, 2, 15);
                    }
                    else
                    {
                        estTimeComplete = new TimeSpan(0, 4, 30);
                    }
                    break;
            }//end switch
            return estTimeComplete;
        }//getDeviceEstUpdateTime()

        /// <summary>
        /// Adds up the fixed estimates of the devices still waiting. For example, one RSD and two
        /// other types that are not control masters give 2:15 + 4:30 + 4:30 = 11:15.
        /// </summary>
        private TimeSpan calcUpdatesEstTimeRemaining()
        {
            TimeSpan estTimeRemaining = new TimeSpan();
            foreach (DeviceData dev in this.DevicesToUpdate)
            {
                estTimeRemaining += getDeviceEstUpdateTime(dev);
            }//end foreach
            return estTimeRemaining;
        }//calcUpdatesEstTimeRemaining()

        static private void updatingDeviceChanged(IDataItem di, IDataItemChangeEventArgs e)
        {
            CodeUpdateData codeUpdt = ((RootDataStore)(di.Parent.Root)).CodeUpdate;

            // Clearing the device sets every per-device counter back to zero and StartTime back to
            // the default DateTime.
            if (codeUpdt.UpdatingDevice.CurrentValue == null)
            {
                codeUpdt.bytesPerSec.CurrentValue = 0;
                codeUpdt.bytesSent.CurrentValue = 0;
                codeUpdt.duration.CurrentValue = new TimeSpan();
                codeUpdt.estTimeRemaining.CurrentValue = new TimeSpan();
                codeUpdt.percentComplete.CurrentValue = 0;
                codeUpdt.startTime.CurrentValue = new DateTime();
            }//if no device
            else
            {
                // A new device starts from zero bytes and zero duration. Its estimate starts at
                // the fixed value for its type, because di here is the UpdatingDevice item and its
                // current value is the new device. Timing then begins now.
                codeUpdt.bytesPerSec.CurrentValue = 0;
                codeUpdt.bytesSent.CurrentValue = 0;
                codeUpdt.duration.CurrentValue = new TimeSpan();

                codeUpdt.estTimeRemaining.CurrentValue = getDeviceEstUpdateTime((DeviceData)(di.GetCurrentValue()));

                codeUpdt.percentComplete.CurrentValue = 0;

                // Start timing
                codeUpdt.startTime.CurrentValue = DateTime.Now;
            }//else have device
        }//updatingDeviceChanged()

        /// <summary>
        /// Devices still queued are taken out of the count before the queue is emptied. For
        /// example, a count of 5 with 3 queued becomes 2, so later total percentages are based on
        /// the 2 devices that were started.
        /// </summary>
        static private void cancelUpdatesFlagChanged(IDataItem di, IDataItemChangeEventArgs e)
        {
            ((RootDataStore)(di.Parent.Root)).CodeUpdate.UpdatingDevicesCt.CurrentValue
                -= ((RootDataStore)(di.Parent.Root)).CodeUpdate.DevicesToUpdate.Count;

            ((RootDataStore)(di.Parent.Root)).CodeUpdate.DevicesToUpdate.Clear();
        }//cancelUpdatesFlagChanged()

        /// <summary>
        /// Status STATE_UPDATE_DEVICE sets UpdateInProgress to true; any other status sets it to
        /// false.
        /// </summary>
        static private void statusChanged(IDataItem di, IDataItemChangeEventArgs e)
        {
            if (((RootDataStore)(di.Parent.Root)).CodeUpdate.Status.CurrentValue ==
                CodeUpdateStateIdEnum.STATE_UPDATE_DEVICE)
            {
                ((RootDataStore)(di.Parent.Root)).CodeUpdate.UpdateInProgress.CurrentValue = true;
            }
            else
            {
                ((RootDataStore)(di.Parent.Root)).CodeUpdate.UpdateInProgress.CurrentValue = false;
            }
        }//statusChanged()

        #endregion Methods
    }//class CodeUpdate



}//namespace
