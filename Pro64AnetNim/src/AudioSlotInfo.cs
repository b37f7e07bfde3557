/*
 * Tracks, for one audio slot number, which input channels could feed the slot, which of them are
 * active, which output channels listen to it, and which source is chosen for it. PopulateData
 * rebuilds the lists by scanning every device under the root, while the Insert, Update and Remove
 * methods keep them current as channels and devices change. Nearly every change ends in
 * refreshAutoModeProperties, which picks the first active input as the source, sets the allocation
 * status by comparing that source with the reported owner, and copies the source channel into each
 * output's SourceChan. Init must run before any other method, because it creates the data items
 * and lists the others use.
 */
using System;
using System.Xml.Serialization;
using Pro64ANetUtil;

namespace Pro64AnetNim
{
    /// <summary>
    /// Container to manage related data related to a specific Audio Slot ID.
    /// </summary>
    public class AudioSlotInfo : DataStore
    {
        /// <summary>
        /// The slot number, fixed at construction; PopulateData compares each channel's AnetSlot
        /// against it.
        /// </summary>
        private readonly int id;
        /// <summary>
        /// Owner device as reported; refreshAutoModeProperties compares it with the chosen source
        /// device to decide between UNUSED or PENDING on one side and VALIDATE on the other.
        /// </summary>
        private ReadOnlyDataItem<DeviceData> _ctrlMasterReportedAudioSlotOwnerDevice;
        /// <summary>
        /// Subset of the potential inputs whose ActiveFlag is set; entry 0 becomes the chosen
        /// source, so the order of this list decides which device wins.
        /// </summary>
        private ObservableDataStoreLinkCollection _deviceReportedActiveInChans;
        private ObservableDataStoreLinkCollection _deviceReportedPotentialInChans;
        private ObservableDataStoreLinkCollection _deviceReportedPotentialOutChans;
        /// <summary>
        /// The four AutoMode items are derived state that refreshAutoModeProperties rewrites
        /// whenever the lists or the owner change, so a value written to them directly lasts only
        /// until the next refresh.
        /// </summary>
        private ReadOnlyDataItem<DeviceData> _autoModeSourceDevice;
        private ReadOnlyDataItem<AudioInputChanData> _autoModeSourceChannel;
        private ReadOnlyDataItem<AudioSlotAllocationStatus> _autoModeAllocationStatus;
        /// <summary>
        /// Set to 0 on every refresh and never raised anywhere in this class; 0 stands for
        /// non-audio.
        /// </summary>
        private ReadOnlyDataItem<byte> _autoModeSignalLevel;

        /// <summary>
        /// Property for tracking a specific Audio Slot ID.
        /// </summary>
        public int Id
        {
            get { return id; }
        }

        /// <summary>
        /// Property reported from any device (with control master device priority) of
        /// the current owning device for this Audio Slot.  If null then the slot is
        /// unused by anything.  This property includes input and output channels and
        /// virtual devices using this Audio Slot.  It does not include RAW data devices
        /// since they do not support being associated with an Audio Slot.
        /// </summary>
        public ReadOnlyDataItem<DeviceData> AudioSlotOwnerDevice
        {
            get { return _ctrlMasterReportedAudioSlotOwnerDevice; }
        }

        /// <summary>
        /// Property containing a list of input channel references from any device that have reported an Audio Slot
        /// match and have the Channel's Active flag set to true.
        /// </summary>
        public ObservableDataStoreLinkCollection ActiveInChans
        {
            get { return _deviceReportedActiveInChans; }
        }

        /// <summary>
        /// Property containing a list of input channel references from any device that have reported an Audio Slot match
        /// regardless of current state of the devices' Channel Active flag.
        /// </summary>
        public ObservableDataStoreLinkCollection PotentialInChans
        {
            get { return _deviceReportedPotentialInChans; }
        }

        /// <summary>
        /// Property containing a list of output channel references from any device that have reported an Audio Slot
        /// match regardless of current state of the channel Active flags.
        /// </summary>
        public ObservableDataStoreLinkCollection PotentialOutChans
        {
            get { return _deviceReportedPotentialOutChans; }
        }

