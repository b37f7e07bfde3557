/*
 * Mirrors, as links, the audio output channels of every device in the root's DeviceList.
 * PopulateEntries rebuilds the whole list. After InitComplete, a subscription to
 * DeviceList.CollectionChanged adds a device's channels when it appears and removes them when it
 * leaves. Both paths cast Root to RootDataStore and dereference it, so this collection must
 * already be inside a tree with a RootDataStore at the top.
 */
using System;
using System.Linq;
using System.Collections.Specialized;
using Pro64ANetUtil;

namespace Pro64AnetNim
{
    /// <summary>
    /// This subclass is used for the collection of audio channels that are defined
    /// in Network Module as usable targets when routing audio to the audio output
    /// devices.  The IOChanRouteCtrl mechanism in MMU requires that this list be 
    /// populated in order for anything to work.
    /// </summary>
    public class AudioOutputChanList : ObservableDataStoreLinkCollection
    {
        public AudioOutputChanList()
            : base("AudioOutputChannels")
        {
        }

        /// <summary>
        /// A list populated elsewhere needs to have a structure change event registered
        /// with the data structure list to track items changing.
        /// </summary>
        public override void InitComplete()
        {
            // The base call runs first, so the event name and init flags are set before any device
            // change can arrive.
            base.InitComplete();

            (Root as RootDataStore).DeviceList.CollectionChanged +=
                new System.Collections.Specialized.NotifyCollectionChangedEventHandler(DeviceList_CollectionChanged);
        }

        /// <summary>
        /// Clear all entries from the list
        /// </summary>
        public void ResetEntries() 
        {
            this.Clear();
        }

        /// <summary>
        /// At IDPIMS startup, explicitly force a re-population of the list
        /// </summary>
        public void PopulateEntries()
        {
            ResetEntries();
            foreach (DeviceData device in (Root as RootDataStore).DeviceList)
            {
                AddDeviceEntries(device);
            }
        }

        public void AddDeviceEntries(DeviceData dev)
        {
            // Channels are appended in the device's own order. A channel already present throws
            // from the dictionary Add, because its EHId key exists.
            for (int i = 0; i < dev.AudioOutput.Channels.Count; i++)
            {
                this.Add(dev.AudioOutput.Channels[i]);
            }
        }


        public void RemoveDeviceEntries(DeviceData dev)
        {
            // child channel structures are contained in lists
            // need to scan entire list and remove any that are
            // owned by the specified device instance
            // Note: we scan backwards since any deletions
            // will cause everything after to renumber
            for (int i = this.Count - 1; i >= 0; i--)
            {
                // Contains on the device's channel list matches through the elements' Equals.
                if (dev.AudioOutput.Channels.Contains(this.Items[i]))
                        this.RemoveAt(i);
            }
        }

        void DeviceList_CollectionChanged(object sender, NotifyCollectionChangedEventArgs e)
        {
            // the device list notified us of changes to the list
            // Update our list accordingly
            if (e.Action == NotifyCollectionChangedAction.Reset)
            {
                PopulateEntries();
                return;
            }
            if (e.OldItems != null)
            {
                foreach (DeviceData device in e.OldItems)
                {
                    RemoveDeviceEntries(device);
                }
            }
            if (e.NewItems != null)
            {
                foreach (DeviceData device in e.NewItems)
                {
                    AddDeviceEntries(device);
                }
            }

        }
    }
}
