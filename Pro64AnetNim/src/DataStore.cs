/*
 * Builds the hierarchical data tree, in which each DataStore holds named child data items and
 * child stores. A store subscribes to each child's change event and re-raises the changes on its
 * own event, so changes bubble up to the root. The root and the owning device are found through
 * handles stored during Init, using the static RootDataStore.DataStores map and the device list.
 * Stores get their parent through Init in top-down order and are then completed with InitComplete,
 * because names and lookups depend on the parent chain. SerialSlotInfo is one such store,
 * summarizing which port transmits on a serial slot and which ports receive it.
 */
using System;
using System.Collections.Generic;

using System.Xml;
using System.Xml.Schema;


using Pro64ANetCom.CtrlBusMsg;
using Pro64ANetUtil;

namespace Pro64AnetNim
{
    public class DataStore : DataItemBaseChangeEventHandler, IDataStore
    {

#region Hookup
        /// <summary>
        /// Set only by Init and cleared by Unlink; null marks the top of the tree.
        /// </summary>
        private IDataStore _parent;
        public IDataStore Parent
        {
            get
            {
                return _parent;
            }
        }

        /// <summary>
        /// Keyed by the child's Name; Dictionary.Add rejects duplicate names at registration.
        /// </summary>
        private Dictionary<string, IDataItem> _childDataItems = new Dictionary<string,IDataItem>();
        /// <summary>
        /// Collection of child data items.
        /// </summary>
        public Dictionary<string, IDataItem> ChildDataItems
        {
            get
            {
                return _childDataItems;
            }
        }

        private Dictionary<string, IDataStore> _childDataStores = new Dictionary<string,IDataStore>();
        /// <summary>
        /// Collection of child data stores.
        /// </summary>
        public Dictionary<string, IDataStore> ChildDataStores
        {
            get
            {
                return _childDataStores;
            }
        }

        /// <summary>
        /// Renamed to this store's FQName in InitComplete; until then it carries the fixed name
        /// "DataStore".
        /// </summary>
        private CustomEvent _dataItemChangeEvent = new CustomEvent("DataStore");
        /// <summary>
        /// This event will be raised for any data change in the tree/subtree rooted here.
        /// </summary>
        public CustomEvent DataItemChangedEvent
        {
            get
            {
                return _dataItemChangeEvent;
            }
        }


        /// <summary>
        /// Instance of the nearest DeviceData, which may be this store itself, as a decimal string;
        /// null when the store is not under a device.
        /// </summary>
        protected Object _deviceHandle;
        public Object DeviceHandle
        {
            get
            {
                return _deviceHandle;
            }
        }

        /// <summary>
        /// The device that this belongs to
        /// </summary>
        public IDataStore Device
        {
            get
            {
                // First tries the device list's children under the handle string; if that finds
                // nothing, walks the Parent chain to the nearest DeviceData. Returns null when no
                // device handle was set.
                IDataStore dd = null;

                if (_deviceHandle != null)
                {
                    RootDataStore root = (RootDataStore)Root;

                    if(root != null)
                    {
                        root.DeviceList.ChildDataStores.TryGetValue(_deviceHandle.ToString(), out dd);
                    }

                    if (dd == null)
                    {
                        IDataStore ds = this;
                        while (ds != null)
                        {
                            if (ds is DeviceData)
                            {
                                dd = ds;
                                ds = null;
                            }
                            else
                            {
                                ds = ds.Parent;
                            }
                        }
                    }

                }

                return dd;
            }
        }

        /// <summary>
        /// Key into the static RootDataStore.DataStores map; null until Init finds a RootDataStore
        /// at the top, and null again after Unlink.
        /// </summary>
        protected Object _rootHandle;
        public Object RootHandle
        {
            get
            {
                return _rootHandle;
            }
        }

        public IDataStore Root
        {
            get
            {
                IDataStore root = null;

                // Resolved on every access, so a root that is no longer registered in the map
                // yields null.
                if (_rootHandle != null)
                {
                    RootDataStore.DataStores.TryGetValue(_rootHandle, out root);
                }

                return root;
            }
        }

        private string _name = "";
        private int _instance;

        public int Instance
        {
            get
            {
                return _instance;
            }
        }

        public DataStore(string dsName)
        {
            _name = dsName;
            // -1 means no instance, so Name carries no numeric suffix.
            _instance = -1;
        }

