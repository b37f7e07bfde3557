/*
 * Wraps live data-store collections in sortable binding lists and keeps a ring-buffer event log.
 * Each list builds one wrapper per store element at construction and passes the API object and
 * NetworkManagerInterface down to it; the port list also follows later additions and removals in
 * its store. Removing an item from any list unlinks that item. Each list's Unlink detaches its own
 * handlers before the base clears the shared references. The event log listens to the local data
 * store for log messages, stamps each one with a time and level, and overwrites its oldest entry
 * once full.
 */
using System;
using System.Collections.Generic;
using System.Reflection;
using System.Runtime.CompilerServices;
using System.Text;
using System.Windows;
using System.Windows.Threading;

using Pro64ANetUtil;

namespace Pro64AnetNim.DataInterface.NetworkManager
{
    public class NMIAudioSlotInfoList : NMISortableBindingList<NMIAudioSlotInfo>
    {
        public NMIAudioSlotInfoList(Pro64AnetNimApi apiObj, NetworkManagerInterface top) : base(apiObj, top)
        {
            // Takes a snapshot of the network's audio slots: one wrapper per slot, in store order,
            // with this list as the wrapper's parent. Slots added to the store later are not
            // picked up here.
            foreach (AudioSlotInfo asi in _api.DS.Network.AudioSlotList)
            {
                this.Add(new NMIAudioSlotInfo(apiObj, top, asi, this));                
            }
        }

        /// <summary>
        /// Specifies whether or not an audio slot has audio present.
        /// </summary>
        /// <param name="slotId">The Id of the audio slot. Use the Id property of the sorted list.</param>
        /// <returns></returns>
        public bool IsAudioPresent(int slotId)
        {
            bool retfAudioPresent = false;
            // slotId is a position in this list. Any value at or beyond Count yields false without
            // indexing.
            if (slotId < this.Count)
            {
                // Both conditions are required. An allocated slot whose source channel is inactive
                // counts as not present.
                if ((this[slotId].AllocationStatus != 0) && (this[slotId].SourceChannel.ActiveFlag == true))
                    retfAudioPresent = true;
            }
            return retfAudioPresent;
        }

        /// <summary>
        /// Specifies whether or not an audio slot is allocated for use by a sink channel and can newly allocated.
        /// </summary>
        /// <param name="slotId">The Id of the audio slot. Use the Id property of the sorted list.</param>
        /// <returns></returns>
        public bool IsAudioSlotAvailableForAllocation(int slotId)
        {
            bool retfIsAvailable = false;
            if (slotId < this.Count)
            {
                // An AllocationStatus of zero marks the slot as free. Any nonzero status makes it
                // unavailable.
                if (this[slotId].AllocationStatus == 0)
                    retfIsAvailable = true;
            }
            return retfIsAvailable;
        }

        protected override void OnRemovingItem(NMIAudioSlotInfo item, int index)
        {
            base.OnRemovingItem(item, index);
            // The base removal runs first and the item is unlinked afterwards, so it no longer
            // reports to the interface once it has left the list.
            item.Unlink();
        }

    }

    /// <summary>
    /// An NMI equivalwent to the NetDS.AllFrameModuleSlotArray data-store collection. 
    /// </summary>
    public class NMIAllFrameModuleSlotList : NMISortableBindingList<NMIAllFrameModuleSlot>
    {
        /// <summary>
        /// Initialize a new instance of the All Frame Module Slot List.
        /// An NMI wrapper/local copy for the NetDS.AllFrameModuleSlotArray collection.
        /// </summary>
        /// <param name="apiObj">Pro64AnetNimApi object.</param>
        /// <param name="top">NetworkManagerInterface object.</param>
        /// <param name="list">The AllFrameModuleSlotArray observable collection object.</param>
        public NMIAllFrameModuleSlotList(Pro64AnetNimApi apiObj, NetworkManagerInterface top, ObservableDataStoreCollection list) : base(apiObj, top)
        {
            foreach (AllFrameModuleSlotData ds in list)
            {
                // The list is filled once from the collection passed in. Later changes to that
                // collection's membership are not mirrored.
                this.Add(new NMIAllFrameModuleSlot(_api, top, ds));
            }
        }

        protected override void OnRemovingItem(NMIAllFrameModuleSlot item, int index)
        {
            base.OnRemovingItem(item, index);
            // Unlinking detaches the slot's handler from its data-store item.
            item.Unlink();
        }
    }

