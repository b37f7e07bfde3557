/*
 * Keeps the network's audio slot list in step with device channels. When a channel's AnetSlot or
 * ActiveFlag current value changes, the channel's reference in the slot list is moved or
 * refreshed, and when devices leave the device list their entries are removed. The handler table
 * is filled before base.Initialize and the device list subscription is added afterwards. Both
 * paths work on the same AudioSlotInfoList held by the root data store's Network.
 */
using System;
using Pro64ANetUtil;
using System.Collections.Specialized;

namespace Pro64AnetNim
{
    class AudioSlotInfoListMgr : DeviceDataStoreChangeProcessor
    {
        public override void Initialize(Pro64AnetNimApi apiObj)
        {
            // Both names share one handler, which tells them apart by di.Name.
            _currentChangedHandler.Add("ActiveFlag", audioChannelChanged);
            _currentChangedHandler.Add("AnetSlot", audioChannelChanged);

            base.Initialize(apiObj);

            apiObj.DS.DeviceList.CollectionChanged += deviceList_CollectionChanged;
        }

        private static void audioChannelChanged(IDataItem di, IDataItemChangeEventArgs e)
        {
            AudioSlotInfoList slotList = ((RootDataStore)di.Parent.Root).Network.AudioSlotList;
            AudioSlotInfo slotInfo = null;

            if (di.Parent is AudioInputChanData)
            {
                AudioInputChanData changedChannel = (AudioInputChanData)di.Parent;

                if (di.Name == "AnetSlot")
                {
                    // An AnetSlot change first removes every reference to this channel, then
                    // inserts it at the new slot. A value of 64 or more is never looked up, so the
                    // channel ends up referenced by no slot.
                    slotList.RemoveInputChannelReferences(changedChannel);

                    if (changedChannel.AnetSlot.CurrentValue < 64)
                    {
                        slotInfo = (AudioSlotInfo)slotList[(Int32)changedChannel.AnetSlot.CurrentValue];

                        slotInfo.InsertInputChannelReference(changedChannel);
                    }
                }
                else
                {
                    // For an ActiveFlag change the channel stays in its slot and only its
                    // reference there is updated.
                    if (changedChannel.AnetSlot.CurrentValue < 64)
                    {
                        slotInfo = (AudioSlotInfo)slotList[(Int32)changedChannel.AnetSlot.CurrentValue];

                        slotInfo.UpdateInputChannelReference(changedChannel);
                    }
                }
            }
            else if (di.Parent is AudioOutputChanData)
            {
                AudioOutputChanData changedChannel = (AudioOutputChanData)di.Parent;

                // Only AnetSlot changes are acted on for output channels; an ActiveFlag change on
                // an output leaves the list untouched.
                if (di.Name == "AnetSlot")
                {
                    slotList.RemoveOutputChannelReferences(changedChannel);

                    if (changedChannel.AnetSlot.CurrentValue < 64)
                    {
                        slotInfo = (AudioSlotInfo)slotList[(Int32)changedChannel.AnetSlot.CurrentValue];

                        slotInfo.InsertOutputChannelReference(changedChannel);
                    }
                }
            }
        }

        private static void deviceList_CollectionChanged(object sender, NotifyCollectionChangedEventArgs e)
        {
            // Additions carry no OldItems and do nothing here; each removed device has all its
            // entries cleared from the slot list.
            if (e.OldItems != null)
            {
                DeviceDataList list = (DeviceDataList)sender;
                AudioSlotInfoList slotList = ((RootDataStore)list.Root).Network.AudioSlotList;

                foreach (DeviceData dd in e.OldItems)
                {
                    slotList.RemoveDeviceEntries(dd);
                }
            }
        }
    }
}
