/*
 * Bindable list of input channel wrappers that mirrors a data-store collection. At construction it
 * wraps every channel, putting the null placeholder wherever the store holds null. After that it
 * follows Add, Remove and Replace notifications from the store. Lookups match on the wrapped
 * channel, and removing a wrapper unlinks it. Sorting can be turned off per list, and Unlink
 * detaches from the store's CollectionChanged event.
 */
using System;
using System.Collections.Specialized;
using Pro64ANetUtil;

namespace Pro64AnetNim.DataInterface.NetworkManager
{
    public class NMIAudioInputChanList : NMISortableBindingList<NMIAudioInputChan>
    {
        /// <summary>
        /// Set by the constructor; NMIAudioSlotInfo builds its lists with false.
        /// </summary>
        private bool _supportsSorting = true;
        protected override bool SupportsSortingCore
        {
            get { return _supportsSorting; }
        }

        private ObservableDataStoreCollectionBase _audioChanStore;

        /// <summary>
        /// chanStoreObj must be an ObservableCollection&lt;IDataStore&gt;, or the cast used to
        /// subscribe to it throws.
        /// </summary>
        public NMIAudioInputChanList(Pro64AnetNimApi apiObj, NetworkManagerInterface top, ObservableDataStoreCollectionBase chanStoreObj, bool sortable)
            : base(apiObj, top)
        {
            _supportsSorting = sortable;
            _audioChanStore = chanStoreObj;
            foreach (AudioInputChanData chan in chanStoreObj)
            {
                if (chan == null)
                {
                    this.Add(NetworkManagerInterface.nullAudioInChan);
                }
                else
                {
                    this.Add(new NMIAudioInputChan(this._api, top, chan, this));
                }
            }

            ((System.Collections.ObjectModel.ObservableCollection<IDataStore>)_audioChanStore).CollectionChanged += procCollectionChanged;
        }

        public override string ToString()
        {
            return this.Count.ToString() + " Channels";
        }

        public NMIAudioInputChan FindListItem(AudioInputChanData chanRef)
        {
            // Starts as the null placeholder, so a null or unknown channel yields nullAudioInChan
            // rather than a failed index.
            NMIAudioInputChan ret = NetworkManagerInterface.nullAudioInChan;

            int index = findItemIndex(chanRef);
            if (index != -1)
            {
                ret = this.Items[index];
            }
            return ret;
        }

        /// <summary>
        /// Linear search that calls Equals on each item's Chan. Returns -1 for a null argument or
        /// when no item matches.
        /// </summary>
        protected int findItemIndex(AudioInputChanData chanRef)
        {
            if (chanRef != null)
            {
                for (int i = 0; i < this.Count; ++i)
                {
                    if (this.Items[i].Chan.Equals(chanRef))
                    {
                        return i;
                    }
                }
            }
            return -1;
        }

        /// <summary>
        /// Skips null items and channels that are already wrapped, so a repeated Add notification
        /// does not create a second wrapper.
        /// </summary>
        protected virtual void AddEntry(AudioInputChanData item)
        {
            if (item != null && findItemIndex(item) == -1)
            {
                this.Add(new NMIAudioInputChan(this._api, this._top, item, this));
            }
        }

        /// <summary>
        /// Null channels and channels not in the list are ignored.
        /// </summary>
        protected virtual void RemoveEntry(AudioInputChanData item)
        {
            int index = findItemIndex(item);
            if (index > -1)
            {
                this.RemoveAt(index);
            }
        }

        /// <summary>
        /// Only the first item of each notification is read. Replace is handled as remove then add,
        /// so the new channel's wrapper is appended rather than placed at the old position. Move
        /// and Reset are not handled.
        /// </summary>
        protected void procCollectionChanged(object sender, NotifyCollectionChangedEventArgs e)
        {
            switch (e.Action)
            {
                case NotifyCollectionChangedAction.Add:
                    {
                        AddEntry((AudioInputChanData)e.NewItems[0]);
                        break;
                    }

                case NotifyCollectionChangedAction.Remove:
                    {
                        RemoveEntry((AudioInputChanData)e.OldItems[0]);
                        break;
                    }

                case NotifyCollectionChangedAction.Replace:
                    {
                        RemoveEntry((AudioInputChanData)e.OldItems[0]);
                        AddEntry((AudioInputChanData)e.NewItems[0]);
                        break;
                    }
            }
        }

        /// <summary>
        /// Unlinks each wrapper as it leaves the list, so it stops listening to its channel.
        /// </summary>
        protected override void OnRemovingItem(NMIAudioInputChan item, int index)
        {
            base.OnRemovingItem(item, index);

            item.Unlink();
        }

        /// <summary>
        /// Detaches from the store only once; base.Unlink runs on every call.
        /// </summary>
        internal override void Unlink()
        {
            if (!_unlinked)
            {
                ((System.Collections.ObjectModel.ObservableCollection<IDataStore>)_audioChanStore).CollectionChanged -= procCollectionChanged;
            }
            base.Unlink();
        }
    }
}