    /// <summary>
    /// Thermal monitor sensor information list.
    /// An NMI wrapper for the NetDS.Net.ThermalList list.
    /// </summary>
    public class NMIThermalDataList : NMISortableBindingList<NMIThermalData>
    {
        /// <summary>
        /// Initialize a new instance of the Thermal Data List.
        /// An NMI wrapper/local copy for the NetDS.Net.ThermalList list.
        /// </summary>
        /// <param name="apiObj">Pro64AnetNimApi object.</param>
        /// <param name="top">NetworkManagerInterface object.</param>
        /// <param name="list">The ThermalDataArray observable collection object.</param>
        public NMIThermalDataList(Pro64AnetNimApi apiObj, NetworkManagerInterface top, List<ThermalData> list) : base(apiObj, top)
        {
            foreach (ThermalData ds in list)
            {
                // Each sensor wrapper is given this list as its parent.
                this.Add(new NMIThermalData(_api, top, ds, this));
            }
        }

        protected override void OnRemovingItem(NMIThermalData item, int index)
        {
            base.OnRemovingItem(item, index);
            item.Unlink();
        }
    }

    /// <summary>
    /// The log is a fixed-capacity ring buffer stored in the list itself. Positions are reused once
    /// capacity is reached, so list order is not chronological; Contents gives oldest-to-newest
    /// order.
    /// </summary>
    public class NMIEventLog : NMISortableBindingList<string>
    {
        private bool logDebugEvents = false;
        private DataItemBaseChangedEventHandlerProxy _loggingEventHandler;

        /// <summary>
        /// Messages longer than this are cut to fit, ending in "...". Debug entries are not cut.
        /// </summary>
        private int eventStringMaxLength = 80;
        public int EventStringMaxLength
        {
            get { return eventStringMaxLength; }
            set { eventStringMaxLength = value; }
        }
        /// <summary>
        /// Capacity of the ring. The index arithmetic in addEntry and Contents wraps at this value.
        /// </summary>
        private int eventLogMaxEvents = 256;
        public int EventLogMaxEvents
        {
            get { return eventLogMaxEvents; }
            set { eventLogMaxEvents = value; }
        }

        public bool LogDebugEvents
        {
            get { return logDebugEvents; }
            set { logDebugEvents = value; }
        }
        /// <summary>
        /// Index of the most recent entry, or -1 while the log is empty.
        /// </summary>
        private int newest = -1;
        public int NewestEntry
        {
            get { return newest; }
        }
        /// <summary>
        /// Index of the earliest entry still held. It moves forward only when a new entry
        /// overwrites it.
        /// </summary>
        private int oldest = 0;
        public int OldestEntry
        {
            get { return oldest; }
        }

        public List<string> Contents
        {
            get
            {
                List<string> log = new List<string>();
                if (newest > -1)
                {
                    // Walks forward from oldest and wraps at capacity until it reaches newest.
                    // With capacity 3 after four entries (oldest 1, newest 0), it reads positions
                    // 1, 2, 0.
                    int i = oldest;
                    log.Add(this[i]);
                    while (i != newest)
                    {
                        i = (++i) % eventLogMaxEvents;
                        log.Add(this[i]);
                    }
                }
                return log;
            }
        }

        public NMIEventLog(Pro64AnetNimApi apiObj, NetworkManagerInterface top) : base(apiObj, top)
        {
            // register for value changed events in DataStore.Local
            _loggingEventHandler = new DataItemBaseChangedEventHandlerProxy
                (new DataItemBaseChangeEventHandler.OnDataItemBaseChangedDelegate(loggingValueChanged));
            // The handler stays registered until Unlink removes it.
            _api.DS.Local.DataItemChangedEvent.AddEventHandler(_loggingEventHandler);
        }

        private void loggingValueChanged(IDataItem di, IDataItemChangeEventArgs e)
        {
            // A name containing "Log" that is not one of the three exact names falls through to
            // the debug branch.
            if (e.Name.Contains("Log"))
            {
                if (e.Name == "LogInfoMsg")
                {
                    LogInfoEvent(e.CurrentValue.ToString());                   
                }
                else if (e.Name == "LogWarnMsg")
                {
                    LogWarningEvent(e.CurrentValue.ToString());
                }
                else if (e.Name == "LogErrMsg")
                {
                    LogErrorEvent(e.CurrentValue.ToString());
                }
                else // debug 
                {
                    // LogDebugEvent drops the message unless LogDebugEvents is true.
                    LogDebugEvent(e.CurrentValue.ToString());
                }
            }
        }

        public void ClearLog()
        {
            // Clears the underlying items directly, because this class's RemoveItem override
            // throws. The indices are then reset so the next entry goes to position 0.
            ClearItems();
            newest = -1;
            oldest = 0;
        }

