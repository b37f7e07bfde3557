/*
 * Mirrors the data store's master device list into a bindable list that holds only the devices
 * passing the enabled filters, and keeps that list current. filterList sends every master device
 * through ProcessDevFilter, which adds or removes it according to EvalDevFilter. The data-store
 * change handler re-filters only the one device whose watched parameter changed, or every device
 * for a compatibility change. Entries the base list adds pass through the AddEntry override, which
 * filters them only when AutoFilterList is on. Sorting builds a fixed-width CustomSortKey per
 * device in OnSort and sorts on that key, and Unlink detaches the change handler the constructor
 * attached.
 */
using System;
using System.Collections.Generic;
using System.Text;
using System.ComponentModel;

using Pro64ANetUtil;

namespace Pro64AnetNim.DataInterface.NetworkManager
{
    /// <summary>
    /// Class for managing a list of audio devices in the Network Manager GUI.
    /// A the devices in the 'master' list are filtered according to a set of specified
    /// criteria and copied into this list.  By default, the properties of the devices
    /// in this list are editable but any individual property can be set to read-only
    /// by setting the appropriate property of the 'read-only' filter.  When any property
    /// is modified, the change is also applied to the corresponding device object in the
    /// master list and, in turn, the change will be applied to the hardware device.
    /// </summary>
    public class NMIFilteredDeviceList : NMIDeviceList
    {
        /// <summary>
        /// Set by ProcessDevFilter only around its own AddEntry call, telling AddEntry that the
        /// device has already passed EvalDevFilter.
        /// </summary>
        private bool preFiltered;
        /// <summary>
        /// When false, AddEntry accepts every device offered to it; filterList and the change
        /// handler still filter regardless of this flag.
        /// </summary>
        private bool autoFilterList;
        /// <summary>
        /// Guards filterList against nested calls, so only the outermost pass walks the master
        /// list.
        /// </summary>
        private bool filterInProgress;

        private bool useDeviceTypeFilter;
        private bool useInputBaseSlotFilter;
        private bool useOutputBaseSlotFilter;

        private bool excludeNonFunctionalDevicesFilter;
        private bool excludeUnintializedDevicesFilter;

        /// <summary>
        /// Created with a capacity equal to the numeric value of MAX_DEVICE_TYPE; the constructor
        /// pads it with false up to that count, giving one flag per known device type id, where
        /// true hides that type.
        /// </summary>
        private List<bool> excludedDeviceTypesFilter = new List<bool>((int)DeviceTypeId.MAX_DEVICE_TYPE);
        /// <summary>
        /// Both slot-range lists are sized the same way, with one flag per range id below
        /// MAX_BASE_SLOT_RANGE; true hides devices whose base slot range is that id.
        /// </summary>
        private List<bool> excludedInputBaseSlotRangesFilter = new List<bool>((int)BaseSlotRangeId.MAX_BASE_SLOT_RANGE);
        private List<bool> excludedOutputBaseSlotRangesFilter = new List<bool>((int)BaseSlotRangeId.MAX_BASE_SLOT_RANGE);

        /// <summary>
        /// Fixed by the constructor's sortable argument and reported through SupportsSortingCore.
        /// </summary>
        private bool supportsSorting = true;

        public bool AutoFilterList
        {
            get { return autoFilterList; }
            set
            {
                autoFilterList = value;
            }
        }
        /// <summary>
        /// Returns the live list, so callers set entries in place; editing an entry does not
        /// refilter, so ApplyFilter or one of the Use...Filter setters must follow.
        /// </summary>
        public List<bool> ExcludedDeviceTypesFilter
        {
            get { return excludedDeviceTypesFilter; }
        }
        public List<bool> ExcludedInputBaseSlotRangesFilter
        {
            get { return excludedInputBaseSlotRangesFilter; }
        }
        public List<bool> ExcludedOutputBaseSlotRangesFilter
        {
            get { return excludedOutputBaseSlotRangesFilter; }
        }
        /// <summary>
        /// Unlike the Use...Filter setters, this setter and the next only store the flag; the list
        /// changes at the next filter pass.
        /// </summary>
        public bool ExcludeNonFunctionalDevicesFilter
        {
            get { return excludeNonFunctionalDevicesFilter; }
            set { excludeNonFunctionalDevicesFilter = value; }
        }
        public bool ExcludeUninitializedDevicesFilter
        {
            get { return excludeUnintializedDevicesFilter; }
            set { excludeUnintializedDevicesFilter = value; }
        }

