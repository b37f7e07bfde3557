using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.IO;
using System.Linq;
using System.Runtime.Serialization.Formatters.Binary;
using System.Windows.Threading;
using Pro64ANetUtil;

namespace Pro64AnetNim.DataInterface.NetworkManager
{
    /// <summary>
    /// Network manager interface property changed event arguments
    /// </summary>
    public class NMIPropertyChangedEventArgs : PropertyChangedEventArgs
    {
        private Pro64ANetUtil.ApiErrorId _propertyError;
        private object _propertyPendingValue;

        /// <summary>
        /// Error id of last change attempt
        /// </summary>
        public Pro64ANetUtil.ApiErrorId ErrorId
        {
            get
            {
                return _propertyError;
            }
        }

        /// <summary>
        ///  Initializes a new instance of PropertyChangedEventArgs class
        /// </summary>
        /// <param name="propName">
        /// Name of the property that changed:
        ///     - NMI property name
        /// </param>
        /// <param name="propError">
        /// Error id from last change attempt:
        ///     - Pro64AnetUtil.ApiErrorId enumerated type
        /// </param>
        /// <param name="pendingValue">
        /// Pending value of the last change attempt:
        ///     - System.Object type
        /// </param>
        public NMIPropertyChangedEventArgs(string propName, Pro64ANetUtil.ApiErrorId propError, object pendingValue) : base(propName)
        {
            _propertyError = propError;
            _propertyPendingValue = pendingValue;
        }

        /// <summary>
        ///  Initializes a new instance of PropertyChangedEventArgs class
        /// </summary>
        /// <param name="propName">
        /// Name of the property that changed:
        ///     - NMI property name
        /// </param>
        public NMIPropertyChangedEventArgs(string propName) : base(propName)
        {
        }
    }

    /// <summary>
    /// Network manager interface class base data-type
    /// </summary>
    public abstract class NMIBase : IDataItemChangedEventHandler, INotifyPropertyChanged
    {
        /// <summary>
        /// Property change notification handler
        /// </summary>
        public event PropertyChangedEventHandler PropertyChanged;

        /// <summary>
        /// Property change error notification handler
        /// </summary>
        public event EventHandler<NMIPropertyChangedEventArgs> PropertyErrored;

        /// <summary>
        /// API base object
        /// </summary>
        protected Pro64AnetNimApi _api;
        /// <summary>
        /// Top level NMI object
        /// </summary>
        protected NetworkManagerInterface _top;
        /// <summary>
        /// Unlinked flag
        /// </summary>
        protected bool _unlinked;

        /// <summary>
        /// NmiState value while the interface works offline
        /// </summary>
        public const ApiExecMode NMI_STATE_OFFLINE = ApiExecMode.API_EXEC_LOCAL_MODE;

        /// <summary>
        /// Unique object id
        /// </summary>
        public Guid EHId { get { return _ehId; } }
        private Guid _ehId = Guid.NewGuid();

        /// <summary>
        /// Class constructor
        /// </summary>
        /// <param name="api">
        ///     - Pro64AnetNimApi object
        /// </param>
        /// <param name="top">
        ///     - NetworkManagerInterface object
        /// </param>
        public NMIBase(Pro64AnetNimApi api, NetworkManagerInterface top)
        {
            _api = api;
            _top = top;
        }

        /// <summary>
        /// Destructor
        /// </summary>
        ~NMIBase()
        {
            if (!_unlinked) Unlink();

            _api = null;
            _top = null;
        }

        /// <summary>
        /// Property value changed handler
        /// </summary>
        /// <param name="info">
        /// Name of the NMI property that changed
        /// </param>
        protected virtual void OnPropertyValueChanged(string info)
        {
            Dispatcher dispatch = Dispatcher.CurrentDispatcher;
            RaisePropertyChangedEventDelegate raiseEventDelegate = new RaisePropertyChangedEventDelegate(raisePropertyChangedEvent);
            dispatch.BeginInvoke(raiseEventDelegate, new object[] { info, null });
        }

        /// <summary>
        /// Property value errored handler
        /// </summary>
        /// <param name="info">
        /// Name of the NMI property that errored
        /// </param>
        /// <param name="diData">
        /// Data item change event data of the failed update
        /// </param>
        protected virtual void OnPropertyErrored(string info, IDataItemChangeEventArgs diData)
        {
            Dispatcher dispatch = Dispatcher.CurrentDispatcher;
            RaisePropertyChangedEventDelegate raiseEventDelegate = new RaisePropertyChangedEventDelegate(raisePropertyChangedEvent);
            dispatch.BeginInvoke(raiseEventDelegate, new object[] { info, diData });
        }

