/*
 * Keeps an ordered collection of child data stores that is itself a node in the data tree, with a
 * lookup dictionary that mirrors the list. The mode is fixed at construction. An owning collection
 * keys children by Instance and passes Init, InitComplete, validation, read-only state, change
 * flags, timer ticks and state serialization down to them. A link collection keys children by EHId
 * and never initialises or recurses into them. Init must run before InitComplete, and InsertItem
 * replays whichever of the two has already run on items added later. Root and device are found
 * later through handles that Init captures by walking up the Parent chain.
 */
using System;
using System.ComponentModel;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Security.Permissions;
using System.Xml;
using Pro64ANetUtil;

namespace Pro64AnetNim
{
    /// <summary>
    /// This class serves as the base for all specialized ObservableCollection classes
    /// used to contain the structure defining a Device Under Test (DUT).
    /// </summary>
    public abstract class ObservableDataStoreCollectionBase : CustomObservableCollection<IDataStore>, IDataStore
    {
        /// <summary>
        /// Listeners of this store register here. Child changes reach it through HandleEvent and
        /// OnDataItemChanged, and InitComplete renames it to FQName.
        /// </summary>
        protected CustomEvent         _dataItemChangeEvent  = new CustomEvent();
        /// <summary>
        /// Mirrors Items. Owned children are keyed by Instance.ToString() and links by
        /// EHId.ToString(). Dictionary.Add throws on a duplicate key before base.InsertItem runs,
        /// so a clashing child never reaches the list.
        /// </summary>
        private Dictionary<string, IDataStore> _childDataStores = new Dictionary<string, IDataStore>();
        /// <summary>
        /// Set once by the constructor and read by almost every member to choose between owning and
        /// link behaviour.
        /// </summary>
        private bool _childrenAreSymbolicLinks;
        /// <summary>
        /// Lets InsertItem give a child added after Init the same Init call its earlier siblings
        /// received.
        /// </summary>
        private bool _initStorePerformed;
        /// <summary>
        /// Lets InsertItem replay InitComplete for children added after it ran.
        /// </summary>
        private bool _storeInitCompletePerformed;
        /// <summary>
        /// Controls whether link children are subscribed to in InsertItem, and whether Unlink walks
        /// children at all.
        /// </summary>
        protected bool _observeChildEvents;
        private IDataStore    _parent;
        /// <summary>
        /// The Instance string of the nearest DeviceData at or above this node, captured in Init
        /// and used as the key into the root's DeviceList.
        /// </summary>
        protected object      _deviceHandle;
        /// <summary>
        /// The Handle of the RootDataStore at the top of the tree, captured in Init. It stays null
        /// if the top node is not a RootDataStore.
        /// </summary>
        protected object      _rootHandle;
        private string _name = "";
        /// <summary>Defines the URID unique id</summary>
        private Guid _id = Guid.NewGuid();




        /// <summary>
        /// The custom event that defines the DataItem changed event.
        /// Access the event through this property
        /// </summary>
        public CustomEvent DataItemChangedEvent
        {
            get { return _dataItemChangeEvent; }
        }

        /// <summary>
        /// The instance of the Parent data store
        /// or NULL if it is the root node
        /// </summary>
        public IDataStore                   Parent
        {
            get { return _parent; }
        }

        /// <summary>
        /// The numeric value identifying the instance number for this store. 
        /// For data store collections, returns -1 indicating this is NOT the instance
        /// node of an array of elements
        /// </summary>
        public int                          Instance
        {
            get { return -1; }
        }

        /// <summary>
        /// Returns a unique host identifier that is different
        /// from all other event handlers registered with CustomEvents.
        /// Needed to prevent accidental deregistration of the wrong event handler
        /// in some accidental circumstance.
        /// The E.H Id does not define if this node is a DataItemBase or a DataStore.
        /// That distinction is performed by the user code.
        /// </summary>
        public Guid EHId
        {
            get { return _id; }
        }

        /// <summary>
        /// Child data items are not supported by data store collections
        /// </summary>
        public Dictionary<string, IDataItem>    ChildDataItems
        {
            get { throw new NotSupportedException(); }
        }

        /// <summary>
        /// Returns a Dictionary providing access to all of the child data stores defined for this DataStore
        /// </summary>
        public Dictionary<string, IDataStore>    ChildDataStores
        {
            get { return _childDataStores; }
        }

        public object DeviceHandle
        {
            get { return _deviceHandle; }
        }

