/*
 * Collects, across every device in the root store's device list, the audio input channels whose
 * active flag is currently true. PopulateEntries clears and rebuilds the whole list;
 * RemoveDeviceEntries drops one device's channels.
 */
using Pro64ANetUtil;
using System;

namespace Pro64AnetNim {
    public class ActiveAudioInputChanList : ObservableDataStoreLinkCollection {
        public ActiveAudioInputChanList()
            : base("ActiveAudioInChannels") {
        }
        
        public void ResetEntries() {
            this.Clear();
        }

        public void PopulateEntries() {
            ResetEntries();
            foreach (DeviceData di in ((RootDataStore)Root).DeviceList) {
                foreach (AudioInputChanData ait in di.AudioInput.Channels) {
                    if (ait.ActiveFlag.CurrentValue) {
                        Add(ait);
                    }
                }
            }
        }

        // Remove all entries associated with given device from list
        public void RemoveDeviceEntries(DeviceData dev) {
            // Counts down so that RemoveAt never shifts an entry that has not been checked yet.
            for (int i = Count - 1; i >= 0; i--) {
                if (dev.AudioInput.Channels.Contains(Items[i])) {
                    RemoveAt(i);
                }
            }
        }
    }
}