        /// <summary>
        /// Event interface to methods that communicate that a property has changed value
        /// </summary>
        /// <param name="propertyName">
        /// Name of the NMI property that changed
        /// </param>
        /// <param name="diData">
        /// Data item change event data, null if the change did not fail
        /// </param>
        public delegate void RaisePropertyChangedEventDelegate(string propertyName, IDataItemChangeEventArgs diData);
        private void raisePropertyChangedEvent(string propertyName, IDataItemChangeEventArgs diData)
        {
            try
            {
                if (PropertyChanged != null)
                {
                    PropertyChanged(this, new PropertyChangedEventArgs(propertyName));
                }
                if (PropertyErrored != null && diData != null)
                {
                    PropertyErrored(this, new NMIPropertyChangedEventArgs(propertyName, diData.ErrorId, diData.PendingValue));
                }
            }
            catch (Exception)
            { 
                throw; 
            }
        }

        /// <summary>
        /// Provides an interface to a class method that is called upon the event that the definition for this
        /// implementation has been met and the left-right data item has changed
        /// </summary>
        /// <param name="sender">
        /// Left-right object which has generated the event trigger
        /// </param>
        /// <param name="e">
        /// Event parameters associated with the event trigger
        /// </param>
        public void HandleEvent(object sender, ICustomEventArgs e)
        {
            OnDataItemChanged((Pro64ANetUtil.IDataItem)sender, (IDataItemChangeEventArgs)e);
        }
        /// <summary>
        /// Provides an interface to a class method that is called upon the event that the definition for this
        /// implementation has been met and the left-right data item has changed
        /// </summary>
        /// <param name="sender">
        /// Left-right object which has generated the event trigger
        /// </param>
        /// <param name="e">
        /// Event parameters associated with the event trigger
        /// </param>
        public abstract void OnDataItemChanged(Pro64ANetUtil.IDataItem sender, IDataItemChangeEventArgs e);

        /// <summary>
        ///  Determines whether the specified obj is equal to the current object.
        /// </summary>
        /// <param name="obj">
        /// The object to compare with the current object.
        /// </param>
        /// <returns>
        /// true if the specified obj is equal to the current object; otherwise, false.
        /// </returns>
        public override bool Equals(object obj)
        {
            Boolean retVal = false;
            try
            {
                if ((obj != null) && (obj is ICustomEventHandler) && (this.EHId == ((ICustomEventHandler)obj).EHId))
                {
                    retVal = true;
                }
            }
            catch
            { }

            return retVal;
        }

        /// <summary>
        ///  Serves as a hash function for a particular type.
        /// </summary>
        /// <returns>
        /// A hash code for the current Object.
        /// </returns>
        public override int GetHashCode()
        {
            return EHId.GetHashCode();
        }

        internal virtual void Unlink()
        {
            _unlinked = true;
        }
    } // public class NMIBase

    /// <summary>
    /// Network manager interface custom binding list class base
    /// </summary>
    /// <typeparam name="T">
    /// List item data type
    /// </typeparam>
    public class CustomBindingList<T> : BindingList<T>
    {
        /// <summary>
        /// Item adding event handler
        /// </summary>
        public event EventHandler<ListItemEventArgs<T>> AddingItem;
        /// <summary>
        /// Item removing event handler
        /// </summary>
        public event EventHandler<ListItemEventArgs<T>> RemovingItem;
        /// <summary>
        /// Pre list change event handler
        /// </summary>
        public event EventHandler<ListChangedEventArgs> PreListChanged;
        /// <summary>
        /// Post list change event handler
        /// </summary>
        public event EventHandler<ListChangedEventArgs> PostListChanged;
        /// <summary>
        /// Item errored event handler
        /// </summary>
        public event EventHandler<ListItemEventArgs<T>> ItemErrored;

        /// <summary>
        /// Saves the current list to a file
        /// </summary>
        /// <param name="filename">
        /// Filename to save
        /// </param>
        public void Save(string filename)
        {
            BinaryFormatter binFormat = new BinaryFormatter();

            using (FileStream fstrm = new FileStream(filename, FileMode.Create))
            {
                binFormat.Serialize(fstrm, this.Items);
            }
        }
        /// <summary>
        /// Load the current list from a file
        /// </summary>
        /// <param name="filename">
        /// Filename to load 
        /// </param>
        public void Load(string filename)
        {
            ClearItems();
            if (File.Exists(filename))
            {
                BinaryFormatter binFormat = new BinaryFormatter();

                using (FileStream fstrm = new FileStream(filename, FileMode.Open))
                {
                    ((List<T>)Items).AddRange((IEnumerable<T>)binFormat.Deserialize(fstrm));
                }
            }
            OnListChanged(new ListChangedEventArgs(ListChangedType.Reset, -1));
        }

        /// <summary>
        /// Insert item method
        /// </summary>
        /// <param name="index">
        /// Insertion position 
        /// </param>
        /// <param name="item">
        /// Item being inserted
        /// </param>
        protected override void InsertItem(int index, T item)
        {
            OnAddingItem(item, index);
            base.InsertItem(index, item);
        }

        /// <summary>
        /// Inserting item notification handler
        /// </summary>
        /// <param name="item">
        /// Item being inserted
        /// </param>
        /// <param name="index">
        /// Insertion position 
        /// </param>
        protected virtual void OnAddingItem(T item, int index)
        {
            if (AddingItem != null)
            {
                AddingItem(this, new ListItemEventArgs<T>(item, index));
            }
        }