        /// <summary>
        /// Override for supporting devices that are sortable depending on filtering conditions.
        /// </summary>
        protected override bool SupportsSortingCore
        {
            get { return supportsSorting; }
        }

        /// <summary>
        /// Set or clear the flag that indicates that devices are filterable based
        /// on device type.  Setting the flag updates the list of filtered devices.
        /// </summary>
        public bool UseDeviceTypeFilter
        {
            get { return useDeviceTypeFilter; }
            set
            {
                useDeviceTypeFilter = value;
                filterList();
            }
        }
        /// <summary>
        /// Set or clear the flag that indicates that devices are filterable based
        /// on downstream audio base slot.  Setting the flag updates the
        /// list of filtered devices.
        /// </summary>
        public bool UseInputBaseSlotFilter
        {
            get { return useInputBaseSlotFilter; }
            set
            {
                useInputBaseSlotFilter = value;
                filterList();
            }
        }
        /// <summary>
        /// Set or clear the flag that indicates that devices are filterable based
        /// on upstream audio base slot.  Setting the flag updates the
        /// list of filtered devices.
        /// </summary>
        public bool UseOutputBaseSlotFilter
        {
            get { return useOutputBaseSlotFilter; }
            set
            {
                useOutputBaseSlotFilter = value;
                filterList();
            }
        }