        /// <summary>
        /// Returns null when Init found no DeviceData above this node. Otherwise it first looks the
        /// handle up in the root's DeviceList. If that fails, for example while the device list is
        /// still being parsed, it walks the Parent chain to the nearest DeviceData.
        /// </summary>
        public IDataStore                   Device
        {
            get
            {
                IDataStore device = null;

                if (_deviceHandle != null)
                {
                    RootDataStore rds = (RootDataStore)Root;
                    if (null != rds)
                    {
                        rds.DeviceList.ChildDataStores.TryGetValue(_deviceHandle.ToString(), out device);
                    }
                    if (null == device)
                    {
                        // when parsing the device list we dont have a controller for the device - use fallback algo
                        IDataStore ds = this;
                        while (null != ds)
                        {
                            if (ds is DeviceData)
                            {
                                device = ds;
                                ds = null;
                            }
                            else
                                ds = ds.Parent;
                        }
                    }
                }
                return device;
            }
        }

        public object RootHandle
        {
            get { return _rootHandle; }
        }

        /// <summary>
        /// Returns null when Init found no RootDataStore at the top, or when the handle is not
        /// registered in RootDataStore.DataStores.
        /// </summary>
        public IDataStore                   Root
        {
            get
            {
                IDataStore root =  null;

                if (_rootHandle != null)
                    RootDataStore.DataStores.TryGetValue(_rootHandle, out root);
                return root;
            }
        }


        public ObservableDataStoreCollectionBase(string dsName, bool childrenAreLinks)
            : base()
        {
            _name = dsName;
            _childrenAreSymbolicLinks = childrenAreLinks;
        }


        /// <summary>
        /// Destructor: called when class is about to be discarded by the GC.
        /// The class will unlink itself from the tree if it is still connected
        /// </summary>
        ~ObservableDataStoreCollectionBase()
        {
            if (_parent != null)
                Unlink();
        }

        /// <summary>
        /// Detaches this node. In observing mode it unsubscribes from each child and unlinks owned
        /// children recursively. It then empties the lookup dictionary (but not Items), shuts down this
        /// store's event, and clears the parent and root handle. _deviceHandle is left as it was.
        /// </summary>
        public void Unlink()
        {
            if (_observeChildEvents)
            {
                foreach (IDataStore ds in _childDataStores.Values)
                {
                    ds.DataItemChangedEvent.RemoveEventHandler(this);
                    if (!_childrenAreSymbolicLinks)
                        ds.Unlink();
                }
            }
            _childDataStores.Clear();

            _dataItemChangeEvent.Shutdown();
            _parent = null;
            _rootHandle = null;
        }

        /// <summary>
        /// The order matters. The node first registers with its parent, then finds the root and
        /// nearest device through the new Parent link, then initialises owned children with this as
        /// their parent. Only after that does it set the flag, so that InsertItem replays Init for
        /// later additions.
        /// </summary>
        public virtual void Init(IDataStore parentRef)
        {
            _parent = parentRef;
            if (_parent != null)
                _parent.RegisterChildDataStore(this);

            // Climbs to the topmost ancestor. The root handle is taken only when that ancestor is
            // a RootDataStore.
            IDataStore ds = this;
            while (ds.Parent != null)
            {
                ds = ds.Parent;
            }
            if (ds is RootDataStore)
                _rootHandle = ((RootDataStore)ds).Handle;

            // The search starts at this node itself. A node that is a DeviceData therefore uses
            // its own Instance as the device handle.
            ds = this;
            while (null != ds)
            {
                if (ds is DeviceData)
                {
                    _deviceHandle = ds.Instance.ToString();
                    ds = null;
                }
                else
                    ds = ds.Parent;
            }

            if (!_childrenAreSymbolicLinks)
            {
                for (int i = 0; i < Count; i++)
                    Items[i].Init(this);
            }

            _initStorePerformed = true;
        }

        /// <summary>
        /// Must follow Init, because FQName depends on the Parent chain that Init sets up. Link
        /// children are skipped because their owners complete them.
        /// </summary>
        public virtual void InitComplete()
        {
            _dataItemChangeEvent.Name = FQName;

            if (!_childrenAreSymbolicLinks)
            {
                for (int i = 0; i < Count; i++)
                    Items[i].InitComplete();
            }

            _storeInitCompletePerformed = true;
        }

        /// <summary>
        /// Perform data validation on this ObservableCollection by validating
        /// the data in all member elements
        /// </summary>
        /// <returns>TRUE if data is good, FALSE if data is invalid</returns>
        public virtual bool ValidateData()
        {
            // Uses &= instead of a short-circuit test, so every owned child is validated even
            // after one fails. An empty or link collection reports true.
            bool isValid = true;

            if (!_childrenAreSymbolicLinks)
            {
                for (int i = 0; i < Count; i++)
                    isValid &= Items[i].ValidateData();
            }

            return isValid;
        }

        public void RegisterChildDataItem(IDataItem di)
        {
            throw new NotSupportedException();
        }

        /// <summary>
        /// Does nothing. This collection fills _childDataStores in InsertItem instead.
        /// </summary>
        public void RegisterChildDataStore(IDataStore ds)
        {
        }