        /// <summary>
        /// Remove item method
        /// </summary>
        /// <param name="index">
        /// Position of item being removed 
        /// </param>
        protected override void RemoveItem(int index)
        {
            OnRemovingItem(Items[index], index);
            base.RemoveItem(index);
        }

        /// <summary>
        /// Removing item notification handler
        /// </summary>
        /// <param name="item">
        /// Item being removed
        /// </param>
        /// <param name="index">
        /// Position of item being removed 
        /// </param>
        protected virtual void OnRemovingItem(T item, int index)
        {
            if (RemovingItem != null)
            {
                RemovingItem(this, new ListItemEventArgs<T>(item, index));
            }
        }

        /// <summary>
        /// Clear list method
        /// </summary>
        public void Clear()
        {
            while (Count != 0)
            {
                RemoveAt(Count - 1);
            }
        }

        //Raised before the list change event
        protected virtual void OnPreListChanged(ListChangedEventArgs e)
        {
            if (PreListChanged != null) { PreListChanged(this, e); };
        }
        
        protected override void OnListChanged(ListChangedEventArgs e)
        {
            OnPreListChanged(e);
            base.OnListChanged(e);
            OnPostListChanged(e);
        }

        protected virtual void OnPostListChanged(ListChangedEventArgs e)
        {
            if (PostListChanged != null) { PostListChanged(this, e); };
        }

        protected virtual void OnItemErrored(ListItemEventArgs<T> e)
        {
            if (ItemErrored != null) { ItemErrored(this, e); };
        }

        public void RaiseItemErrored(ListItemEventArgs<T> e)
        {
            OnItemErrored(e);
        }
    }

    /// <summary>
    /// Network manager interface sortable binding list class base
    /// </summary>
    /// <typeparam name="T">
    /// List item data type
    /// </typeparam>
    public class SortableBindingList<T> : CustomBindingList<T>
    {
        private bool autoSortList = false;
        private bool forceSortList = false;
        private bool listNeedsSort = false;
        private PropertyDescriptor sortPropertyCore;
        private ListSortDirection sortDirection;

        /// <summary>
        /// Gets or sets whether the list is sorted automatically or manually. Automatically 
        /// sorting the list upon every insert may affect the speed of an insert operation negatively, 
        /// therefore AutoSortList is set to false by default.
        /// </summary>
        public bool AutoSortList
        {
            get { return this.autoSortList; }
            set { this.autoSortList = value; }
        }

        #region BindingList Interface implementation

        protected override bool SupportsSortingCore
        {
            get { return true; }
        }

        protected override PropertyDescriptor SortPropertyCore
        {
            get { return this.sortPropertyCore; }
        }

        protected override ListSortDirection SortDirectionCore
        {
            get { return this.sortDirection; }
        }

        protected override bool IsSortedCore
        {
            get { return this.SortPropertyCore != null; }
        }

        protected override void ApplySortCore(PropertyDescriptor property, ListSortDirection direction)
        {
            List<T> itemsList = this.Items as List<T>;
            if (itemsList != null)
            {
                this.OnSort(itemsList, property.Name, direction);
                this.sortPropertyCore = property;
                this.sortDirection = direction;
            }
            else
            {
                this.RemoveSortCore();
            }
            this.listNeedsSort = false;
            this.OnListChanged(new ListChangedEventArgs(ListChangedType.Reset, -1));
        }

        #endregion BindingList Interface implementation

        #region Public interface

        /// <summary>
        /// Forces the last applied sort to be applied again when the list is next sorted
        /// </summary>
        public void ApplySort()
        {
            if (this.IsSortedCore)
            {
                this.forceSortList = true;
            }
        }

        /// <summary>
        /// Sorts the list - only sorts the list if required: i.e. if the AutoSortList or the 
        /// forceSortList properties are set to true
        /// </summary>
        protected void DoSort()
        {
            if (this.forceSortList || (this.autoSortList && this.listNeedsSort))
            {
                if (this.IsSortedCore)
                {
                    this.ApplySortCore(this.SortPropertyCore, this.SortDirectionCore);
                }
            }
        }

        #endregion Public interface

        #region Helpers

        /// <summary>
        /// Does the list sorting - by default sorts the list physically. Override to provide alternative 
        /// sorting implementation.
        /// </summary>
        /// <param name="list">List to sort</param>
        /// <param name="propertyName">Name of the property to sort with</param>
        /// <param name="direction">Ascending or Descending</param>
        protected virtual void OnSort(List<T> list, string propertyName, ListSortDirection direction)
        {
            var propDescComp = new PropertyComparer<T>(propertyName, direction);
            list.Sort(propDescComp);
        }

        protected override void RemoveSortCore()
        {
            this.sortPropertyCore = null;
        }

        /// <summary>
        /// List changed notification, flags the list for sorting when the sort property of an item changes
        /// </summary>
        /// <param name="e">List change event parameters</param>
        protected override void OnListChanged(ListChangedEventArgs e)
        {
            base.OnListChanged(e);
            if (e.ListChangedType == ListChangedType.ItemChanged && e.PropertyDescriptor != null && this.IsSortedCore)
            {
                if (e.PropertyDescriptor.Name == this.SortPropertyCore.Name)
                {
                    this.listNeedsSort = true;
                }
            }
        }

