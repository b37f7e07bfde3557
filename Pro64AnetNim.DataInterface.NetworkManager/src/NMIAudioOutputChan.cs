/*
 * Wraps one audio output channel as a bindable object whose properties delegate to the channel's
 * data items. Besides the plain values, it derives the source channel label and source device
 * label from the SourceChan item. A change to that item, including one forced when an input is
 * relabelled, raises both label properties. Errors are raised on the wrapper and passed to the
 * owning list. Equality and hashing follow the wrapped channel, and Unlink drops the data-store
 * subscription.
 */
using System;
using Pro64ANetUtil;

namespace Pro64AnetNim.DataInterface.NetworkManager
{
    public class NMIAudioOutputChan : NMIBase
    {
        private AudioOutputChanData dsChanData;
        private NMIAudioOutputChanList _container;

        #region NMI Interface
        public NMIDevice AssociatedDevice
        {
            get
            {
                // Resolved through the interface's device list on every read; nothing is cached.
                return NetworkManagerInterface.FindDeviceListDev(this._api, this._top, (DeviceData)dsChanData.Device);
            }
        }

        public bool ActiveFlag
        {
            get { return dsChanData.ActiveFlag.Value; }
            set { dsChanData.ActiveFlag.Value = value; }
        }

        public byte AnetSlot
        {
            get { return dsChanData.AnetSlot.Value; }
            set { dsChanData.AnetSlot.Value = value; }
        }

        public byte AttenVal
        {
            get { return dsChanData.AttenVal.Value; }
            set { dsChanData.AttenVal.Value = value; }
        }

        /// <summary>
        /// Reads and writes through the channel's own dB property rather than the raw AttenVal
        /// item, so the conversion happens in the data store's channel.
        /// </summary>
        public float Attenuation_dB
        {
            get { return dsChanData.Attenuation_dB; }
            set { dsChanData.Attenuation_dB = value; }
        }

        public int Id
        {
            get { return dsChanData.Id; }
        }

        public string IdText
        {
            get { return dsChanData.IdText.Value; }
        }

        public bool GainCapableFlag
        {
            get { return dsChanData.GainCapableFlag.Value; }
            set { dsChanData.GainCapableFlag.Value = value; }
        }

        public byte GainLevelVal
        {
            get { return dsChanData.GainLevelVal.Value; }
            set { dsChanData.GainLevelVal.Value = value; }
        }

        /// <summary>
        /// Like Attenuation_dB, a computed property of the channel that sits beside the raw
        /// GainLevelVal.
        /// </summary>
        public float Gain_dB
        {
            get { return dsChanData.Gain_dB; }
            set { dsChanData.Gain_dB = value; }
        }

        public bool PresentFlag
        {
            get { return dsChanData.PresentFlag.Value; }
            set { dsChanData.PresentFlag.Value = value; }
        }

        public bool StereoLinkFlag
        {
            get { return dsChanData.StereoLinkFlag.Value; }
            set { dsChanData.StereoLinkFlag.Value = value; }
        }

        /// <summary>
        /// Returns "None" when no source channel is assigned, and otherwise the source channel's
        /// current label.
        /// </summary>
        public string SrcChannelLabel
        {
            get
            {
                string ret;
                if (dsChanData.SourceChan.Value != null)
                {
                    ret = dsChanData.SourceChan.Value.Label.Value;
                }
                else
                {
                    ret = "None";
                }
                return ret;
            }
        }

        public string SrcDeviceLabel
        {
            get
            {
                string ret;
                if (dsChanData.SourceChan.Value != null)
                {
                    // Casts the source's device to DeviceData and takes its standard device label;
                    // the cast throws if the device is some other type.
                    ret = ((DeviceData)dsChanData.SourceChan.Value.Device).Standard.DeviceLabel.Value;
                }
                else
                {
                    ret = "None";
                }
                return ret;
            }
        }

        // Pending flags
        public bool ActiveFlag_IsChangePending
        {
            get { return dsChanData.ActiveFlag.IsChangePending; }
        }

        public bool AnetSlot_IsChangePending
        {
            get { return dsChanData.AnetSlot.IsChangePending; }
        }

        /// <summary>
        /// NMI uses either AudioOutputChanData.
        /// </summary>
        internal AudioOutputChanData Chan
        {
            get { return dsChanData; }
        }
        #endregion

        public NMIAudioOutputChan(Pro64AnetNimApi apiObj, NetworkManagerInterface top, AudioOutputChanData chanData, NMIAudioOutputChanList container)
            : base(apiObj, top)
        {
            this.dsChanData = chanData;
            _container = container;

            this.dsChanData.DataItemChangedEvent.AddEventHandler(this);
        }

        public override void OnDataItemChanged(IDataItem di, IDataItemChangeEventArgs e)
        {
            if (e.ChangeType == DataItemChangeTypeId.CURRENT_CHANGED)
            {
                // SourceChan changes are not raised under their own name; only the two label
                // properties derived from that item are raised.
                if (di.Name == "SourceChan")
                {
                    this.SourceChan_CurrentChanged(di, e);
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
                    _container.RaiseItemErrored(new ListItemEventArgs<NMIAudioOutputChan>(this, e, di.Name));
                }
            }
        }

        /// <summary>
        /// Nothing is cached, so the label getters read the new source when the UI asks for them.
        /// </summary>
        private void SourceChan_CurrentChanged(IDataItem di, IDataItemChangeEventArgs e)
        {
            this.OnPropertyValueChanged("SrcChannelLabel");
            this.OnPropertyValueChanged("SrcDeviceLabel");
        }

        /// <summary>
        /// Two wrappers over the same AudioOutputChanData compare equal even when they are
        /// different objects.
        /// </summary>
        public override bool Equals(object obj)
        {
            bool ret = base.Equals(obj);
            if (!ret && typeof(NMIAudioOutputChan).IsInstanceOfType(obj))
            {
                NMIAudioOutputChan nmiObj = (NMIAudioOutputChan)obj;
                if (this.Chan == nmiObj.Chan)
                {
                    ret = true;
                }
            }
            return ret;
        }

        /// <summary>
        /// Matches Equals: wrappers over the same channel hash alike.
        /// </summary>
        public override int GetHashCode()
        {
            return this.Chan.GetHashCode();
        }

        /// <summary>
        /// Removes the handler only the first time; base.Unlink runs on every call.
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