        /// <summary>
        /// Automode Source Device property indicating the currently selected audio
        /// source device.  Selection priority is given to the first device in the list of
        /// "ActiveInChans".
        /// </summary>
        public ReadOnlyDataItem<DeviceData> AutoModeSourceDevice
        {
            get { return _autoModeSourceDevice; }
        }

        /// <summary>
        /// Automode Source Input Channel Property indicating the input channel reference
        /// from the Source Device indicated by AudioSlotSourceDevice.
        /// </summary>
        public ReadOnlyDataItem<AudioInputChanData> AutoModeSourceChannel
        {
            get { return _autoModeSourceChannel; }
        }

        /// <summary>
        /// Automode Allocation Status property indicating the current automatic setup mode
        /// status of the current audio slot.
        /// </summary>
        public ReadOnlyDataItem<AudioSlotAllocationStatus> AutoModeAllocationStatus
        {
            get { return _autoModeAllocationStatus; }
        }

        /// <summary>
        /// Automode Signal Level property indicating the "smoothed" audio signal level of
        /// the audio source.  Reported in the range of 0-100.
        /// </summary>
        public ReadOnlyDataItem<byte> AutoModeSignalLevel
        {
            get { return _autoModeSignalLevel; }
        }

        /// <summary>
        /// Class constructor.
        /// </summary>
        /// <param name="slotId">The Audio Slot ID managed by this object.</param>
        public AudioSlotInfo(int slotId) : base("AudioSlot", slotId) {
            // The data items are not created until Init, so every property except Id returns null
            // before then.
            id = slotId;
        }

        /// <summary>
        /// Method to construct dependency properties.
        /// </summary>
        /// <param name="parent">The parent object owning this object.</param>
        public override void Init(IDataStore parent)
        {
            // The items and lists must exist before ResetData, which writes to every one of them.
            // The data items are given this store in their constructors, whereas the three
            // collections are linked to it only after base.Init.
            _deviceReportedActiveInChans = new ObservableDataStoreLinkCollection("ActiveInChans");
            _deviceReportedPotentialInChans = new ObservableDataStoreLinkCollection("PotentialInChans");
            _deviceReportedPotentialOutChans = new ObservableDataStoreLinkCollection("PotentialOutChans");
            _ctrlMasterReportedAudioSlotOwnerDevice = new ReadOnlyDataItem<DeviceData>("AudioSlotOwnerDevice", this, null);
            _autoModeSourceDevice = new ReadOnlyDataItem<DeviceData>("AutoModeSourceDevice", this, null);
            _autoModeSourceChannel = new ReadOnlyDataItem<AudioInputChanData>("AutoModeSourceChannel", this, null);
            _autoModeAllocationStatus = new ReadOnlyDataItem<AudioSlotAllocationStatus>("AutoModeAllocationStatus", this, AudioSlotAllocationStatus.AUDIO_SLOT_DEALLOCATED);
            _autoModeSignalLevel = new ReadOnlyDataItem<byte>("AutoModeSignalLevel", this, 0x00);
            ResetData();
            base.Init(parent);
            _deviceReportedActiveInChans.Init(this);
            _deviceReportedPotentialInChans.Init(this);
            _deviceReportedPotentialOutChans.Init(this);
        }

        /// <summary>
        /// Method called at the end of the initialization sequence after all
        /// object and object properties have been constructed.
        /// </summary>
        public override void InitComplete()
        {
            // Base completion runs first, then each collection completes in the same order in
            // which it was initialised.
            base.InitComplete();
            _deviceReportedActiveInChans.InitComplete();
            _deviceReportedPotentialInChans.InitComplete();
            _deviceReportedPotentialOutChans.InitComplete();
        }

        /// <summary>
        /// Method triggered when data items in the Audio Slot tree hive change values.
        /// </summary>
        /// <param name="di">The object containing the event.</param>
        /// <param name="e">The event object.</param>
        public override void OnDataItemChanged(IDataItem di, IDataItemChangeEventArgs e)
        {
            // refresh the automode data when the reported owner device changes
            if (e.ChangeType == DataItemChangeTypeId.CURRENT_CHANGED)
            {
                // Only a value change of the owner item triggers a refresh. Changes to the source,
                // channel, status and level items go straight to the base handler, so the
                // refresh's own writes to those items do not start another refresh here.
                if (di.Name == "AudioSlotOwnerDevice")
                {
                    refreshAutoModeProperties();
                }
            }

            base.OnDataItemChanged(di, e);
        }