        protected override void InsertItem(int index, T item)
        {
            base.InsertItem(index, item);
            if (this.IsSortedCore)
                this.listNeedsSort = true;
        }

        #endregion Helpers
    } // public class SortableBindingList<T> : BindingList<T>

    /// <summary>
    /// Network manager interface sortable binding list class base
    /// </summary>
    /// <typeparam name="T">
    /// List item data type
    /// </typeparam>
    public abstract class NMISortableBindingList<T> : SortableBindingList<T>, IDataItemChangedEventHandler
    {
        protected Pro64AnetNimApi _api;
        protected NetworkManagerInterface _top;
        protected bool _unlinked;

        /// <summary>
        /// Unique object id
        /// </summary>
        public Guid EHId { get { return _ehId; } }
        private Guid _ehId = Guid.NewGuid();

        /// <summary>
        /// Class constructor
        /// </summary>
        /// <param name="apiObj">
        ///     - Pro64AnetNimApi object
        /// </param>
        /// <param name="top">
        ///     - NetworkManagerInterface object
        /// </param>
        public NMISortableBindingList(Pro64AnetNimApi apiObj, NetworkManagerInterface top)
        {
            _api = apiObj;
            _top = top;
        }

        /// <summary>
        /// Destructor
        /// </summary>
        ~NMISortableBindingList()
        {
            if (!_unlinked) Unlink();

            _api = null;
            _top = null;
        }

        /// <summary>
        /// Provides an interface to a class method that is called upon the event that the definition for this
        /// implementation has been met and the left-right data item has changed
        /// </summary>
        /// <param name="sender">
        /// Left-right object which has generated the event trigger
        /// </param>
        /// <param name="e">
        /// Event parameters associated with the event trigger
        /// </param>
        public void HandleEvent(object sender, ICustomEventArgs e)
        {
            OnDataItemChanged((Pro64ANetUtil.IDataItem)sender, (IDataItemChangeEventArgs)e);
        }

        /// <summary>
        /// Provides an interface to a class method that is called upon the event that the definition for this
        /// implementation has been met and the left-right data item has changed
        /// </summary>
        /// <param name="sender">
        /// Left-right object which has generated the event trigger
        /// </param>
        /// <param name="e">
        /// Event parameters associated with the event trigger
        /// </param>
        public virtual void OnDataItemChanged(Pro64ANetUtil.IDataItem sender, IDataItemChangeEventArgs e)
        {
        }

        /// <summary>
        ///  Determines whether the specified obj is equal to the current object.
        /// </summary>
        /// <param name="obj">
        /// The object to compare with the current object.
        /// </param>
        /// <returns>
        /// true if the specified obj is equal to the current object; otherwise, false.
        /// </returns>
        public override bool Equals(object obj)
        {
            Boolean retVal = false;
            try
            {
                if ((obj != null) && (obj is ICustomEventHandler) && (this.EHId == ((ICustomEventHandler)obj).EHId))
                {
                    retVal = true;
                }
            }
            catch
            { }

            return retVal;
        }

        /// <summary>
        ///  Serves as a hash function for a particular type.
        /// </summary>
        /// <returns>
        /// A hash code for the current Object.
        /// </returns>
        public override int GetHashCode()
        {
            return EHId.GetHashCode();
        }

        internal virtual void Unlink()
        {
            this.RaiseListChangedEvents = false;
            this.Clear();
            _unlinked = true;
        }
    } // public abstract class NMISortableBindingList<T> : SortableBindingList<T>

    /// <summary>
    /// Network manager interface audio output channel class
    /// </summary>
    public class NMIAudioOutputChanList : NMISortableBindingList<NMIAudioOutputChan>
    {
        /// <summary>
        /// List supports sorting
        /// </summary>
        protected override bool SupportsSortingCore
        {
            get
            {
                return _supportsSorting;
            }
        }

        private bool _supportsSorting = true;
        private ObservableDataStoreCollectionBase _audioChanStore;

        /// <summary>
        /// Class constructor
        /// </summary>
        /// <param name="apiObj">
        /// Pro64AnetNimApi object
        ///     - Construction parameter
        /// </param>
        /// <param name="top">
        /// NetworkManagerInterface object
        ///     - Construction parameter
        /// </param>
        /// <param name="chanStoreObj">
        /// Observable data store, audio channels, object
        ///     - Construction parameter
        /// </param>
        /// <param name="sortable">
        /// List supports sorting
        ///     - Construction parameter
        /// </param>
        public NMIAudioOutputChanList(Pro64AnetNimApi apiObj, NetworkManagerInterface top, ObservableDataStoreCollectionBase chanStoreObj, bool sortable) : base(apiObj, top)
        {
            _supportsSorting = sortable;
            _audioChanStore = chanStoreObj;
            bool notNull;

            foreach (IDataStore item in chanStoreObj)
            {
                AudioOutputChanData chan = (AudioOutputChanData)item;
                notNull = (chan != null);//Channel data may be null if the device has no audio outputs

                if (notNull) this.Add(new NMIAudioOutputChan(_api, top, chan, this));
                else this.Add(NetworkManagerInterface.nullAudioOutChan);
            }

            //Setup store event handlers
            _audioChanStore.CollectionChanged += procCollectionChanged;
        }

