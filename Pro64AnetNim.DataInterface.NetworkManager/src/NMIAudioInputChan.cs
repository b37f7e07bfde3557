/*
 * Wraps one audio input channel from the data store as a bindable object. Each property reads or
 * writes the Value of the matching data item, and the data store's changes and errors come back as
 * property notifications. The constructor subscribes to the channel's data-item event and Unlink
 * unsubscribes, so a list that drops this wrapper must unlink it. A label change also visits the
 * output channels that could take this input's slot and makes their source report again, because
 * the source labels they show depend on this label. Equality and hashing follow the wrapped
 * channel.
 */
using System;
using Pro64ANetUtil;

namespace Pro64AnetNim.DataInterface.NetworkManager
{
    public class NMIAudioInputChan : NMIBase
    {
        /// <summary>
        /// The wrapped channel. Every property below delegates to its data items, so this wrapper
        /// holds no channel values of its own.
        /// </summary>
        private AudioInputChanData dsChanData;
        /// <summary>
        /// Owning list, used to raise list-level error events. It is checked for null before each
        /// use.
        /// </summary>
        private NMIAudioInputChanList _container;

        #region NMI Interface
        /// <summary>
        /// Looked up again on every read by matching the channel's device against the interface's
        /// device list, so no device wrapper is cached here.
        /// </summary>
        public NMIDevice AssociatedDevice
        {
            get
            {
                return NetworkManagerInterface.FindDeviceListDev(this._api, _top, (DeviceData)dsChanData.Device);
            }
        }

        public bool ActiveFlag
        {
            get { return dsChanData.ActiveFlag.Value; }
            set { dsChanData.ActiveFlag.Value = value; }
        }

        public bool AesClockSlipErrFlag
        {
            get { return dsChanData.AesClockSlipErrFlag.Value; }
            set { dsChanData.AesClockSlipErrFlag.Value = value; }
        }

        public byte AnetSlot
        {
            get { return dsChanData.AnetSlot.Value; }
            set { dsChanData.AnetSlot.Value = value; }
        }

        public bool DioFlag
        {
            get { return dsChanData.DioFlag.Value; }
            set { dsChanData.DioFlag.Value = value; }
        }

        public int Id
        {
            get { return dsChanData.Id; }
        }

        public string IdText
        {
            get { return dsChanData.IdText.Value; }
        }

        public string Label
        {
            get { return dsChanData.Label.Value; }
            set { dsChanData.Label.Value = value; }
        }

        public bool MicPreFlag
        {
            get { return dsChanData.MicPreFlag.Value; }
            set { dsChanData.MicPreFlag.Value = value; }
        }

        public bool Mic48VFlag
        {
            get { return dsChanData.Mic48VFlag.Value; }
            set { dsChanData.Mic48VFlag.Value = value; }
        }

        public byte MicGain
        {
            get { return dsChanData.MicGain.Value; }
            set { dsChanData.MicGain.Value = value; }
        }

        public bool MicLowCutFlag
        {
            get { return dsChanData.MicLowCutFlag.Value; }
            set { dsChanData.MicLowCutFlag.Value = value; }
        }

        public bool MicPadFlag
        {
            get { return dsChanData.MicPadFlag.Value; }
            set { dsChanData.MicPadFlag.Value = value; }
        }

        public bool MicPhaseFlag
        {
            get { return dsChanData.MicPhaseFlag.Value; }
            set { dsChanData.MicPhaseFlag.Value = value; }
        }

        public bool MuteFlag
        {
            get { return dsChanData.MuteFlag.Value; }
            set { dsChanData.MuteFlag.Value = value; }
        }

        public bool PresentFlag
        {
            get { return dsChanData.PresentFlag.Value; }
            set { dsChanData.PresentFlag.Value = value; }
        }

        public byte SignalLevel
        {
            get { return dsChanData.SignalLevel.Value; }
            set { dsChanData.SignalLevel.Value = value; }
        }

        public bool SampleRateConverterFlag
        {
            get { return dsChanData.SampleRateConverterFlag.Value; }
            set { dsChanData.SampleRateConverterFlag.Value = value; }
        }

        public bool StereoLinkFlag
        {
            get { return dsChanData.StereoLinkFlag.Value; }
            set { dsChanData.StereoLinkFlag.Value = value; }
        }

        /// <summary>
        /// Asked of the data store on every read rather than kept in a field.
        /// </summary>
        public bool IsStereoLinkCapable
        {
            get { return dsChanData.IsChannelStereoLinkCapable(); }
        }