        /// <summary>
        /// Method to reset all the data properties and lists to their initial power on state.
        /// </summary>
        public void ResetData()
        {
            // Returns to the initial state: no owner, empty lists, no source, UNUSED and level 0.
            // Output channels that were listed keep the SourceChan they were last given; only
            // outputs re-added by PopulateData are rewritten by its final refresh.
            _ctrlMasterReportedAudioSlotOwnerDevice.CurrentValue = null;
            _deviceReportedActiveInChans.Clear();
            _deviceReportedPotentialInChans.Clear();
            _deviceReportedPotentialOutChans.Clear();
            _autoModeSourceDevice.CurrentValue = null;
            _autoModeSourceChannel.CurrentValue = null;
            _autoModeAllocationStatus.CurrentValue = AudioSlotAllocationStatus.AUDIO_SLOT_DEALLOCATED;
            _autoModeSignalLevel.CurrentValue = 0;
        }

        /// <summary>
        /// Method used to refresh the data properties and lists by examining the
        /// current network devices for owners of the object's Audio Slot ID.
        /// </summary>
        public void PopulateData()
        {
            // Starting from an empty state keeps a rebuild from duplicating entries; Init must
            // already have run so that Root resolves to the RootDataStore holding DeviceList.
            ResetData();

            // search Input and Output Channel lists for devices using this slot id
            var dl = ((RootDataStore) Root).DeviceList;
            foreach (DeviceData dev in dl)
            {
                // find input channels associated with this audio slot id
                foreach (AudioInputChanData chan in dev.AudioInput.Channels)
                {
                    // A channel goes into PotentialInChans whenever its slot matches, and also
                    // into ActiveInChans only if its ActiveFlag is set, so a matching inactive
                    // channel is potential but not active.
                    if (chan.AnetSlot.CurrentValue == id)
                    {
                        _deviceReportedPotentialInChans.Add(chan);
                        if (chan.ActiveFlag.CurrentValue)
                        {
                            _deviceReportedActiveInChans.Add(chan);
                        }
                    }
                }

                // find output channels associated with this audio slot id
                foreach (AudioOutputChanData chan in dev.AudioOutput.Channels)
                {
                    if (chan.AnetSlot.CurrentValue == id)
                    {
                        _deviceReportedPotentialOutChans.Add(chan);
                    }
                }
            }

            // if there are any Active audio source input channels then set the NIM selected
            // options on the Audio Slot to those devices
            if (_deviceReportedActiveInChans.Count > 0)
            {
                // Setting the owner equal to the chosen source lets the refresh below find them
                // equal and report PENDING instead of VALIDATE, even in API_EXEC_LIVE_MODE mode.
                // Example: active inputs from devices A and then B give source A, owner A and
                // status PENDING.
                _autoModeSourceChannel.CurrentValue = (AudioInputChanData) _deviceReportedActiveInChans[0];
                _autoModeSourceDevice.CurrentValue = (DeviceData) _deviceReportedActiveInChans[0].Device;
                _ctrlMasterReportedAudioSlotOwnerDevice.CurrentValue = _autoModeSourceDevice.CurrentValue;       // auto select normal mode by making Control Master owner == Audio Slot Source
                _autoModeAllocationStatus.CurrentValue = AudioSlotAllocationStatus.AUDIO_SLOT_ALLOCATED;
            }

            // otherwise leave the system to allow auto mode to pick the next audio source
            // that is valid.
            else
            {
                // With no active input, the slot is emptied, and the refresh below finds a null
                // source equal to a null owner, which gives UNUSED.
                _autoModeSourceChannel.CurrentValue = null;
                _autoModeSourceDevice.CurrentValue = null;
                _ctrlMasterReportedAudioSlotOwnerDevice.CurrentValue = null;
                _autoModeAllocationStatus.CurrentValue = AudioSlotAllocationStatus.AUDIO_SLOT_DEALLOCATED;
            }

            // The refresh selects the same source again, resets the signal level and pushes the
            // source channel to every output found above.
            refreshAutoModeProperties();
        }