        #region housekeeping functions

        /// <summary>
        /// To string method
        /// </summary>
        /// <returns>String value</returns>
        public override string ToString()
        {
            return (this.Count + " Channels");
        }

        /// <summary>
        /// Gets a list item given a data object
        /// </summary>
        /// <param name="chanRef">
        /// Data object, AudioOutputChanData type
        /// </param>
        /// <returns>
        /// NMIAudioOutputChan item
        /// If no item found, NetworkManagerInterface.nullAudioOutChan 
        /// </returns>
        public NMIAudioOutputChan FindListItem(AudioOutputChanData chanRef)
        {
            NMIAudioOutputChan retVal = NetworkManagerInterface.nullAudioOutChan;//invalid channel ref
            int itemIndex = findItemIndex(chanRef);
            if (itemIndex != -1) retVal = this.Items[itemIndex];

            return retVal;
        }

        /// <summary>
        /// Gets a list index given a data object
        /// </summary>
        /// <param name="chanRef">
        /// Data object, AudioOutputChanData type
        /// </param>
        /// <returns>
        /// int index value
        /// If no object found, returns -1 
        /// </returns>
        protected int findItemIndex(AudioOutputChanData chanRef)
        {
            if (chanRef != null)
            {
                for (int index = 0; index < Count; index++)
                {
                    if (Items[index].Chan.Equals(chanRef))
                        return index;
                }
            }

            return -1;
        }

        /// <summary>
        /// Adds an item to the list given a data object
        /// </summary>
        /// <param name="item">
        /// Data object, AudioOutputChanData type
        /// </param>
        protected virtual void AddEntry(AudioOutputChanData item)
        {
            if (item != null)
            {
                if (findItemIndex(item) == -1)
                {
                    this.Add(new NMIAudioOutputChan(_api, _top, item, this));
                }
            }
        }

        /// <summary>
        /// Removes an item from the list given a data object
        /// </summary>
        /// <param name="item">
        /// Data object, AudioOutputChanData type
        /// </param>
        protected virtual void RemoveEntry(AudioOutputChanData item)
        {
            int index = findItemIndex(item);
            if (index > -1) this.RemoveAt(index);
        }

        /// <summary>
        /// Respond to collection changed notification
        /// </summary>
        /// <param name="sender">
        /// Parameter not used
        /// </param>
        /// <param name="e">
        /// Event parameter, action and changed item reference
        /// </param>
        protected void procCollectionChanged(object sender, System.Collections.Specialized.NotifyCollectionChangedEventArgs e)
        {
            switch (e.Action)
            {
                case System.Collections.Specialized.NotifyCollectionChangedAction.Add:
                    AddEntry((AudioOutputChanData)e.NewItems[0]);
                    break;
                case System.Collections.Specialized.NotifyCollectionChangedAction.Remove:
                    RemoveEntry((AudioOutputChanData)e.OldItems[0]);
                    break;
                case System.Collections.Specialized.NotifyCollectionChangedAction.Replace:
                    RemoveEntry((AudioOutputChanData)e.OldItems[0]);
                    AddEntry((AudioOutputChanData)e.NewItems[0]);
                    break;
                default:
                    break;
            }
        }

        /// <summary>
        /// Handle the item removing notification
        /// </summary>
        /// <param name="item">
        /// The removing item
        /// </param>
        /// <param name="index">
        /// The removing item's reference index
        /// </param>
        protected override void OnRemovingItem(NMIAudioOutputChan item, int index)
        {
            base.OnRemovingItem(item, index);
            item.Unlink();
        }

        internal override void Unlink()
        {
            if (!_unlinked)
            {
                _audioChanStore.CollectionChanged -= procCollectionChanged;
            }
            base.Unlink();
        }
        #endregion
    } // NMIAudioOutputChanList

    /// <summary>
    /// Network Manager Interface (NMI) ASI Port class wrapper
    /// </summary>
    public class NMIAsiPort : NMIBase
    {
        #region Port Property Fields

        private AsiPortData asiPort;
        private NMIAsiPortList _container;//Container holds any handlers for device data change events

        /// <summary>
        /// Gets the associated port id.
        /// </summary>
        public int Id { get { return asiPort.Id; } }
        /// <summary>
        /// Gets or sets the ASI port label.
        /// </summary>
        public string Label
        {
            get
            {
                return asiPort.Label.Value;
            }
            set
            {
                asiPort.Label.Value = value;
            }
        }
        /// <summary>
        /// Gets or sets the ASI port Base Slot value.
        /// </summary>
        public AsiPortBaseSlot BaseSlot
        {
            get
            {
                return asiPort.BaseSlot.Value;
            }
            set
            {
                asiPort.BaseSlot.Value = value;
            }
        }

