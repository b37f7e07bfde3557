/*
 * Mirrors a DeviceDataList as a list of NMIDevice wrappers and raises DeviceExited when a listed
 * device leaves the network. The constructor wraps every store entry in order, then subscribes to
 * the store's CollectionChanged and to the API device list's DeviceExited, and both subscriptions
 * stay until Unlink. Store changes go through AddEntry and RemoveEntry, which find entries with
 * findThisListDev. Exit notices are queued on a dispatcher before listeners see them.
 */
using System;
using System.Collections.Specialized;
using System.Windows.Threading;
using Pro64ANetUtil;

namespace Pro64AnetNim.DataInterface.NetworkManager
{
    public class NMIDeviceList : NMISortableBindingList<NMIDevice>
    {
        public delegate void OnDeviceExitedDelegate(NMIDevice dev, int index);
        public event EventHandler<ListItemEventArgs<NMIDevice>> DeviceExited;

        protected DeviceDataList deviceStore;

        //Event Handler objects used to receive DeviceList Events.
        private CustomEventHandlerProxy _deviceExitedEventHandler;

        /// <summary>
        /// Sorting is off, so order follows the store at construction, with later additions
        /// appended.
        /// </summary>
        protected override bool SupportsSortingCore
        {
            get { return false; }
        }

        public NMIDeviceList(Pro64AnetNimApi apiObj, NetworkManagerInterface top, DeviceDataList deviceStoreObj, bool masterList, bool independentList) : base (apiObj, top)
        {
            deviceStore = deviceStoreObj;
            // Each store entry yields exactly one list entry, and a null entry becomes the shared
            // nullDevice placeholder rather than being skipped.
            foreach (DeviceData d in deviceStore)
            {
                if (d == null)
                {
                    Add(NetworkManagerInterface.nullDevice);
                }
                else
                {
                    Add(new NMIDevice(_api, top, d, this));
                }
            }
            deviceStore.CollectionChanged += new NotifyCollectionChangedEventHandler(deviceStore_CollectionChanged);

            //Subscribe to device events.
            _deviceExitedEventHandler = new CustomEventHandlerProxy(deviceList_DeviceExited);
            _api.DS.DeviceList.DeviceExited.AddEventHandler(_deviceExitedEventHandler);
        }

        protected virtual void AddEntry(DeviceData dev)
        {
            // Skips null and any device already wrapped, so a repeated add notice never creates a
            // second wrapper.
            if (dev != null && findThisListDev(dev) == -1)
            {
                Add(new NMIDevice(_api, _top, dev, this));
            }
        }

        protected virtual void RemoveEntry(DeviceData dev)
        {
            int index = findThisListDev(dev);
            if (index > -1) { RemoveAt(index); }
        }

        //Update NMIDevice lists only.  Any additions will be appended to end of list.
        protected void deviceStore_CollectionChanged(object sender, NotifyCollectionChangedEventArgs e)
        {
            // Only the first item of NewItems or OldItems is used, and Move and Reset fall through
            // with no change. A Replace removes the old wrapper and appends the new one, so that
            // device moves to the end.
            switch (e.Action)
            {
                case NotifyCollectionChangedAction.Add:
                    AddEntry((DeviceData)e.NewItems[0]);
                    break;
                case NotifyCollectionChangedAction.Remove:
                    RemoveEntry((DeviceData)e.OldItems[0]);
                    break;
                case NotifyCollectionChangedAction.Replace:
                    RemoveEntry((DeviceData)e.OldItems[0]);
                    AddEntry((DeviceData)e.NewItems[0]);
                    break;
            }
        }

        public override string ToString()
        {
            return Count.ToString() + " Devices";
        }

        protected int findThisListDev(DeviceData devRef)
        {
            // A linear search returns the first wrapper whose Dev equals devRef, and setting i to
            // Count ends the loop early. It returns -1 for null or no match.
            int index = -1;
            if (devRef != null) 
            {
                for (int i = 0; i < Count; i++)
                {
                    if (Items[i].Dev.Equals(devRef))
                    {
                        index = i;
                        i = Count;
                    }
                }
            }
            return index;
        }

        private void deviceList_DeviceExited(object sender, ICustomEventArgs e)
        {
            int index = findThisListDev(((DeviceExitedEventArgs)e).Device);
            if (index != -1)
            {
                OnDeviceExited(this[index], index);
            }
        }

        internal void OnDeviceExited(NMIDevice dev, int index)
        {
            // BeginInvoke queues doDeviceExited on the current thread's dispatcher, so listeners
            // run after this handler returns and receive the index found at exit time.
            Dispatcher dp = Dispatcher.CurrentDispatcher;
            OnDeviceExitedDelegate d = new OnDeviceExitedDelegate(doDeviceExited);
            dp.BeginInvoke(d, dev, index);
        }
        private void doDeviceExited(NMIDevice dev, int index)
        {
            //Trigger event for listeners.
            if (DeviceExited != null)
            {
                DeviceExited(this, new ListItemEventArgs<NMIDevice>(dev, index));
            }
        }

        protected override void OnRemovingItem(NMIDevice item, int index)
        {
            // Every removal, including RemoveEntry, passes through here, and the removed wrapper
            // is unlinked after base handling.
            base.OnRemovingItem(item, index);
            item.Unlink();
        }

        internal override void Unlink()
        {
            // The guard stops the two handlers from being removed twice, and base.Unlink runs
            // either way.
            if (!_unlinked)
            {
                deviceStore.CollectionChanged -= new NotifyCollectionChangedEventHandler(deviceStore_CollectionChanged);
                //Remove registered event handlers.
                _api.DS.DeviceList.DeviceExited.RemoveEventHandler(_deviceExitedEventHandler);
            }
            base.Unlink();
        }
    }
}