        public void LogInfoEvent(string eventMsg)
        {
            string str;

            // With the default limit of 80, a 100-character message becomes its first 77
            // characters plus "...".
            str = getFormattedTimestamp() + StringTable.GetString(StringId.STRING_INFO_EVENT) + sizeEventString(eventMsg);
            addEntry(str,false);  
        }
        public void LogWarningEvent(string eventMsg)
        {
            string str;

            str = getFormattedTimestamp() + StringTable.GetString(StringId.STRING_WARNING_EVENT) + sizeEventString(eventMsg);
            addEntry(str, false);
        }
        public void LogErrorEvent(string eventMsg)
        {
            string str;

            str = getFormattedTimestamp() + StringTable.GetString(StringId.STRING_ERROR_EVENT) + sizeEventString(eventMsg);
            addEntry(str, false);
        }
        public void LogDebugEvent(string eventMsg)
        {
            if (LogDebugEvents == true)
            {
                string str;
                DateTime now = System.DateTime.Now;

                // Uses the long time format with milliseconds padded to three digits. There is no
                // date, and the message is kept at full length.
                str = now.ToLongTimeString() + 
                    " (" + now.Millisecond.ToString("D3") + " ms) " +
                StringTable.GetString(StringId.STRING_DEBUG_EVENT) + "-  " +
                    eventMsg;

                addEntry(str, true);
            }
        }
        private string getFormattedTimestamp()
        {
            string retf = "";
            DateTime now = System.DateTime.Now;
            // Builds month/day/two-digit-year and 24-hour time, each part zero-padded to two
            // digits, with a trailing space before the level text.
            retf += now.Month.ToString("D2") + "/" +
                now.Day.ToString("D2") + "/" +
                (now.Year % 100).ToString("D2") + " " +
                now.Hour.ToString("D2") + ":" +
                now.Minute.ToString("D2") + ":" +
                now.Second.ToString("D2") + " ";

            return retf;
        }
        private string sizeEventString(string eventDescr)
        {
            string str;
            if (eventDescr.Length > eventStringMaxLength)
                str = eventDescr.Substring(0, eventStringMaxLength - 3) + "...";
            else
                str = eventDescr;
            return str;
        }
        private void addEntry(string entry, bool debugEntry)
        {
            // advance index
            if(newest == -1)
            {
                // The first entry after construction or ClearLog sets both indices to 0.
                newest = 0;
                oldest = 0;
            }
            else
            {
                // Example with capacity 3: entries at 0, 1 and 2 leave newest at 2 and oldest at
                // 0. The fourth entry wraps newest to 0, which equals oldest, so oldest moves to 1
                // and position 0 is overwritten.
                newest = (++newest) % eventLogMaxEvents;
                if(newest == oldest)
                {
                    oldest = (++oldest) % eventLogMaxEvents;
                }
            }
            // The list grows by Add until it first reaches capacity. After that, every write
            // replaces an existing position.
            if(newest >= this.Count)
            {
                Add(entry);
            }
            else
            {
                SetItem(newest, entry);
            }
        }

        protected override void RemoveItem(int index)
        {
            // Single removals would break the index bookkeeping, so the only way to empty the log
            // is ClearLog.
            throw new NotSupportedException("List items cannot be cleared individually.");
        }

        // This gets called last. In your inherited classes, call this after you have cleaned up.
        internal override void Unlink()
        {
            // The local-store handler is detached while _api is still set; base.Unlink clears it.
            if (_unlinked == false)
            {
                _api.DS.Local.DataItemChangedEvent.RemoveEventHandler(_loggingEventHandler);
                ClearLog();
            }
            base.Unlink();
        }

    }

    /// <summary>
    /// A MVVM wrapper for the MBB NMI AllFrameModuleSlotData data-store class.
    /// Tracks changes to module type, name, description and switch setting.
    /// </summary>
    public class NMIAllFrameModuleSlot : NMIBase
    {
        AllFrameModuleSlotData allFrameModuleSlot;

        public int Id
        {
            get { return allFrameModuleSlot.Id; }
        }

        public ModuleTypeId ModuleType
        {
            // Every property reads and writes straight through to the wrapped data-store item.
            // Nothing is cached here.
            get { return allFrameModuleSlot.ModuleType.Value; }
            set { allFrameModuleSlot.ModuleType.Value = value; }
        }

        public string ModuleName
        {
            get { return allFrameModuleSlot.ModuleName.Value; }
            set { allFrameModuleSlot.ModuleName.Value = value; }
        }

       public string ModuleDesc
        {
            get { return allFrameModuleSlot.ModuleDesc.Value; }
            set { allFrameModuleSlot.ModuleDesc.Value = value; }
        }

        public byte ModuleSwitchSetting
        {
            get { return allFrameModuleSlot.ModuleSwitchSetting.Value; }
            set { allFrameModuleSlot.ModuleSwitchSetting.Value = value; }
        }