        public DataStore(string dsName, int instance)
        {
            _name = dsName;
            _instance = instance;
        }

        /// <summary>
        /// This data store's destructor/finalizer.
        /// </summary>
        ~DataStore()
        {
            // Runs on the finalizer thread; a store with no parent, already unlinked or a root, is
            // skipped.
            if (_parent != null)
            {
                Unlink();
            }
        }

        /// <summary>
        /// Unlink this data store from its parents and children.
        /// This should help the GC clean-up.
        /// </summary>
        public void Unlink()
        {
            // Each child is detached from this store's handler before it is unlinked in turn, so
            // no store in the subtree keeps forwarding changes upward.
            foreach (IDataItem child in this.ChildDataItems.Values)
            {
                child.DataItemChangedEvent.RemoveEventHandler(this);
                child.Unlink();
            }

            this.ChildDataItems.Clear();

            foreach (IDataStore child in this.ChildDataStores.Values)
            {
                child.DataItemChangedEvent.RemoveEventHandler(this);
                child.Unlink();
            }

            this.ChildDataStores.Clear();

            // This store's own event is shut down last; the parent and root handle are then
            // cleared, so Root returns null afterwards.
            _dataItemChangeEvent.Shutdown();

            _parent = null;
            _rootHandle = null;
        }

        public virtual void Init(IDataStore parentRef)
        {
            // Registering with the parent subscribes the parent to this store's changes; the
            // parent's own Init must already have run, or the walk below stops short of the root.
            _parent = parentRef;
            if (_parent != null)
            {
                _parent.RegisterChildDataStore(this);
            }

            IDataStore ds = this;
            while(ds.Parent != null)
            {
                ds = ds.Parent;
            }

            // The root handle is taken only when the topmost ancestor is a RootDataStore; a
            // detached subtree keeps a null handle.
            if (ds is RootDataStore)
            {
                _rootHandle = ((RootDataStore)ds).Handle;
            }

            ds = this;

            // The walk starts at this store, so a DeviceData records its own instance.
            while (ds != null)
            {
                if (ds is DeviceData)
                {
                    _deviceHandle = ds.Instance.ToString();
                    ds = null;
                }
                else
                {
                    ds = ds.Parent;
                }
            }
        }

        public virtual void InitComplete()
        {
            // FQName is final only once all ancestors are linked, so the event is renamed here and
            // not in the constructor.
            _dataItemChangeEvent.Name = FQName;

            // Only child data items are completed here; child stores need their own InitComplete
            // call.
            foreach (IDataItem di in _childDataItems.Values)
            {
                di.InitComplete();
            }
        }

        public virtual bool ValidateData()
        {
            bool valid = true;

            foreach (IDataStore child in _childDataStores.Values)
            {
                // &= does not short-circuit: every child is validated even after one fails, and
                // the result is true only if all pass.
                valid &= child.ValidateData();
            }

            foreach (IDataItem child in _childDataItems.Values)
            {
                valid &= child.ValidateData();
            }

            return valid;
        }

#endregion

#region Data State/Access

        public bool IsChangePending
        {
            get
            {
                // True as soon as any descendant has a pending change; an empty store reports
                // false.
                foreach (IDataStore child in _childDataStores.Values)
                {
                    if (child.IsChangePending == true)
                    {
                        return true;
                    }
                }

                foreach (IDataItem child in _childDataItems.Values)
                {
                    if (child.IsChangePending == true)
                    {
                        return true;
                    }
                }

                return false;
            }
        }

        public void ClearPendingChange()
        {
            // Recurses through the whole subtree, child stores before items.
            foreach (IDataStore child in _childDataStores.Values)
            {
                child.ClearPendingChange();
            }

            foreach (IDataItem child in _childDataItems.Values)
            {
                child.ClearPendingChange();
            }
        }

        public void RegisterChildDataItem(IDataItem di)
        {
            // This store's OnDataItemChanged re-raises the child's changes on its own event, which
            // is how changes travel upward.
            di.DataItemChangedEvent.AddEventHandler(this);
            _childDataItems.Add(di.Name, di);
        }

        public void RegisterChildDataStore(IDataStore ds)
        {
            ds.DataItemChangedEvent.AddEventHandler(this);
            _childDataStores.Add(ds.Name, ds);
        }

