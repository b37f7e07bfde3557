/*
 * Bindable view of one network audio slot. Unlike the channel wrappers, it caches the source
 * device, source channel, signal level and allocation status in fields. Each is updated only when
 * the data store reports a change to the matching AutoMode item, then raised under the property
 * names the UI binds to, derived labels included. Two non-sortable lists wrap the slot's potential
 * input and output channels. A Label change on any input in that list raises SourceChannelLabel
 * again. Unlink detaches both the list handler and the data-store handler.
 */
using System.ComponentModel;
using Pro64ANetUtil;

namespace Pro64AnetNim.DataInterface.NetworkManager
{
    public class NMIAudioSlotInfo : NMIBase
    {
        private AudioSlotInfo slotInfo;
        private NMIAudioSlotInfoList _container;

        /// <summary>
        /// Both start as the interface's placeholder objects rather than null, and keep them until
        /// the first AutoModeSourceDevice or AutoModeSourceChannel change arrives.
        /// </summary>
        private NMIDevice sourceDevice = NetworkManagerInterface.nullDevice;
        private NMIAudioInputChan sourceChannel = NetworkManagerInterface.nullAudioInChan;
        private NMIAudioInputChanList inputChannelList;
        private NMIAudioOutputChanList outputChannelList;
        /// <summary>
        /// allocationStatus and signalLevel keep their default values until the matching AutoMode
        /// change is seen.
        /// </summary>
        private AudioSlotAllocationStatus allocationStatus;
        private byte signalLevel;

        #region NMI Interface
        public int Id
        {
            get { return slotInfo.Id; }
        }

        public NMIDevice SourceDevice
        {
            get { return sourceDevice; }
        }

        public NMIAudioInputChan SourceChannel
        {
            get { return sourceChannel; }
        }

        public byte SignalLevel
        {
            get { return signalLevel; }
        }

        /// <summary>
        /// Derived from sourceDevice and raised together with SourceDevice. An empty string is
        /// returned when the field is null.
        /// </summary>
        public string SourceDeviceLabel
        {
            get
            {
                if (sourceDevice == null)
                {
                    return "";
                }
                else
                {
                    return sourceDevice.DeviceLabel;
                }
            }
        }

        /// <summary>
        /// Returns 255 when there is no source channel object, and otherwise that channel's own Id.
        /// </summary>
        public int SourceChannelId
        {
            get
            {
                if (sourceChannel == null)
                {
                    return 255;
                }
                else
                {
                    return sourceChannel.Id;
                }
            }
        }

        /// <summary>
        /// Raised when the source channel changes, and also whenever any input in InputChannelList
        /// changes its label.
        /// </summary>
        public string SourceChannelLabel
        {
            get
            {
                if (sourceChannel == null)
                {
                    return "";
                }
                else
                {
                    return sourceChannel.Label;
                }
            }
        }

        public NMIAudioInputChanList InputChannelList
        {
            get { return inputChannelList; }
        }

        public NMIAudioOutputChanList OutputChannelList
        {
            get { return outputChannelList; }
        }

        public AudioSlotAllocationStatus AllocationStatus
        {
            get { return allocationStatus; }
        }
        #endregion




        public NMIAudioSlotInfo(Pro64AnetNimApi apiObj, NetworkManagerInterface top, AudioSlotInfo item, NMIAudioSlotInfoList container)
            : base(apiObj, top)
        {
            slotInfo = item;
            _container = container;

            // Both lists are built with sorting turned off. The input list follows changes to
            // PotentialInChans through its own CollectionChanged handler.
            this.inputChannelList = new NMIAudioInputChanList(apiObj, top, item.PotentialInChans, false);
            this.outputChannelList = new NMIAudioOutputChanList(apiObj, top, item.PotentialOutChans, false);

            // Lets a relabelled input refresh SourceChannelLabel. Unlink removes this handler
            // again.
            this.inputChannelList.ListChanged += inputChannelList_ListChanged;

            slotInfo.DataItemChangedEvent.AddEventHandler(this);
        }

