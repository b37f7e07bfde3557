/*
 * Keeps a list of links to the output channels whose ActiveFlag is set, across every device in the
 * root store. PopulateEntries rebuilds it from scratch, and RemoveDeviceEntries drops one device's
 * channels.
 */
using Pro64ANetUtil;
using Pro64ANetCom;
using System;

namespace Pro64AnetNim {
    public class ActiveAudioOutputChanList : ObservableDataStoreLinkCollection {

        public ActiveAudioOutputChanList()
            : base("ActiveAudioOutputChannels")
        { ;}


        public void ResetEntries() {
            Clear(); // clear list
        }

        // Rebuilds the list from the active output channels of all devices
        public void PopulateEntries() {
            ResetEntries();
            // Root must be a RootDataStore, or the cast throws.
            foreach (DeviceData devData in ((RootDataStore)Root).DeviceList) {
                foreach (AudioOutputChanData chanData in devData.AudioOutput.Channels) {
                    if (chanData.ActiveFlag.CurrentValue) {
                        Add(chanData);
                    }
                }
            }
        }

        // remove references on destroy of dev
        public void RemoveDeviceEntries(DeviceData dev) {
            // Walks backwards so that RemoveAt does not shift entries that are still to be
            // checked.
            for (int i = this.Count - 1; i >= 0; i--) {
                if (dev.AudioOutput.Channels.Contains(this.Items[i])) {
                    this.RemoveAt(i);
                }
            }
        }



    }// end class ActiveAudioOutputChanList
}