        public virtual bool ReadOnly
        {
            // Read-only only when every descendant is; an empty store reports true.
            get
            {
                foreach (IDataStore child in _childDataStores.Values)
                {
                    if (child.ReadOnly == false)
                    {
                        return false;
                    }
                }

                foreach (IDataItem child in _childDataItems.Values)
                {
                    if (child.ReadOnly == false)
                    {
                        return false;
                    }
                }

                return true;
            }

            set
            {
                // Setting pushes the same value to every descendant.
                foreach (IDataStore child in _childDataStores.Values)
                {
                    child.ReadOnly = value;
                }

                foreach (IDataItem child in _childDataItems.Values)
                {
                    child.ReadOnly = value;
                }
            }
        }

#endregion

#region External Tree Stuff

        /// <summary>
        /// The name of this data store.
        /// </summary>
        public string Name
        {
            get
            {
                String name = _name;

                // The instance is appended as four uppercase hex digits, so name "SerialSlot" with
                // instance 10 gives "SerialSlot_000A".
                if(_instance > -1)
                {
                    name += "_" + _instance.ToString("X4");
                }

                return name;
            }

            internal set
            {
                _name = value;
            }
        }

        /// <summary>
        /// The fully qualified address of this data store.
        /// </summary>
        public string FQName
        {
            get
            {
                string name = "";
                // Built recursively with a trailing slash: the root gives "/", its child "A" gives
                // "/A/", and A's child "B" gives "/A/B/".
                if (Parent != null)
                {
                    name = Parent.FQName + Name + "/";
                }
                else
                {
                    name = "/";
                }
                return name;
            }
        }

        /// <summary>
        /// Return a string representation of this data store
        /// </summary>
        /// <returns>The the fully qualified path of this data store.</returns>
        public override String ToString()
        {
            return this.FQName;
        }

        public override void OnDataItemChanged(IDataItem di, IDataItemChangeEventArgs e)
        {
            // Forwards every change from a child unchanged, so each ancestor's event sees changes
            // from its whole subtree.
            DataItemChangedEvent.RaiseEventHandlers(di, e);
        }

        virtual public XmlNode GetCurrentState(XmlDocument parentDoc)
        {
            XmlElement ele = parentDoc.CreateElement(Name);
            // The Id attribute holds EHId; child item elements come before child store elements.
            ele.SetAttribute("Id", EHId.ToString());

            foreach (IDataItem child in _childDataItems.Values)
            {
                ele.AppendChild(child.GetCurrentState(parentDoc));
            }

            foreach (IDataStore child in _childDataStores.Values)
            {
                ele.AppendChild(child.GetCurrentState(parentDoc));
            }

            return ele;
        }

        public XmlNode GetLinkedItemSummary(XmlDocument parentDoc)
        {
            XmlElement ele = parentDoc.CreateElement("Link");

            ele.SetAttribute("Id", EHId.ToString());
            // A link records only the Id and the FQName, not the subtree's values.
            ele.InnerText = FQName;

            return ele;
        }

#endregion

        public void ForceCurrentChanged()
        {
            foreach (IDataItem child in _childDataItems.Values)
            {
                (child).ForceCurrentChanged();
            }

            foreach (IDataStore child in _childDataStores.Values)
            {
                child.ForceCurrentChanged();
            }
        }


        public void ServiceTimerTick(DateTime currentTime)
        {
            // The same time value is passed to every item and store in the subtree.
            foreach (IDataItem child in _childDataItems.Values)
            {
                child.ServiceTimerTick(currentTime);
            }

            foreach (IDataStore child in _childDataStores.Values)
            {
                child.ServiceTimerTick(currentTime);
            }
        }

        public IDataItem GetChildDataItem(params string[] path)
        {
            if (path != null && path.Length > 0)
            {
                // All segments but the last name child stores and the last names the item, so
                // ("A", "B", "Label") walks store A, then B, and returns B's item Label.
                int len = path.Length - 1;

                IDataStore iter = this;
                IDataItem di = null;

                for (int i = 0; i < len; i++)
                {
                    // Any missing segment ends the lookup with null; a null or empty path also
                    // yields null.
                    if (!iter.ChildDataStores.TryGetValue(path[i], out iter))
                    {
                        return null;
                    }
                }

                if (!iter.ChildDataItems.TryGetValue(path[len], out di))
                {
                    return null;
                }

                return di;
            }

            return null;
        }