        /// <summary>
        /// Constructor for the filtered device list object.
        /// </summary>
        /// <param name="apiObj">The reference to the NIM API object.</param>
        /// <param name="top">The reference to the UI wrapper for which the list is assigned.</param>
        public NMIFilteredDeviceList(Pro64AnetNimApi apiObj, NetworkManagerInterface top, bool sortable)
            : base(apiObj, top, apiObj.DS.DeviceList, false, false)
        {
            supportsSorting = sortable;

            // Each list's capacity came from its enum, so adding false until Count reaches
            // Capacity makes every id index valid and initially not excluded.
            while (this.excludedDeviceTypesFilter.Capacity != this.excludedDeviceTypesFilter.Count)
            {
                this.excludedDeviceTypesFilter.Add(false);
            }
            while (this.excludedInputBaseSlotRangesFilter.Capacity != this.excludedInputBaseSlotRangesFilter.Count)
            {
                this.excludedInputBaseSlotRangesFilter.Add(false);
            }
            while (this.excludedOutputBaseSlotRangesFilter.Capacity != this.excludedOutputBaseSlotRangesFilter.Count)
            {
                this.excludedOutputBaseSlotRangesFilter.Add(false);
            }

            this.excludeNonFunctionalDevicesFilter = false;
            this.excludeUnintializedDevicesFilter = false;

            ((DataStore)_api.DS).DataItemChangedEvent.AddEventHandler((ICustomEventHandler)this);
        }
        public void ClearAllFilters()
        {
            // Fields are written directly rather than through the properties, so only the single
            // filterList call at the end rebuilds the list.
            this.useDeviceTypeFilter = false;
            for (int i = 0; i < this.excludedDeviceTypesFilter.Count; i++)
            {
                this.excludedDeviceTypesFilter[i] = false;
            }

            this.useInputBaseSlotFilter = false;
            for (int i = 0; i < this.excludedInputBaseSlotRangesFilter.Count; i++)
            {
                this.excludedInputBaseSlotRangesFilter[i] = false;
            }

            this.useOutputBaseSlotFilter = false;
            for (int i = 0; i < this.excludedOutputBaseSlotRangesFilter.Count; i++)
            {
                this.excludedOutputBaseSlotRangesFilter[i] = false;
            }

            this.excludeNonFunctionalDevicesFilter = false;
            this.excludeUnintializedDevicesFilter = false;

            filterList();
        }
        public void ExcludeNonVdcCapableDevices()
        {
            // Starts from a cleared state so earlier exclusions do not carry over; ClearAllFilters
            // runs one pass, and the filterList call below runs a second pass with the new
            // settings.
            this.ClearAllFilters();

            this.useDeviceTypeFilter = true;
            this.excludedDeviceTypesFilter[(int)DeviceTypeId.DEVICE_TYPE_MERGER_0] = true;
            this.excludedDeviceTypesFilter[(int)DeviceTypeId.DEVICE_TYPE_ANALOG_IN_OUT_0] = true;
            this.excludedDeviceTypesFilter[(int)DeviceTypeId.DEVICE_TYPE_MERGER_1] = true;
            this.excludedDeviceTypesFilter[(int)DeviceTypeId.DEVICE_TYPE_REMOTE_CONTROL_INTERFACE_0] = true;
            this.excludedDeviceTypesFilter[(int)DeviceTypeId.DEVICE_TYPE_ASI_0] = true;
            // Also hides devices that are not functional or not yet set up.
            this.excludeNonFunctionalDevicesFilter = true;
            this.excludeUnintializedDevicesFilter = true;

            filterList();
        }
        protected override void AddEntry(DeviceData dev)
        {
            // preFiltered skips a second evaluation for devices ProcessDevFilter has already
            // checked, and with AutoFilterList off every device is accepted unfiltered.
            if (this.preFiltered || !this.autoFilterList || EvalDevFilter(dev))
            {
                 base.AddEntry(dev);

                 // Re-sorts after each insertion so the list order includes the new entry.
                 this.DoSort();
            }
        }
        /// <summary>
        /// Returns true when the device passes every enabled filter; tests run in order and each is
        /// skipped once an earlier one has failed, and with every filter off every device passes.
        /// </summary>
        private bool EvalDevFilter(DeviceData dev)
        {
            Boolean isValid = true;
            if (isValid && this.excludeUnintializedDevicesFilter)
            {
                // When _top reports NetworkManagementCapableFlag and the device is functional, the
                // device counts as set up once it has a non-empty UniqueId or has a communication
                // error flagged. Otherwise it needs a current firmware revision above zero, or
                // firmware text equal to the unknown-version string.
                if ((_top.NetworkManagementCapableFlag) && (dev.Standard.DeviceFunctionalFlag.Value))
                {
                    isValid = (!dev.Standard.UniqueId.Value.Equals(Guid.Empty) || dev.Standard.CommunicationErrFlag.Value);
                }
                else
                {
                    isValid = dev.Standard.GetFirmwareRev(FirmwareRevId.APP_FIRMWARE_REV) > 0.0f ||
                              dev.Standard.FirmwareRevList[(int)FirmwareRevId.APP_FIRMWARE_REV] == StringTable.GetString(StringId.STRING_FIRMWARE_REV_INVALID);
                }
            }
            if (isValid && this.excludeNonFunctionalDevicesFilter)
            {
                isValid = dev.Standard.DeviceFunctionalFlag.Value;
            }
            if (isValid && this.useDeviceTypeFilter)
            {
                DeviceTypeId devType = dev.Standard.TypeId.Value;
                // Type ids at or past MAX_DEVICE_TYPE have no entry in the exclusion list, so
                // they always pass this test.
                if (devType < DeviceTypeId.MAX_DEVICE_TYPE)
                {
                    isValid = !this.excludedDeviceTypesFilter[(int)devType];
                }
            }
            if (isValid)
            {
                // Devices with no input and no output channels skip both slot filters and pass.
                if ((dev.AudioInput.ChannelCt.Value > 0) || (dev.AudioOutput.ChannelCt.Value > 0))
                {
                    bool inIsvalid = true;
                    bool outIsValid = true;
                    if (this.useInputBaseSlotFilter)
                    {
                        // The range comes from the base slot together with the channel count, and
                        // a range at or past MAX_BASE_SLOT_RANGE has no exclusion entry and passes; the
                        // device is kept only if neither its input range nor its output range is
                        // excluded.
                        BaseSlotRangeId baseSlotRange = SlotUtil.GetBaseSlotRangeId(
                            ((ReadOnlyDataItem<byte>)dev.AudioInput.BaseSlot).Value, dev.AudioInput.ChannelCt.Value);
                        if (baseSlotRange < BaseSlotRangeId.MAX_BASE_SLOT_RANGE)
                        {
                            inIsvalid = !this.excludedInputBaseSlotRangesFilter[(int)baseSlotRange];
                        }
                    }
                    if (this.useOutputBaseSlotFilter)
                    {
                        BaseSlotRangeId baseSlotRange = SlotUtil.GetBaseSlotRangeId(
                            ((ReadOnlyDataItem<byte>)dev.AudioOutput.BaseSlot).Value, dev.AudioOutput.ChannelCt.Value);
                        if (baseSlotRange < BaseSlotRangeId.MAX_BASE_SLOT_RANGE)
                        {
                            outIsValid = !this.excludedOutputBaseSlotRangesFilter[(int)baseSlotRange];
                        }
                    }
                    isValid = inIsvalid && outIsValid;
                }
            }
            return isValid;
        }
        /// <summary>
        /// Brings one device's membership in line with EvalDevFilter and returns the verdict: a
        /// passing device that is absent is added, a passing device already present is re-sorted,
        /// and a failing device is removed.
        /// </summary>
        private bool ProcessDevFilter(DeviceData dev)
        {
            bool isValid = EvalDevFilter(dev);
            if (isValid)
            {
                if (findThisListDev(dev) == -1)
                {
                    // preFiltered makes AddEntry skip a second evaluation and add the device even
                    // when AutoFilterList is off; it is reset right after.
                    this.preFiltered = true;
                    this.AddEntry(dev);
                    this.preFiltered = false;
                }
                else
                {
                    // Update the sort order in case any DeviceLabel or TimeStamp has changed
                    this.DoSort();
                }
            }
            else if (!isValid)
            {
                RemoveEntry(dev);
            }
            return isValid;
        }

