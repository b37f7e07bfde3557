/*
 * Holds a device's audio input settings as data items, plus a collection of per-channel stores
 * that it keeps sized to the channel count. Init creates the items, initializes this store and
 * then the channel collection. InitComplete then forces a ChannelCt change, so channelCtChanged
 * builds the first set of channels. Later ChannelCt changes arrive through OnDataItemChanged, and
 * the pending checks scan every channel in the collection.
 */
using Pro64ANetUtil;
using Pro64ANetCom;
using System;


namespace Pro64AnetNim
{
    // Pro64A-Net(SELLAVEX-Pro64) ANet IO Device Audio Input Data

    public class DeviceAudioInputData : DataStore
    {
        private DataItem<byte> baseSlot = null;
        public DataItem<byte> BaseSlot {
            get { return baseSlot; }
        }

        private ReadOnlyDataItem<bool> baseSlotCapableFlag = null;
        public ReadOnlyDataItem<bool> BaseSlotCapableFlag {
            get { return baseSlotCapableFlag; }
        }

        private ReadOnlyDataItem<int> channelCt = null;
        public ReadOnlyDataItem<int> ChannelCt {
            get { return channelCt; }
        }

        private ObservableDataStoreCollection channels = null;
        public ObservableDataStoreCollection Channels {
            get { return channels; }
        }

        private DataItem<AnetPortConfigId> manualAnetTxCfg = null;
        public DataItem<AnetPortConfigId> ManualAnetTxCfg {
            get {return manualAnetTxCfg;}
        }


        public DeviceAudioInputData()
            : base("AudioIn")
        { ;}


        override public void Init( IDataStore parent ) {
            // must create your sub-stores before calling base init!!!
            channels = new ObservableDataStoreCollection("Channels");
            baseSlot = new DataItem<byte>("BaseSlot", this, 0xFF);
            baseSlotCapableFlag = new ReadOnlyDataItem<bool>("BaseSlotCapable",this,false);
            channelCt = new ReadOnlyDataItem<int>("ChannelCt", this , 0);
            manualAnetTxCfg = new DataItem<AnetPortConfigId>("ManualAnetTxCfg",this,AnetPortConfigId.ANET_PORT_CFG_AUTO);


            // Don't init the sub-stores until after this one is init!!!
            base.Init(parent);
            channels.Init(this);
        }

        override public void InitComplete() {
            base.InitComplete();
            channels.InitComplete();
            // This runs after the base and channel stores finish, so the change goes through
            // OnDataItemChanged and the channel list is sized to the starting ChannelCt value.
            channelCt.ForceCurrentChanged();
        }

        public bool IsAnyMicPreChanDataItemChangePending() {
            bool pending = false;
            // ORs every channel's flag without stopping early, so an empty collection yields
            // false, and an item that is not AudioInputChanData would throw on the cast.
            foreach( AudioInputChanData ai in channels) {
                pending |= ai.IsMicPreDataItemChangePending();
            }
            return pending;
        }

        public bool IsAnySRCChangePending()
        {
            bool pending = false;
            foreach (AudioInputChanData ai in channels)
            {
                pending |= ai.SampleRateConverterFlag.IsChangePending;
            }
            return pending;
        }

        public override void OnDataItemChanged(IDataItem di, IDataItemChangeEventArgs e) {
            if (e.ChangeType == DataItemChangeTypeId.CURRENT_CHANGED) {
                // The name must match the one given to channelCt in Init; the base handler runs
                // afterwards for every change.
                if (e.Name == "ChannelCt")
                    channelCtChanged();
            }
            base.OnDataItemChanged(di, e);
        }

        private void channelCtChanged() {

            // Growing appends channels whose index is their position: going from empty to 8 adds
            // indexes 0 through 7. Shrinking never removes stores: going from 8 to 4 leaves
            // channels 4 to 7 in the list with PresentFlag set to false, and a later count of 8
            // marks them present again.
            for (int i = 0; i < ChannelCt.CurrentValue && i < channels.Count; i++) {
                ((AudioInputChanData)channels[i]).PresentFlag.CurrentValue = true;
            }
            if (ChannelCt.CurrentValue != channels.Count) {
                // add channels if not enough
                while (channels.Count < ChannelCt.CurrentValue) {
                    channels.Add(new AudioInputChanData(channels.Count));
                }
                // disable channels if new ChannelCt is smaller
                for (int i = ChannelCt.CurrentValue; i < channels.Count; i++) {
                    AudioInputChanData chanData = (AudioInputChanData)channels[i];
                    chanData.PresentFlag.CurrentValue = false;
                }
            }
        }

    } // End class DeviceAudioInput
} // End namespace