        public IDataStore GetChildDataStore(params string[] path)
        {
            if (path != null && path.Length > 0)
            {
                IDataStore iter = this;

                // Every segment names a store, so a one-element path returns a direct child.
                for (int i = 0; i < path.Length; i++)
                {
                    if (!iter.ChildDataStores.TryGetValue(path[i], out iter))
                    {
                        return null;
                    }
                }

                return iter;
            }

            return null;
        }
    }

    /// <summary>
    /// Summary of one serial slot: the port and device that transmit on it, its data type and the
    /// ports that receive it, all recomputed from the whole tree by PopulateData.
    /// </summary>
    public class SerialSlotInfo : DataStore
    {
        private int id;

        private ReadOnlyDataItem<VDCDataType> dataType;
        public ReadOnlyDataItem<VDCDataType> DataType
        {
            get { return dataType; }
        }

        private ReadOnlyDataItem<DeviceData> txDevice;
        public ReadOnlyDataItem<DeviceData> TxDevice
        {
            get { return txDevice; }
        }

        private ReadOnlyDataItem<VDCPortData> txPort;
        public ReadOnlyDataItem<VDCPortData> TxPort
        {
            get { return txPort; }
        }

        private ObservableDataStoreLinkCollection rxPortList;
        public ObservableDataStoreLinkCollection RxPortList
        {
            get { return rxPortList; }
        }

        public int Id
        {
            get{ return id;}
        }

        public SerialSlotInfo(int slotId) : base("SerialSlot", slotId)
        {
            this.id = slotId;
        }

        public override void Init(IDataStore parent)
        {
            rxPortList = new ObservableDataStoreLinkCollection("RxPorts");
            // The items are created first so they exist when ResetData runs, before base.Init.
            dataType = new ReadOnlyDataItem<VDCDataType>( "DataType", this, VDCDataType.UNDEFINED_SERIAL_PORT_TYPE);
            txDevice = new ReadOnlyDataItem<DeviceData>("TxDevice", this, null);
            txPort = new ReadOnlyDataItem<VDCPortData>("TxPort", this, null);

            this.ResetData();
            base.Init(parent);

            // The collection is initialized after base.Init, so this store's parent and root
            // handle are already set.
            RxPortList.Init(this);
        }

        public override void InitComplete()
        {
            base.InitComplete();

            RxPortList.InitComplete();

            // Populating happens here rather than in Init because it needs Root, which is set only
            // once Init has linked this store.
            this.PopulateData();
        }

        public void ResetData()
        {
            dataType.CurrentValue = VDCDataType.UNDEFINED_SERIAL_PORT_TYPE;
            txDevice.CurrentValue = null;
            txPort.CurrentValue = null;
            rxPortList.Clear();
        }

        public void PopulateData()
        {
            List<VDCPortData> ports = new List<VDCPortData>();

            // Every call starts from an empty summary, so stale owners and recipients never
            // survive a refresh.
            ResetData();

            // Id is cast to byte, so only its low eight bits are used; Id 256 searches slot 0.
            ports = SlotUtil.FindVDCSlotOwners((RootDataStore)Root, (byte)this.Id);

            // Only the first owner found is recorded as the transmitter, and its device, port type
            // and port are taken together.
            if (ports.Count > 0)
            {
                txDevice.CurrentValue = (DeviceData) ports[0].Device;
                dataType.CurrentValue = ports[0].PortType.CurrentValue;
                txPort.CurrentValue = ports[0];
            }

            ports = SlotUtil.FindVDCSlotRecipients((RootDataStore)Root, (byte)this.Id);

            foreach (var port in ports)
            {
                rxPortList.Add(port);
            }
        }

        public void RemoveDeviceReferences(DeviceData dev)
        {
            // The transmitting device and port are cleared independently, each only when it
            // belongs to the removed device.
            if (txDevice.CurrentValue == dev)
            {
                txDevice.CurrentValue = null;
                dataType.CurrentValue = VDCDataType.UNDEFINED_SERIAL_PORT_TYPE; 
            }

            if (txPort.CurrentValue != null && txPort.CurrentValue.Device == dev)
            {
                txPort.CurrentValue = null;
            }

            // Remove any ports of the device from the RxPortList
            for(int i = rxPortList.Count - 1; i > -1; i--)
            {
                // The loop runs backward so that RemoveAt never shifts an entry not yet checked.
                if (rxPortList[i].Device == dev)
                {
                    rxPortList.RemoveAt(i);
                }
            }
        }
    }

}