        /// <summary>
        /// Method to remove any device data that is no longer available.  Typical
        /// calling context is an endpoint disappearing from a network's device list.
        /// </summary>
        /// <param name="dev">The ANet device object being removed/destroyed.  The root is examined
        /// for any references to that device object.</param>
        public void RemoveDeviceReferences(DeviceData dev)
        {
            // The owner is cleared along with the source, so after the refresh a remaining active
            // input from another device no longer matches the owner. Example: owner A is removed
            // while B stays active, which gives source B, owner null and VALIDATE in
            // API_EXEC_LIVE_MODE mode, or PENDING in any other mode.
            if (dev == _ctrlMasterReportedAudioSlotOwnerDevice.CurrentValue ||
                dev == _autoModeSourceDevice.CurrentValue)
            {
                _ctrlMasterReportedAudioSlotOwnerDevice.CurrentValue = null;
                _autoModeSourceDevice.CurrentValue = null;
                _autoModeSourceChannel.CurrentValue = null;
                refreshAutoModeProperties();
            }

            // Each of the device's channels is then dropped from the lists. Every input removal
            // runs another refresh, so the source moves past the removed device's channels even
            // when that device was not the owner.
            foreach (AudioInputChanData chan in dev.AudioInput.Channels)
            {
                RemoveInputChannelReferences(chan);
            }

            foreach (AudioOutputChanData outs in dev.AudioOutput.Channels)
            {
                RemoveOutputChannelReferences(outs);
            }
        }

        /// <summary>
        /// Method triggered when input channel change certain properties to update
        /// items dependent on that data.
        /// </summary>
        private void refreshAudioOutputDependencies()
        {
            // poke changes to all potential out chans
            for (int i = 0; i < PotentialOutChans.Count; i++)
            {
                ((AudioOutputChanData)PotentialOutChans[i]).SourceChan.CurrentValue = _autoModeSourceChannel.CurrentValue;
            }
        }

        /// <summary>
        /// Method triggered when input channel change certain properties to update
        /// items dependent on that data.
        /// </summary>
        private void refreshAutoModeProperties()
        {
            // default to a signal level that is a good representation
            // of a non-audio status ( signal level of 0 == non-audio )
            _autoModeSignalLevel.CurrentValue = 0;

            // update the source data for this audio slot.  The selection
            // algorithm used to pick the first active input entry in the
            // collection list.
            if (_deviceReportedActiveInChans.Count > 0)
            {
                // Index 0 is taken, so the list order alone decides the source when several inputs
                // are active.
                _autoModeSourceChannel.CurrentValue = (AudioInputChanData) _deviceReportedActiveInChans[0];
                _autoModeSourceDevice.CurrentValue = (DeviceData) _deviceReportedActiveInChans[0].Device;
            }
            else
            {
                _autoModeSourceChannel.CurrentValue = null;
                _autoModeSourceDevice.CurrentValue = null;
            }

            // check whether or not the Auto Slot is still providing
            // a valid Audio Slot to its owner.  This property is driven
            // when the data arrives from the master device and is panic
            // reset every time the network topology changes.  If the
            // property is invalid after processing the topology update
            // then force the status to be validated.

            // first, network devices might have been removed
            // and therefor the control master could have changed or
            // been removed from the network.

            // second, the control master does not immediately update
            // this property whenever a new source device joins the network
            // because the slot could already be in use or the NIM Merger
            // Priority algorithm may decide to ignore the new Audio Slot.
            if (_autoModeSourceDevice.CurrentValue == _ctrlMasterReportedAudioSlotOwnerDevice.CurrentValue ||
                ((RootDataStore) Root).ExecMode.CurrentValue != ApiExecMode.API_EXEC_LIVE_MODE)
            {
                // no source means the slot is unused
                if (_autoModeSourceDevice.CurrentValue == null)
                {
                    // Reached when the source equals the owner or the exec mode is not
                    // API_EXEC_LIVE_MODE. Outside API_EXEC_LIVE_MODE mode the owner is ignored, and
                    // the status depends only on whether a source exists.
                    _autoModeAllocationStatus.CurrentValue = AudioSlotAllocationStatus.AUDIO_SLOT_DEALLOCATED;
                }
                else
                {
                    // this is an existing status so no need to flag the auto audio mode engine
                    // to investigate any possible changes
                    _autoModeAllocationStatus.CurrentValue = AudioSlotAllocationStatus.AUDIO_SLOT_ALLOCATED;
                }
            }
            else
            {
                // Reached only in API_EXEC_LIVE_MODE mode when the source and the owner differ.
                // Example: the source is device A while the owner is still reported as B, or a
                // source exists while the owner is null.
                _autoModeAllocationStatus.CurrentValue = AudioSlotAllocationStatus.AUDIO_SLOT_OWNERSHIP_INDETERMINATE;
            }

            // Runs last so that outputs receive the source channel chosen above; with no active
            // input they receive null.
            refreshAudioOutputDependencies();
        }