        // Pending flags
        public bool ActiveFlag_IsChangePending
        {
            // Exposes the data item's IsChangePending state so the UI can bind to it next to the
            // value itself.
            get { return dsChanData.ActiveFlag.IsChangePending; }
        }

        public bool AnetSlot_IsChangePending
        {
            get { return dsChanData.AnetSlot.IsChangePending; }
        }

        /// <summary>
        /// NMI uses either AudioInputChanData.
        /// </summary>
        internal AudioInputChanData Chan
        {
            get { return dsChanData; }
        }
        #endregion

        /// <summary>
        /// The handler added here keeps delivering chanData's changes to this wrapper until Unlink
        /// removes it. If container is null, errors are raised on this object only.
        /// </summary>
        public NMIAudioInputChan(Pro64AnetNimApi apiObj, NetworkManagerInterface top, AudioInputChanData chanData, NMIAudioInputChanList container)
            : base(apiObj, top)
        {
            this.dsChanData = chanData;
            _container = container;

            this.dsChanData.DataItemChangedEvent.AddEventHandler(this);
        }

        /// <summary>
        /// CURRENT_CHANGED raises a property change named after the data item, and Label gets extra
        /// handling. PENDING_CHANGE_ERROR raises a property error, then a list error carrying this item, the
        /// error and the property name. Any other change type is ignored.
        /// </summary>
        public override void OnDataItemChanged(IDataItem di, IDataItemChangeEventArgs e)
        {
            if (e.ChangeType == DataItemChangeTypeId.CURRENT_CHANGED)
            {
                // Label is matched on the event's name, while the other branches use the data
                // item's name.
                if (e.Name == "Label")
                {
                    this.Label_CurrentChanged(di, e);
                }
                else
                {
                    OnPropertyValueChanged(di.Name);
                }
            }
            else if (e.ChangeType == DataItemChangeTypeId.PENDING_CHANGE_ERROR)
            {
                OnPropertyErrored(di.Name, e);
                if (_container != null)
                {
                    _container.RaiseItemErrored(new ListItemEventArgs<NMIAudioInputChan>(this, e, di.Name));
                }
            }
        }

        /// <summary>
        /// Example: renaming an input on AnetSlot 10 first raises Label. It then visits
        /// AudioSlotList[10].PotentialOutChans and calls ForceCurrentChanged on each output's
        /// SourceChan, so the output wrappers can refresh the source labels they derive.
        /// </summary>
        private void Label_CurrentChanged(IDataItem di, IDataItemChangeEventArgs e)
        {
            this.OnPropertyValueChanged("Label");   // notify container to update channels list

            // changing the label on an input may impact positional sorting order
            // of available output channels on an AudioSlotInfo; so notify it's
            // time to retrieve values on any output channels

            if (this.AnetSlot < 64) // don't bother if it's a dedicated line
            {
                // AnetSlot is used directly as an index into the network's audio slot list, so
                // that list must hold an entry for every slot below 64.
                foreach (AudioOutputChanData chanData in ((AudioSlotInfo)((RootDataStore)dsChanData.Root).Network.AudioSlotList[this.AnetSlot]).PotentialOutChans)
                {
                    chanData.SourceChan.ForceCurrentChanged();
                }
            }
        }

        /// <summary>
        /// When base equality fails, this falls back to comparing wrapped channels, so a new
        /// wrapper over the same AudioInputChanData equals an existing one. List IndexOf and
        /// Contains, which call Equals, treat the two as the same item.
        /// </summary>
        public override bool Equals(object obj)
        {
            bool ret = base.Equals(obj);
            if (!ret && typeof(NMIAudioInputChan).IsInstanceOfType(obj))
            {
                NMIAudioInputChan nmiObj = (NMIAudioInputChan)obj;
                if (this.Chan == nmiObj.Chan)
                {
                    ret = true;
                }
            }
            return ret;
        }

        /// <summary>
        /// Hashes the wrapped channel, so wrappers that are equal through their channel also hash
        /// alike.
        /// </summary>
        public override int GetHashCode()
        {
            return this.Chan.GetHashCode();
        }

        /// <summary>
        /// Controls that show this object without a display member show the channel label.
        /// </summary>
        public override string ToString()
        {
            return this.Label;
        }

        /// <summary>
        /// The _unlinked check stops the handler from being removed a second time. base.Unlink runs
        /// on every call.
        /// </summary>
        internal override void Unlink()
        {
            if (!_unlinked)
            {
                dsChanData.DataItemChangedEvent.RemoveEventHandler(this);
            }
            base.Unlink();
        }
    }
}
