/*
 * Fixed list of 16 serial slot entries, stored under the name SerialSlots. Init adds the entries
 * with ids 0 to 15 before calling the base Init. InitComplete subscribes to the root device list,
 * so that a removed device's references are stripped from every entry. Reset, populate and remove
 * each walk all 16 entries, so Init must run before any of them.
 */
using System.Collections.Specialized;
using Pro64ANetUtil;

namespace Pro64AnetNim
{
    public class SerialSlotInfoList : ObservableDataStoreCollection
    {
        public SerialSlotInfoList() : base("SerialSlots")
        {
            
        }

/// <summary>
        /// Inits the collection with default number of entries.
        /// </summary>
        /// <param name="parentRef">The parent ref.</param>
        public override void Init(IDataStore parentRef)
        {
            // All 16 entries are added before the base Init call runs.
            for (int i = 0; i < SerialSlotDataConst.MAX_SERIAL_SLOTS; i++)
            {
                Add(new SerialSlotInfo(i));
            }

            base.Init(parentRef);
        }

        /// <summary>
        /// Inits the complete. Call last thing
        /// </summary>

        public override void InitComplete()
        {
            // The subscription happens here, after base InitComplete, and reads Root, which must
            // already be a RootDataStore.
            base.InitComplete();

            ((RootDataStore)Root).DeviceList.CollectionChanged += DeviceList_CollectionChanged;
        }

        /// <summary>
        /// Resets the data of all entries.
        /// </summary>
        public void ResetEntries()
        {
            // Indexing assumes all 16 entries from Init are present. With fewer, this throws
            // ArgumentOutOfRangeException.
            for (int i = 0; i < SerialSlotDataConst.MAX_SERIAL_SLOTS; i++)
            {
                ((SerialSlotInfo) Items[i]).ResetData();
            }
        }

        public  void PopulateEntries()
        {
            for (int i = 0; i < SerialSlotDataConst.MAX_SERIAL_SLOTS; i++)
            {
                ((SerialSlotInfo) Items[i]).PopulateData();
            }
        }
        public void RemoveDeviceEntries(DeviceData dev)
        {
            for (int i = 0; i < SerialSlotDataConst.MAX_SERIAL_SLOTS; i++)
            {
                ((SerialSlotInfo) Items[i]).RemoveDeviceReferences(dev);
            }
        }

        /// <summary>
        /// Handles the CollectionChanged event of the DeviceList control.
        /// </summary>
        /// <param name="sender">The source of the event.</param>
        /// <param name="e">The <see cref="System.Collections.Specialized.NotifyCollectionChangedEventArgs"/> instance containing the event data.</param>
        void DeviceList_CollectionChanged(object sender, System.Collections.Specialized.NotifyCollectionChangedEventArgs e)
        {
            // Only removals and replacements carry OldItems. Adds are ignored, and a Reset
            // notification carries no OldItems, so it removes nothing here.
            if (e.OldItems != null)
            {
                foreach (DeviceData dev in e.OldItems)
                {
                    RemoveDeviceEntries(dev);
                }
            }
        }
    }
}