        #endregion

        #region Construction/Destruction Methods

        /// <summary>
        /// Constructor
        /// </summary>
        /// <param name="apiObj">
        ///     - Pro64 Nim Api object
        /// </param>
        /// <param name="top">
        ///     - network manager interface object
        /// </param>
        /// <param name="port">
        /// ASI Port data object
        /// </param>
        /// <param name="container">
        /// Container for notification handlers
        /// </param>
        public NMIAsiPort(Pro64AnetNimApi apiObj, NetworkManagerInterface top, AsiPortData port, NMIAsiPortList container) : base(apiObj, top)
        {
            asiPort = port;

            _container = container;
            
            //Setup store event handlers
            asiPort.DataItemChangedEvent.AddEventHandler(this);
        }

        #endregion

        #region Event handlers
        /// <summary>
        /// Provides an interface to a class method that is called upon the event that the definition for this
        /// implementation has been met and the left-right data item has changed
        /// </summary>
        /// <param name="di">
        /// Left-right object which has generated the event trigger
        /// </param>
        /// <param name="e">
        /// Event parameters associated with the event trigger
        /// </param>
        public override void OnDataItemChanged(Pro64ANetUtil.IDataItem di, IDataItemChangeEventArgs e)
        {
            if (e.ChangeType == DataItemChangeTypeId.CURRENT_CHANGED)
            {
                OnPropertyValueChanged(di.Name);
            }
            else if (e.ChangeType == DataItemChangeTypeId.PENDING_CHANGE_ERROR)
            {
                OnPropertyErrored(di.Name, e);
            }

        }
        #endregion

        #region Overidden class methods
        internal override void Unlink()
        {
            if (!_unlinked)
            {
                asiPort.DataItemChangedEvent.RemoveEventHandler(this);
            }

            base.Unlink();
        }
        #endregion
    }

    /// <summary>
    /// Network Manager Interface (NMI) VDC Port class wrapper
    /// </summary>
    public class NMIVdcPort : NMIBase
    {
        #region Port Property Fields

        private VDCPortData vdcPort;
        private NMIVdcPortList _container;//Container holds any handlers for device data change events

        /// <summary>
        /// Gets the NMIDevice object associated with this port.
        /// </summary>
        public NMIDevice AssociatedDevice
        {
            get
            {
                return NetworkManagerInterface.FindDeviceListDev(_api, _top, (DeviceData)vdcPort.Device);
            }
        }
        /// <summary>
        /// Gets the associated port id.
        /// </summary>
        public VDCPortId Id { get { return vdcPort.Id; } }
        /// <summary>
        /// Gets or sets the port label.
        /// </summary>
        public string Label
        {
            get
            {
                return vdcPort.Label.Value;
            }
            set
            {
                vdcPort.Label.Value = value;
            }
        }
        /// <summary>
        /// Gets or sets the VDC port type
        /// </summary>
        public Pro64ANetUtil.VDCDataType PortType
        {
            get
            {
                return vdcPort.PortType.Value;
            }
            set
            {
               vdcPort.PortType.Value = value;
            }
        }

        public bool ManagedAppCapableFlag
        {
            get
            {
                return vdcPort.ManagedAppCapableFlag.Value;
            }
            set
            {
                vdcPort.ManagedAppCapableFlag.Value = value;
            }
        }
        /// <summary>
        /// Gets or sets the indication that the port has video data on the Rx link
        /// </summary>
        public bool RxActiveFlag
        {
            get
            {
                return vdcPort.RxActiveFlag.Value;
            }
            set
            {
                vdcPort.RxActiveFlag.Value = value;
            }
        }
        /// <summary>
        /// Gets or sets the video time-slot on the Rx link
        /// </summary>
        public byte RxSlot
        {
            get
            {
                return vdcPort.RxSlot.Value;
            }
            set
            {
                vdcPort.RxSlot.Value = value;
            }
        }
        /// <summary>
        /// Gets the VDC port status on the Rx link
        /// </summary>
        public VdcPortStatusType RxStatus
        {
            get
            {
                return vdcPort.RxStatus.Value;
            }
            set
            {
                vdcPort.RxStatus.Value = value;
            }
        }
        /// <summary>
        /// Gets or sets the indication that the port has video data on the transmit link
        /// </summary>
        public bool TxActiveFlag
        {
            get
            {
                return vdcPort.TxActiveFlag.Value;
            }
            set
            {
                vdcPort.TxActiveFlag.Value = value;
            }
        }
        /// <summary>
        /// Gets or sets the video time-slot on the Tx link
        /// </summary>
        public byte TxSlot
        {
            get
            {
                return vdcPort.TxSlot.Value;
            }
            set
            {
                vdcPort.TxSlot.Value = value;
            }
        }
        /// <summary>
        /// Gets or sets the VDC port status on the Tx link
        /// </summary>
        public VdcPortStatusType TxStatus
        {
            get
            {
                return vdcPort.TxStatus.Value;
            }
            set
            {
                vdcPort.TxStatus.Value = value;
            }
        }
        /// <summary>
        /// Gets or sets the port UART baudrate
        /// </summary>
        public UartBaudRateId UartBaud
        {
            get
            {
                return vdcPort.UartBaud.Value;
            }
            set
            {
                vdcPort.UartBaud.Value = value;
            }
        }
        /// <summary>
        /// Gets or sets the port UART number of data bits
        /// </summary>
        public byte UartDataBits
        {
            get
            {
                return vdcPort.UartDataBits.Value;
            }
            set
            {
                vdcPort.UartDataBits.Value = value;
            }
        }
        /// <summary>
        /// Gets or sets the port UART parity setting
        /// </summary>
        public UartParityId UartParity
        {
            get
            {
                return vdcPort.UartParity.Value;
            }
            set
            {
                vdcPort.UartParity.Value = value;
            }
        }
        /// <summary>
        /// Gets or sets the port UART number of stop bits
        /// </summary>
        public byte UartStopBits
        {
            get
            {
                return vdcPort.UartStopBits.Value;
            }
            set
            {
                vdcPort.UartStopBits.Value = value;
            }
        }
        /// <summary>
        /// Gets the VDC Port object.
        /// </summary>
        internal VDCPortData Port
        {
            get
            {
                return vdcPort;
            }
        }