        public NMIAllFrameModuleSlot(Pro64AnetNimApi apiObj, NetworkManagerInterface top, AllFrameModuleSlotData slot) : base(apiObj, top)
        {
            allFrameModuleSlot = slot;
            // Registers this object as the item's change handler; Unlink removes it again.
            allFrameModuleSlot.DataItemChangedEvent.AddEventHandler(this);
        }

        /// <summary>
        /// Called when the associated IDataItem has changed.
        /// </summary>
        /// <param name="di">The IDataItem that was changed.</param>
        /// <param name="e">IDataItemChangedEventArgs</param>
        public override void OnDataItemChanged(IDataItem di, IDataItemChangeEventArgs e)
        {
            if (e.ChangeType == DataItemChangeTypeId.CURRENT_CHANGED)
            {
                // The data item's own name is forwarded as the property name. The public
                // properties share those names, for example ModuleName.
                OnPropertyValueChanged(di.Name);
            }
            else if (e.ChangeType == DataItemChangeTypeId.PENDING_CHANGE_ERROR)
            {
                // Other change types are ignored.
                OnPropertyErrored(di.Name, e);
            }
        }

        internal override void Unlink()
        {
            if (_unlinked == false)
            {
                allFrameModuleSlot.DataItemChangedEvent.RemoveEventHandler(this);
            }
            base.Unlink();
        }

    }

    public class NMIVdcPortList : NMISortableBindingList<NMIVdcPort>
    {
        private ObservableDataStoreCollectionBase vdcPortStore;

        protected override bool SupportsSortingCore
        {
            get
            {
                // Set once from the constructor argument, so one instance can turn off the base
                // class's sorting support.
                return supportsSorting;
            }
        }

        private bool supportsSorting = true;
        public NMIVdcPortList(Pro64AnetNimApi apiObj, NetworkManagerInterface top, ObservableDataStoreCollectionBase portStoreObj, bool sortable) : base(apiObj, top)
        {
            supportsSorting = sortable;

            vdcPortStore = portStoreObj;
            foreach (VDCPortData vp in portStoreObj)
            {
                // A null store entry is replaced by the shared nullVdcPort placeholder. This keeps
                // one list entry for every store element.
                if (vp == null)
                    Add(NetworkManagerInterface.nullVdcPort);
                else
                    this.Add(new NMIVdcPort(_api, top, vp, this));
            }
            // Subscribed only after the initial fill, so existing ports are not added twice.
            // Unlink unsubscribes.
            vdcPortStore.CollectionChanged += vdcPortStore_CollectionChanged;
        }

        void vdcPortStore_CollectionChanged(object sender, System.Collections.Specialized.NotifyCollectionChangedEventArgs e)
        {
            // Only the first item of OldItems and NewItems is used. A replacement therefore
            // removes the old wrapper and appends the new one at the end, not at the old position.
            if (e.OldItems != null)
            {
                // Removed, remove from NMI list.
                VDCPortData lostPort = (VDCPortData)e.OldItems[0];
                NMIVdcPort nmip = FindListItem(lostPort);
                if (nmip != null)
                {
                    Remove(nmip);
                }

            }
            if (e.NewItems != null)
            {
                // Added, Add new NMI version.
                VDCPortData port = (VDCPortData)e.NewItems[0];
                if (port != null)
                {
                    // New ports are always appended, whatever the store's index for them.
                    this.Add(new NMIVdcPort(_api, _top, port, this));
                }
                else
                     Add(NetworkManagerInterface.nullVdcPort);
            }
        }

        public override string ToString()
        {
            return this.Count.ToString() + " Ports";
        }

        /// <summary>
        /// Find the corresponding NMIVdcPort item for the supplied VDCPortData object.
        /// </summary>
        /// <param name="portRef">The VDCPortData object from the global store.</param>
        /// <returns></returns>
        public NMIVdcPort FindListItem(VDCPortData portRef)
        {
            // Returns nullVdcPort when portRef is null or no wrapper's Port equals it.
            NMIVdcPort retf = NetworkManagerInterface.nullVdcPort;
            if (portRef != null)
            {
                for (int i = 0; i < this.Count; i++)
                {
                    if (this.Items[i].Port.Equals(portRef) == true)
                    {
                        retf = this.Items[i];
                        // Setting i to Count ends the loop at the first match.
                        i = this.Count;
                    }
                }
            }
            return retf;
        }

        protected override void OnRemovingItem(NMIVdcPort item, int index)
        {
            base.OnRemovingItem(item, index);
            // Unlinking the removed port wrapper happens after the base removal.
            item.Unlink();
        }

        internal override void Unlink()
        {
            if (_unlinked == false)
            {
                // Detaching here stops store changes from reaching a list that is being discarded.
                vdcPortStore.CollectionChanged -= vdcPortStore_CollectionChanged;
            }
            base.Unlink();
        }

    }
}