        /// <summary>
        /// Method providing a way to put Input Channel references into their lists based
        /// upon the properties of the channel reference.  This method is used when a channel
        /// is created or if a device's slot id changes.
        /// </summary>
        /// <param name="chan">The Audio Input channel to process.</param>
        public void InsertInputChannelReference(AudioInputChanData chan)
        {
            // Every channel passed in is added to PotentialInChans without a Contains check,
            // unlike UpdateInputChannelReference; only active channels are also added to
            // ActiveInChans.
            PotentialInChans.Add(chan);
            if (chan.ActiveFlag.CurrentValue)
            {
                ActiveInChans.Add(chan);
            }

            refreshAutoModeProperties();
        }

        /// <summary>
        /// Method providing a way to update the Input Channel references in each of
        /// the audio slot lists.
        /// </summary>
        /// <param name="chan">The Audio Input channel to process.</param>
        public void UpdateInputChannelReference(AudioInputChanData chan)
        {
            // Only ActiveInChans changes here, and the Contains checks keep a channel from being
            // listed twice. The refresh then selects the source again, so deactivating the current
            // first entry hands the slot to the next active input.
            if (chan.ActiveFlag.CurrentValue)
            {
                if (!ActiveInChans.Contains(chan))
                {
                    ActiveInChans.Add(chan);
                }
            }
            else
            {
                if (ActiveInChans.Contains(chan))
                {
                    ActiveInChans.Remove(chan);
                }
            }

            refreshAutoModeProperties();
        }

        /// <summary>
        /// Method used to remove Input Channel references from any lists
        /// that contain the reference.
        /// </summary>
        /// <param name="chan">The Audio Input channel to remove from this object.</param>
        public void RemoveInputChannelReferences(AudioInputChanData chan)
        {
            // The channel leaves both lists before the refresh, so the refresh cannot pick it as
            // the source.
            if (ActiveInChans.Contains(chan))
            {
                ActiveInChans.Remove(chan);
            }

            if (PotentialInChans.Contains(chan))
            {
                PotentialInChans.Remove(chan);
            }

            refreshAutoModeProperties();
        }

        /// <summary>
        /// Method providing a way to put Output Channel references into their lists based
        /// upon the properties of the channel reference.  This method is used when a channel
        /// is created or if a device's slot id changes.
        /// </summary>
        /// <param name="chan">The Audio Output channel to process.</param>
        public void InsertOutputChannelReference(AudioOutputChanData chan)
        {
            // The new output gets the current source channel at once, and no refresh runs, because
            // source selection does not depend on the output list.
            PotentialOutChans.Add(chan);
            chan.SourceChan.CurrentValue = _autoModeSourceChannel.CurrentValue;
        }

        /// <summary>
        /// Method used to remove Output Channel references from any lists
        /// that contain the reference.
        /// </summary>
        /// <param name="chan">The Audio Output channel to remove from this object.</param>
        public void RemoveOutputChannelReferences(AudioOutputChanData chan)
        {
            if (PotentialOutChans.Contains(chan))
            {
                // SourceChan is cleared only while the channel still has a device; a channel whose
                // Device is null is simply dropped from the list.
                if(chan.Device != null)
                {
                    chan.SourceChan.CurrentValue = null;
                }
                PotentialOutChans.Remove(chan);
            }
        }
    }
}