        /// <summary>
        /// Four AutoMode items are cached and raised under UI property names, and any other item is
        /// raised under its own name. Errors are raised on this object only; the container list is
        /// not told.
        /// </summary>
        public override void OnDataItemChanged(IDataItem di, IDataItemChangeEventArgs e)
        {
            if (e.ChangeType == DataItemChangeTypeId.CURRENT_CHANGED)
            {
                if (di.Name == "AutoModeSourceDevice")
                {
                    this.SourceDev_CurrentChanged(di, e);
                }
                else if (di.Name == "AutoModeAllocationStatus")
                {
                    this.AutoModeAllocationStatus_CurrentChanged(di, e);
                }
                else if (di.Name == "AutoModeSignalLevel")
                {
                    this.AutoModeSignalLevel_CurrentChanged(di, e);
                }
                else if (di.Name == "AutoModeSourceChannel")
                {
                    this.AutoModeSourceChannel_CurrentChanged(di, e);
                }
                else
                {
                    OnPropertyValueChanged(di.Name);
                }
            }
            else if (e.ChangeType == DataItemChangeTypeId.PENDING_CHANGE_ERROR)
            {
                OnPropertyErrored(di.Name, e);
            }
        }

        private void SourceDev_CurrentChanged(IDataItem di, IDataItemChangeEventArgs e)
        {
            // Maps the data-store device to its wrapper in the interface's device list, then
            // raises both properties that depend on it.
            this.sourceDevice = NetworkManagerInterface.FindDeviceListDev(this._api, this._top, (DeviceData)e.CurrentValue);
            OnPropertyValueChanged("SourceDevice");
            OnPropertyValueChanged("SourceDeviceLabel");
        }

        private void AutoModeSourceChannel_CurrentChanged(IDataItem di, IDataItemChangeEventArgs e)
        {
            // FindListItem returns NetworkManagerInterface.nullAudioInChan when the channel is
            // null or not in the interface-wide input list.
            this.sourceChannel = this._top.AudioInputChannelList.FindListItem((AudioInputChanData)e.CurrentValue);
            OnPropertyValueChanged("SourceChannel");
            OnPropertyValueChanged("SourceChannelId");
            OnPropertyValueChanged("SourceChannelLabel");
        }

        private void AutoModeAllocationStatus_CurrentChanged(IDataItem di, IDataItemChangeEventArgs e)
        {
            this.allocationStatus = (AudioSlotAllocationStatus)e.CurrentValue;
            OnPropertyValueChanged("AllocationStatus");
        }

        private void AutoModeSignalLevel_CurrentChanged(IDataItem di, IDataItemChangeEventArgs e)
        {
            // CurrentValue must hold a boxed byte; a boxed int would make this unboxing cast
            // throw.
            this.signalLevel = (byte)e.CurrentValue;
            OnPropertyValueChanged("SignalLevel");
        }

        /// <summary>
        /// Reacts only to ItemChanged events that name a property and point at an index inside the
        /// list; adds, removals and resets are ignored. A label change on any input raises
        /// SourceChannelLabel, whether or not that input is the current source.
        /// </summary>
        private void inputChannelList_ListChanged(object sender, ListChangedEventArgs e)
        {
            if (e.ListChangedType == ListChangedType.ItemChanged && e.PropertyDescriptor != null
                && e.NewIndex >= 0 && e.NewIndex < inputChannelList.Count)
            {
                if (e.PropertyDescriptor.Name == "Label")
                {
                    this.OnPropertyValueChanged("SourceChannelLabel");
                }
            }
        }

        /// <summary>
        /// The list handler is removed only on the first call. The data-store handler removal and
        /// base.Unlink run on every call.
        /// </summary>
        internal override void Unlink()
        {
            if (!_unlinked)
            {
                inputChannelList.ListChanged -= inputChannelList_ListChanged;
            }
            slotInfo.DataItemChangedEvent.RemoveEventHandler(this);
            base.Unlink();
        }

    }
}