        /// <summary>
        /// Null items are silently not inserted. For an owned child, the steps run in this order:
        /// Init replay (so Instance and parent are set), subscription, dictionary entry,
        /// InitComplete replay. Example: a child with Instance 3 added after Init gets Init(this)
        /// and the key "3". A link child is keyed by its EHId and subscribed only when observing.
        /// </summary>
        protected override void InsertItem(int index, IDataStore item)
        {
            if (item != null)
            {
                if (!_childrenAreSymbolicLinks)
                {
                    if (_initStorePerformed)
                        item.Init(this);

                    item.DataItemChangedEvent.AddEventHandler(this);
                    _childDataStores.Add(item.Instance.ToString(), item);

                    if (_storeInitCompletePerformed)
                        item.InitComplete();
                }
                else
                {
                    if (_observeChildEvents)
                        item.DataItemChangedEvent.AddEventHandler(this);
                    _childDataStores.Add(item.EHId.ToString(), item);
                }

                base.InsertItem(index, item);
            }
        }

        protected override void RemoveItem(int index)
        {
            // The handler is removed first in both modes, whether or not it was ever added.
            IDataStore ds = Items[index];
            ds.DataItemChangedEvent.RemoveEventHandler(this);

            if (!_childrenAreSymbolicLinks)
            {
                _childDataStores.Remove(ds.Instance.ToString());
                ds.DataItemChangedEvent.RemoveEventHandler(this);

                base.RemoveItem(index);

                // Unlinking happens only after base.RemoveItem, and only in owning mode. A linked
                // store stays attached to its real owner.
                ds.Unlink();
            }
            else
            {
                _childDataStores.Remove(ds.EHId.ToString());
                if (_observeChildEvents)
                    ds.DataItemChangedEvent.RemoveEventHandler(this);
                base.RemoveItem(index);
            }

        }

        /// <summary>
        /// True as soon as any owned child has a pending change. A link collection always reports
        /// false.
        /// </summary>
        public bool IsChangePending
        {
            get
            {
                if (!_childrenAreSymbolicLinks)
                {
                    for (int i = 0; i < Count; i++)
                    {
                        if (Items[i].IsChangePending)
                            return true;
                    }
                }
                return false;
            }
        }

        public void ClearPendingChange()
        {
            if (!_childrenAreSymbolicLinks)
            {
                for (int i = 0; i < Count; i++)
                    Items[i].ClearPendingChange();
            }
        }

        /// <summary>
        /// True only when every owned child is read-only, so an empty owning collection reports
        /// true. A link collection reads as false and ignores writes.
        /// </summary>
        public virtual bool ReadOnly
        {
            get 
            {
                if (!_childrenAreSymbolicLinks)
                {
                    for (int i = 0; i < Count; i++)
                    {
                        if (!Items[i].ReadOnly)
                            return false;
                    }
                    return true;
                }
                return false;
            }
            set
            {
                if (!_childrenAreSymbolicLinks)
                {
                    for (int i = 0; i < Count; i++)
                        Items[i].ReadOnly = value;
                }
            }
        }

        /// <summary>
        /// Linear scan that returns the first child with the given Instance, or null. The foreach
        /// casts every element to DataStore, so an element of another IDataStore type throws
        /// InvalidCastException.
        /// </summary>
        public virtual DataStore                    GetItem(int instance)
        {
            foreach (DataStore item in this)
            { 
                if (item.Instance == instance)
                    return item;
            }
            return null;
        }

        public string                               Name
        {
            get { return _name; }
            internal set { _name = value; }
        }

        /// <summary>
        /// The parent's path is prefixed, so this builds from the root down whenever the parents
        /// build theirs the same way. Example: root "/", then child "Devices" gives "/Devices/",
        /// and its child "Audio" gives "/Devices/Audio/".
        /// </summary>
        public string FQName
        {
            get
            {
                string result = "";
                if (Parent != null)
                    result = Parent.FQName + Name + "/";
                else
                    result = "/";
                return result;
            }
        }

        public override string ToString()
        {
            return FQName;
        }

        /// <summary>
        /// Callback from a child's CustomEvent. Both casts throw when the sender is not an
        /// IDataItem or the arguments are not IDataItemChangeEventArgs.
        /// </summary>
        public void HandleEvent(object sender, ICustomEventArgs e)
        {
           OnDataItemChanged((IDataItem)sender, (IDataItemChangeEventArgs)e);
        }

        /// <summary>
        /// This is the Event handler for all changes in the data tree
        /// This method will be invoked whenever a data tree change happens, and it simply passes
        /// the event on to the handlers registered with this store.
        /// </summary>
        public virtual void OnDataItemChanged(IDataItem di, IDataItemChangeEventArgs e)
        {
            DataItemChangedEvent.RaiseEventHandlers(di, e);
        }