        #endregion

        #region Construction/Destruction Methods

        /// <summary>
        /// Constructor
        /// </summary>
        /// <param name="apiObj">
        ///     - Pro64 Nim Api object
        /// </param>
        /// <param name="top">
        ///     - network manager interface object
        /// </param>
        /// <param name="port">
        /// VDC Port data object
        /// </param>
        /// <param name="container">
        /// Container for notification handlers
        /// </param>
        public NMIVdcPort(Pro64AnetNimApi apiObj, NetworkManagerInterface top, VDCPortData port, NMIVdcPortList container) : base(apiObj, top)
        {
            vdcPort = port;
            _container = container;
            
            //Setup store event handlers
            vdcPort.DataItemChangedEvent.AddEventHandler(this);
        }

        #endregion

        #region Event handlers
        /// <summary>
        /// Provides an interface to a class method that is called upon the event that the definition for this
        /// implementation has been met and the left-right data item has changed
        /// </summary>
        /// <param name="di">
        /// Left-right object which has generated the event trigger
        /// </param>
        /// <param name="e">
        /// Event parameters associated with the event trigger
        /// </param>
        public override void OnDataItemChanged(Pro64ANetUtil.IDataItem di, IDataItemChangeEventArgs e)
        {
            if (e.ChangeType == DataItemChangeTypeId.CURRENT_CHANGED)
            {
                OnPropertyValueChanged(di.Name);
            }
            else if (e.ChangeType == DataItemChangeTypeId.PENDING_CHANGE_ERROR)
            {
                OnPropertyErrored(di.Name, e);
                if(_container != null) _container.RaiseItemErrored(new ListItemEventArgs<NMIVdcPort>(this, e, di.Name));
            }
        }
        #endregion

        #region Overidden class methods
        /// <summary>
        ///  Returns the associated device, port id and port type as a string.
        /// </summary>
        /// <returns>
        /// A representative string of the port.
        /// </returns>
        public override string ToString()
        {
            String retVal = "";

            if (AssociatedDevice.ToString().Length > 0)
            {
                retVal = AssociatedDevice.ToString() + " - Port " + Id + ", " + PortType;
            }

            return retVal;
        }

        /// <summary>
        ///  Compares two VDC port objects. The result specifies whether they wrap the same port data object.
        /// </summary>
        /// <param name="obj">
        ///  The object to compare with the current object.
        /// </param>
        /// <returns>
        ///  Boolean: True or False
        /// </returns>
        public override bool Equals(object obj)
        {
            Boolean retVal;

            // If comparing this object base types (Pro64ANetUtil.ICustomEventHandler)
            retVal = base.Equals(obj);
            if (!retVal)
            {
                // If not, then compare the data object
                if (obj is NMIVdcPort)
                {
                    NMIVdcPort obj2 = (NMIVdcPort)obj;
                    if (this.Port == obj2.Port)
                    {
                        retVal = true;
                    }
                }
            }

            return retVal;
        }

        /// <summary>
        ///  Serves as a hash function for a particular type.
        /// </summary>
        /// <returns>
        /// A hash code for the current NMIVdcPort.
        /// </returns>
        public override int GetHashCode()
        {
            return this.Port.GetHashCode();
        }

        internal override void Unlink()
        {
            if (!_unlinked)
            {
                //Cleanup store event handlers
                vdcPort.DataItemChangedEvent.RemoveEventHandler(this);
            }
            base.Unlink();
        }

        #endregion
    }

    /// <summary>
    /// Network Manager Interface (NMI) Serial Slot Info class wrapper
    /// </summary>
    public class NMISerialSlotInfo : NMIBase
    {
        #region Port Property Fields

        private SerialSlotInfo slotInfo;
        private NMIVdcPortList rxPortList;
        private NMIDevice txDevice = NetworkManagerInterface.nullDevice;
        private NMIVdcPort txPort = NetworkManagerInterface.nullVdcPort;
        private NMISerialSlotInfoList _container;//Container holds any handlers for device data change events