        /// <summary>
        /// The applyFilter method should be called when object properties change which
        /// affect the device list filter.  For example, if the filter settings are
        /// changed, or if a device is altered such that it now matches (or no longer
        /// matches) the filter criteria, then the applyFilter method should be called
        /// manually to update the devices in the filtered device list.
        /// </summary>
        public void ApplyFilter()
        {
            filterList();
        }

        /// <summary>
        /// Only current-value changes matter here. Label and timestamp changes re-sort because both feed
        /// the sort key, and other names re-filter only when a filter that reads them is on.
        /// </summary>
        public override void OnDataItemChanged(IDataItem sender, IDataItemChangeEventArgs e)
        {
            if (e.ChangeType == DataItemChangeTypeId.CURRENT_CHANGED)
            {
                if ((e.Name == "DeviceLabel") ||
                    (e.Name == "TimeStamp"))
                {
                    this.ApplySort();
                    this.DoSort();
                }
                if (e.Name == "NetworkManagerCompatible")
                {
                    // A NetworkManagerCompatible change re-runs the filter over every device
                    // rather than just one.
                    filterList();
                }
                else
                    if ((useInputBaseSlotFilter && (e.Name == "BaseSlot")) ||
                        (useOutputBaseSlotFilter && (e.Name == "BaseSlot")) ||
                        (excludeNonFunctionalDevicesFilter && (e.Name == "DeviceFunctionalFlag")) ||
                        (excludeUnintializedDevicesFilter &&
                        ((e.Name == "UniqueId") || (e.Name == "FirmwareRevList") ||
                         (e.Name == "CommunicationErrFlag") || (e.Name == "DeviceFunctionalFlag"))))
                    {
                        // The changed item's parent node leads to the owning DeviceData, and only
                        // that device is re-filtered. DeviceFunctionalFlag appears under both the
                        // functional and the set-up filter, so either one being on reacts to it.
                        ProcessDevFilter((DeviceData)((IDataNode)sender).Parent.Device);
                    }
            }
        }
        /// <summary>
        /// Builds a 128-character key for each device and sorts on CustomSortKey instead of the
        /// requested property. The sort text starts at column 0, TypeDescription at 32, AppId as
        /// six digits plus a space at 64, and timestamp ticks as 24 digits at 71, with spaces
        /// elsewhere. Each field is copied over the previous one from its start column, so a field
        /// longer than its slot is cut off.
        /// </summary>
        protected override void OnSort(List<NMIDevice> list, string propertyName, ListSortDirection direction)
        {
            foreach (NMIDevice dev in this.Items)
            {
                Char[] sortCharsArray = new Char[128];

                for (int i = 0; i < sortCharsArray.Length; i++)
                {
                    sortCharsArray[i] = ' ';
                }

                String sortChars;

                if (propertyName == "AudioInBaseSlot")
                {
                    // Ascending, slot values 255 and 254 become six-digit numbers, so they follow
                    // every real slot. Descending, they become ' ' and '!', whose character codes
                    // are below any digit, so they again fall after the numbered slots.
                    if (dev.AudioInBaseSlot == 255)
                    {
                        sortChars = (direction == ListSortDirection.Ascending)
                                  ? dev.AudioInBaseSlot.ToString("D6") : " ";
                    }
                    else if (dev.AudioInBaseSlot == 254)
                    {
                        sortChars = (direction == ListSortDirection.Ascending)
                                  ? dev.AudioInBaseSlot.ToString("D6") : "!";
                    }
                    else
                    {
                        // For example, slot 12 with 8 channels gives "000012,000008", so devices
                        // with equal base slots then order by channel count.
                        sortChars = dev.AudioInBaseSlot.ToString("D6") + "," + dev.AudioInChannelCt.ToString("D6");
                    }
                }
                else if (propertyName == "AudioOutBaseSlot")
                {
                    if (dev.AudioOutBaseSlot == 255)
                    {
                        sortChars = (direction == ListSortDirection.Ascending)
                                  ? dev.AudioOutBaseSlot.ToString("D6") : " ";
                    }
                    else if (dev.AudioOutBaseSlot == 254)
                    {
                        sortChars = (direction == ListSortDirection.Ascending)
                                  ? dev.AudioOutBaseSlot.ToString("D6") : "!";
                    }
                    else
                    {
                        sortChars = dev.AudioOutBaseSlot.ToString("D6") + dev.AudioOutChannelCt.ToString("D6");
                    }
                }
                else if (propertyName == "UpdateFirmwareFile")
                {
                    sortChars = dev.UpdateFirmwareFile.SwVersion;
                }
                else if (propertyName == "DeviceLabel")
                {
                    // Ignore device label; it is sorted by the timestamp below.
                    sortChars = "";
                }
                else
                {
                    // Any other column reads the named property by reflection; the name must match
                    // a public property whose value is not null.
                    sortChars = dev.GetType().GetProperty(propertyName).GetValue(dev, null).ToString();
                }

                // CopyTo throws if the sort text is longer than the 128-character buffer.
                sortChars.CopyTo(0, sortCharsArray, 0, sortChars.Length);

                // Append the device type description, app ID and timestamp in sequence
                sortChars = dev.TypeDescription;
                sortChars.CopyTo(0, sortCharsArray, 32, sortChars.Length);
                sortChars = dev.AppId.ToString("D6") + " ";
                sortChars.CopyTo(0, sortCharsArray, 32 + 32, sortChars.Length);
                // The ticks fill columns 71 to 94, so devices whose leading fields are equal fall
                // back to chronological order.
                sortChars = dev.TimeStamp.Ticks.ToString("D24");
                sortChars.CopyTo(0, sortCharsArray, 71, sortChars.Length);

                dev.CustomSortKey = new string(sortCharsArray);
            }

            base.OnSort(list, "CustomSortKey", direction);
        }
        /// <summary>
        /// Walks the entire master list and adds or removes each device through ProcessDevFilter.
        /// </summary>
        private void filterList()
        {
            if (!this.filterInProgress)
            {
                this.filterInProgress = true;

                foreach (DeviceData dev in this._api.DS.DeviceList)
                {
                    ProcessDevFilter(dev);
                }

                this.filterInProgress = false;
            }
        }
        internal override void Unlink()
        {
            // Removes the change handler registered in the constructor only while not yet
            // unlinked, then defers to the base unlink.
            if (!_unlinked)
            {
                ((DataStore)_api.DS).DataItemChangedEvent.RemoveEventHandler((ICustomEventHandler)this);
            }
            base.Unlink();
        }
    }
}