        /// <summary>
        /// Serializes all of the elements of the tree, recursively
        /// Returns a ref to the current element
        /// </summary>
        /// <remarks>
        /// XmlNode does not provide a Add() method, so we cant use return val as before - instead use AppendChild()
        /// </remarks>
        public virtual XmlNode                   GetCurrentState(XmlDocument parentDoc)
        {
            // XmlDocument.CreateElement throws on a name that is not a valid XML name, such as the
            // empty default.
            XmlElement retNode = parentDoc.CreateElement(Name);
            XmlElement childNode = null;
            retNode.SetAttribute("Id", EHId.ToString());

            for (int i = 0; i < Count; i++)
            {
                childNode = null;

                // Owned children serialise their full state. Links give only a Link summary, so a
                // shared store is not written out twice.
                if (!_childrenAreSymbolicLinks)
                    childNode = (XmlElement)this[i].GetCurrentState(parentDoc);
                else
                    childNode = (XmlElement)this[i].GetLinkedItemSummary(parentDoc);

                // A placeholder keeps the element count equal to Count, so positions still match
                // the list.
                if (childNode == null)
                    childNode = parentDoc.CreateElement("Empty");
                retNode.AppendChild(childNode);
            }

            /* Add another node to this element state output that lists the
             * contents of our internal child data store lookup dictionary */
            childNode = parentDoc.CreateElement("Dictionary");
            XmlElement childEntry;
            foreach (string keyValue in _childDataStores.Keys)
            {
                childEntry = parentDoc.CreateElement("Entry");
                childEntry.InnerText = keyValue;
                childNode.AppendChild(childEntry);
            }
            retNode.AppendChild(childNode);
      
            return retNode;
        }

        /// <summary>
        /// Emits the path only, for use by a parent that holds this store as a link.
        /// </summary>
        public XmlNode GetLinkedItemSummary(XmlDocument parentDoc)
        {
            XmlElement node = parentDoc.CreateElement("Link");
            node.InnerText = FQName;
            return node;
        }

        /// <summary>
        /// Force the current value change event to be triggered for this DataItem.
        /// Used primarily for device discovery, where every device's state changes simultaneously.
        /// </summary>
        public void ForceCurrentChanged()
        {
            // Link collections do not force their children, because the owning collection is
            // expected to do that.
            if (!_childrenAreSymbolicLinks)
            {
                foreach (IDataStore ds in this.Items)
                    ds.ForceCurrentChanged();
            }
        }

        /// <summary>
        /// Child data items are not supported by data store collections.
        /// </summary>
        /// <param name="path">The path to the sub-data item</param>
        public IDataItem GetChildDataItem(params string[] path)
        {
            throw new NotSupportedException();
        }

        /// <summary>
        /// This searches the data tree for a child DataStore as specified by the
        /// provided 'path' value. The path value is an array of string identifiers
        /// indicating the required path to traverse towards the target ChildDataStore.
        /// If the node cannot be found, null is returned.
        /// </summary>
        /// <param name="path">path to the sub data store</param>
        /// <returns>The store, or null if no such store found</returns>
        public IDataStore GetChildDataStore(params string[] path)
        {
            // A null or empty path returns null, not this. Each step looks the next key up in the
            // current store's ChildDataStores. Example: GetChildDataStore("3") on an owning
            // collection returns the child whose Instance is 3.
            if (path != null && path.Length > 0)
            {
                IDataStore ds = this;

                for (int i = 0; i < path.Length; i++)
                {
                    if (!ds.ChildDataStores.TryGetValue(path[i], out ds))
                        return null;
                }
                return ds;
            }
            return null;
        }


        /// <summary>
        /// Carry the service timer tick to all DataStores and DataItems,
        /// which allows for time-based event detection such as message
        /// timeouts.
        /// </summary>
        public void ServiceTimerTick(DateTime currentTime)
        {
            if (!_childrenAreSymbolicLinks)
            {
                foreach (IDataStore ds in Items)
                    ds.ServiceTimerTick(currentTime);
            }
        }

        /// <summary>
        /// The object class for this collection type may need to override the .Equals()
        /// method.  We provide a basic override for IDataStore objects.
        /// </summary>
        public override bool Equals(object obj)
        {
            // Identity depends only on EHId, so two IDataStore objects with the same Guid compare
            // equal. This matches GetHashCode and is what list Contains and Remove rely on.
            bool isEqual = false;
            if (obj != null && obj is IDataStore)
            {
                IDataStore objAsDataStore = (IDataStore)obj;
                if (objAsDataStore.EHId == EHId)
                    isEqual = true;
            }
            return isEqual;
        }

        public override int GetHashCode()
        {
            return EHId.GetHashCode();
        }
    }
}
