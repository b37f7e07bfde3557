/*
 * Holds a device's audio-output settings under the name "AudioOut": base slot, channel count,
 * manual receive configuration and a collection of per-channel stores. Init creates the items
 * before the base store initializes. InitComplete then forces a ChannelCt change notification, and
 * OnDataItemChanged reacts to it by resizing the channel collection to match the count.
 */
using System;
using System.Linq;
using Pro64ANetUtil;

namespace Pro64AnetNim
{
    public class DeviceAudioOutputData : DataStore
    {
        private ObservableDataStoreCollection channels = new ObservableDataStoreCollection("Channels");
        private DataItem<byte> baseSlot;
        private ReadOnlyDataItem<bool> baseSlotCapableFlag;
        private ReadOnlyDataItem<int> channelCt;
        private DataItem<AnetPortConfigId> manualAnetRxCfg;
        private ReadOnlyDataItem<bool> reportChannelsAlwaysActive;

        public DataItem<byte> BaseSlot
        {
            get { return this.baseSlot; }
        }
        public ReadOnlyDataItem<bool> BaseSlotCapableFlag
        {
            get { return this.baseSlotCapableFlag; }
        }
        public ReadOnlyDataItem<int> ChannelCt
        {
            get { return this.channelCt; }
        }
        public ObservableDataStoreCollection Channels
        {
            get { return this.channels; }
        }
        public DataItem<AnetPortConfigId> ManualAnetRxCfg
        {
            get { return this.manualAnetRxCfg; }
        }
        public ReadOnlyDataItem<bool> ReportChannelsAlwaysActive
        {
            get { return this.reportChannelsAlwaysActive; }
        }
        public DeviceAudioOutputData()
            : base("AudioOut")
        {
        }

        public override void Init(IDataStore parent)
        {
            // 255 is the starting base slot until a device store sets one; the device classes
            // above set 0.
            this.baseSlot = new DataItem<byte>("BaseSlot", this, (byte)255);
            this.baseSlotCapableFlag = new ReadOnlyDataItem<bool>("BaseSlotCapable", this, false);
            this.channelCt = new ReadOnlyDataItem<int>("ChannelCt", this, 0);
            this.manualAnetRxCfg = new DataItem<AnetPortConfigId>("ManualAnetRxCfg", this, AnetPortConfigId.ANET_PORT_CFG_AUTO);
            this.reportChannelsAlwaysActive = new ReadOnlyDataItem<bool>("ReportChannelsAlwaysActive", this, false);
            
            // The items must exist before base.Init runs; the channel collection is initialized
            // afterwards, with this store as its parent.
            base.Init(parent);

            this.channels.Init(this);
        }

        /// <summary>
        /// Called after all nodes for the object being initialized have been expanded.
        /// </summary>
        public override void InitComplete()
        {
            base.InitComplete();
            this.channels.InitComplete();

            // Raises CurrentChanged for ChannelCt even when its value is unchanged, so the channel
            // collection matches the count once initialization ends.
            this.channelCt.ForceCurrentChanged();
        }

        /// <summary>
        /// ORs the pending state of every channel without stopping early; an empty collection gives
        /// false.
        /// </summary>
        public Boolean IsAnyOutputGainChanDataItemChangePending()
        {
            Boolean result = false;
            foreach(AudioOutputChanData chan in this.channels)
            {
                result |= chan.IsOutputGainDataItemChangePending();
            } 
            return result;

        }


        public override void OnDataItemChanged(IDataItem di, IDataItemChangeEventArgs e)
        {
            // Only a current-value change on the item named "ChannelCt" resizes the channels, and
            // every change still goes on to the base handler.
            if (e.ChangeType == DataItemChangeTypeId.CURRENT_CHANGED && e.Name == "ChannelCt")
            {
                channelCtChanged();
            }
            base.OnDataItemChanged(di, e);
        }

        private void channelCtChanged()
        {
            // Grows by appending channels numbered by their index, and shrinking removes nothing
            // but only clears PresentFlag. Example: 16 channels and a new count of 8 leave 16
            // entries, with 8 to 15 marked not present. A later count of 12 adds no entry and
            // marks 8 to 11 present again.
            for (Int32 i = 0; i < this.ChannelCt.CurrentValue && i < this.channels.Count; i++)
            {
                ((AudioOutputChanData)this.channels[i]).PresentFlag.CurrentValue = true;
            }
            if (this.ChannelCt.CurrentValue != this.channels.Count)
            {
                //if new value is bigger, add
                while (this.channels.Count < this.ChannelCt.CurrentValue)
                {
                    this.channels.Add(new AudioOutputChanData(this.channels.Count));
                }
                //if new value is smaller, mark the surplus channels as not present
                for (Int32 i = this.ChannelCt.CurrentValue; i < this.channels.Count; i++)
                {
                    ((AudioOutputChanData)this.channels[i]).PresentFlag.CurrentValue = false;
                }
            }
        }


    }


}