        /// <summary>
        /// Gets the serial port data type.
        /// </summary>
        public VDCDataType DataType { get { return slotInfo.DataType.Value; } }
        /// <summary>
        /// Gets the serial slot id. (time-slot value)
        /// </summary>
        public int Id { get { return slotInfo.Id; } }
        /// <summary>
        /// Gets the serial port TX device.
        /// </summary>
        public NMIDevice TxDevice { get { return txDevice; } }
        /// <summary>
        /// Gets the serial port TX port.
        /// </summary>
        public NMIVdcPort TxPort { get { return txPort; } }
        /// <summary>
        /// Gets the serial slot receive port list.
        /// </summary>
        public NMIVdcPortList RxPortList { get { return rxPortList; } }
        /// <summary>
        /// Gets the serial slot receive port list information (array of ports).
        /// </summary>
        public string RxPortListInfo { get { return rxPortList.ToString(); } }

        #endregion

        #region Construction/Destruction Methods

        /// <summary>
        /// Constructor
        /// </summary>
        /// <param name="apiObj">
        ///     - Pro64 Nim Api object
        /// </param>
        /// <param name="top">
        ///     - network manager interface object
        /// </param>
        /// <param name="item">
        /// Serial slot data object
        /// </param>
        /// <param name="container">
        /// Container for handlers
        /// </param>
        public NMISerialSlotInfo(Pro64AnetNimApi apiObj, NetworkManagerInterface top, SerialSlotInfo item, NMISerialSlotInfoList container) : base(apiObj, top)
        {
            slotInfo = item;
            _container = container;
            //Setup receive port list
            rxPortList = new NMIVdcPortList(_api, top, slotInfo.RxPortList, true);
            TxDevice_CurrentChanged(null, null);
            TxPort_CurrentChanged(null, null);
           
            //Setup store event handlers
            slotInfo.RxPortList.CollectionChanged += RxPortList_CollectionChanged;
            slotInfo.DataItemChangedEvent.AddEventHandler(this);
        }

        #endregion

        #region Event handlers

        /// <summary>
        /// Provides an interface to a class method that is called upon the event that the definition for this
        /// implementation has been met and the left-right data item has changed
        /// </summary>
        /// <param name="di">
        /// Left-right object which has generated the event trigger
        /// </param>
        /// <param name="e">
        /// Event parameters associated with the event trigger
        /// </param>
        public override void OnDataItemChanged(Pro64ANetUtil.IDataItem di, IDataItemChangeEventArgs e)
        {
            if (e.ChangeType == DataItemChangeTypeId.CURRENT_CHANGED)
            {
                if (e.Name == "TxDevice")
                {
                    TxDevice_CurrentChanged(di, e);
                }
                else if (e.Name == "TxPort")
                {
                    TxPort_CurrentChanged(di, e);
                }
                else
                {
                    OnPropertyValueChanged(di.Name);
                }
            }
            else if (e.ChangeType == DataItemChangeTypeId.PENDING_CHANGE_ERROR)
            {
                OnPropertyErrored(di.Name, e);
                if (_container != null) _container.RaiseItemErrored(new ListItemEventArgs<NMISerialSlotInfo>(this, e, di.Name));
            }
        }

        private void TxDevice_CurrentChanged(IDataItem di, IDataItemChangeEventArgs e)
        {
            if (slotInfo.TxDevice.Value != null)
            {
                txDevice = NetworkManagerInterface.FindDeviceListDev(_api, _top, slotInfo.TxDevice.Value);
            }
            else
            {
                txDevice = NetworkManagerInterface.nullDevice;
            }

            OnPropertyValueChanged("TxDevice");
        }

        private void TxPort_CurrentChanged(IDataItem di, IDataItemChangeEventArgs e)
        {
            if (txPort != NetworkManagerInterface.nullVdcPort) txPort.Unlink();
            if (slotInfo.TxPort.Value != null)
            {
                txPort = new NMIVdcPort(_api, _top, slotInfo.TxPort.Value, null);
            }
            else
            {
                txPort = NetworkManagerInterface.nullVdcPort;
            }
            OnPropertyValueChanged("TxPort");
        }

        private void RxPortList_CollectionChanged(object sender, System.Collections.Specialized.NotifyCollectionChangedEventArgs e)
        {
            OnPropertyValueChanged("RxPortList");
            OnPropertyValueChanged("RxPortListInfo");
        }

        #endregion

        #region Overidden class methods
        internal override void Unlink()
        {
            if(!_unlinked)
            {
                //Cleanup store event handlers
                slotInfo.RxPortList.CollectionChanged -= RxPortList_CollectionChanged;
                rxPortList.Unlink();
                if (txPort != NetworkManagerInterface.nullVdcPort) txPort.Unlink();
            }
            slotInfo.DataItemChangedEvent.RemoveEventHandler(this);

            base.Unlink();
        }
        #endregion
    }

} //Namespace Pro64AnetNim.DataInterface.NetworkManager
