/*
 * Keeps a fixed list of audio slot entries, one per slot id, and passes each reset, populate and
 * removal call on to every entry. All entries are created in Init before base.Init is called.
 */
using Pro64ANetUtil;

namespace Pro64AnetNim
{
    public class AudioSlotInfoList
                         : ObservableDataStoreCollection
    {
        public AudioSlotInfoList(): base("AudioSlots")
        {
        }

        public override void Init(IDataStore parentRef)
        {
            // populate list with 64 AudioSlotInfo objects
            for ( int i = 0; i < AudioDataConst.MAX_AUDIO_SLOTS; i++ )
            {
                // Slot ids are added in order from 0 to MAX_AUDIO_SLOTS - 1.
                base.Add(new AudioSlotInfo(i));
            }

			base.Init(parentRef);
        }

        //
        // Reset audio slot information (called in runtime thread)
        //
        public void ResetEntries()
        {
            foreach (AudioSlotInfo e in this.Items)
            {
                e.ResetData();
            }
        }

        //
        // Populate audio slot information (called in bus thread)
        //
		public void PopulateEntries()
		{
			foreach (AudioSlotInfo e in this.Items)
			{
				e.PopulateData();
			}
		}

        //
        // Remove references to a device from all audio slot references (called in runtime thread)
        //
        public void RemoveDeviceEntries(DeviceData dev)
        {
            // Each entry drops its own references to the device; these methods never remove
            // entries, so the slot count stays fixed.
            foreach (AudioSlotInfo e in this.Items)
            {
                e.RemoveDeviceReferences(dev);
            }
        }

        //
        // Remove references to a input channel from all audio slot references (called in runtime thread)
        //
		public void RemoveInputChannelReferences(AudioInputChanData chan)
		{
			foreach (AudioSlotInfo e in this.Items)
			{
				e.RemoveInputChannelReferences(chan);
			}
		}

		//
		// Remove references to a output channel from all audio slot references (called in runtime thread)
		//
		public void RemoveOutputChannelReferences(AudioOutputChanData chan)
		{
			foreach (AudioSlotInfo e in this.Items)
			{
				e.RemoveOutputChannelReferences(chan);
			}
		}
    }
}
