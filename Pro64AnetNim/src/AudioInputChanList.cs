/*
 * Keeps one flat list of every audio input channel across all devices on the network by copying
 * each device's channels into it. PopulateEntries rebuilds the list from the root's device list.
 * After InitComplete the list follows the device list by itself, adding a device's channels when
 * the device appears and removing them when it leaves.
 */
using System.Collections.Specialized;
using Pro64ANetUtil;

namespace Pro64AnetNim
{    
    /// <summary>
    /// Helper class to track a collection (or aggregate) of all audio input channels
    /// across all devices available on the network.  First party consumer for this
    /// list object is the user APIs like the SetAnetAudioInputSlots() method.  Do not 
    /// confuse this list with device level input channel lists as that list is for device 
    /// specific properties and this list is for global property operations.
    /// </summary>
    public class AudioInputChanList : ObservableDataStoreLinkCollection
    {        
        public AudioInputChanList() : base("AudioInChannels") { }
        
        /// <summary>
        /// Listens for network device changes to update the collection as network
        /// devices come and go from the network.
        /// </summary>
        public override void InitComplete()
        {
            // The handler is attached only at InitComplete, once the whole tree is built, because
            // Root and its DeviceList are needed for it.
            base.InitComplete();

            ((RootDataStore)Root).DeviceList.CollectionChanged += DeviceList_CollectionChanged;
        }

        /// <summary>
        /// Removes all entries from the list.
        /// </summary>
        public void ResetEntries()
        {
            Clear();
        }

        /// <summary>
        /// Scans the network devices and populates the list with all audio input channel
        /// entries.
        /// </summary>
        public void PopulateEntries()
        {
            // Clearing first keeps a rebuild from listing any channel twice.
            ResetEntries();
            foreach (DeviceData dev in ((RootDataStore) Root).DeviceList)
            {
                AddDeviceEntries(dev);
            }
        }

        /// <summary>
        /// Used to add a specific device's audio input entries to this collection.
        /// Used by both the Populate method above and the callback handler for when
        /// the network device list changes.
        /// </summary>
        /// <param name="dev">Device data to add to this collection list.</param>
        public void AddDeviceEntries(DeviceData dev)
        {
            // Channels are copied in the device's own order at the time of the call; this class
            // adds a device's channels only when the device joins the list or the list is rebuilt.
            for (int i = 0; i < dev.AudioInput.Channels.Count; i++)
            {
                Add(dev.AudioInput.Channels[i]);
            }
        }

        /// <summary>
        /// Removes a specific device's audio input channels from the collection.  Used
        /// when network devices leave the network.
        /// </summary>
        /// <param name="dev">Device data to remove from this collection list.</param>
        public void RemoveDeviceEntries(DeviceData dev)
        {
            // Walking backwards lets RemoveAt run without shifting entries not yet visited.
            // Example: with 5 entries, removing index 3 leaves indices 0 to 2 in place for the
            // remaining steps.
            for(int i = Count-1; i >= 0; i-- )
            {
                if (dev.AudioInput.Channels.Contains(Items[i]))
                {
                    RemoveAt(i);
                }
            }
        }

        /// <summary>
        /// Handler method for when the network device list changes.  The method will
        /// delegate calls to the Add and Remove entries as necessary.
        /// </summary>
        /// <param name="sender">Object issuing the notification.</param>
        /// <param name="e">Information about the event.</param>
        private void DeviceList_CollectionChanged(object sender, NotifyCollectionChangedEventArgs e)
        {
            // Removals are handled before additions, so a replacement removes the old device's
            // channels and then adds the new device's channels. A Reset notification carries
            // neither list, so the list is rebuilt from the device list.
            if (e.Action == NotifyCollectionChangedAction.Reset)
            {
                PopulateEntries();
                return;
            }

            if (e.OldItems != null)
            {
                foreach (DeviceData d in e.OldItems)
                {
                    RemoveDeviceEntries(d);
                }
            }

            if (e.NewItems != null)
            {
                foreach (DeviceData d in e.NewItems)
                {
                    AddDeviceEntries(d);
                }
            }
        }
    }
}
