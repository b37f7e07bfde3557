/*
 * Holds a device's settings as a tree of named data items under data stores. Each item keeps a
 * current value, and editable kinds also keep a pending value. An item raises change events
 * through its own event object when a value changes or an error is reported. Items register with
 * their container as they are constructed. A store's Init creates its own items, then links itself
 * to its parent, then initializes its child stores, and InitComplete follows to fix event names
 * and send the first notifications. DeviceData and its per-model subclasses mark which
 * data-changed flags are legal, set model defaults and throw on failed validation.
 */
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.Reflection;
using System.Xml;

using Pro64ANetCom;
using Pro64ANetUtil;
using DeviceDataChangedFlagId = Pro64ANetCom.CtrlBusMsg.DeviceDataChangedFlagId;

namespace Pro64AnetNim
{
    /// <summary>
    /// 
    /// </summary>
    public abstract class DataItemBase : IDataItem, IDataNode
    {
        /// <summary>
        /// 
        /// </summary>
        private CustomEvent _dataItemChangedEvent = new CustomEvent("DataItemBase");

        /// <summary>
        /// 
        /// </summary>
        public CustomEvent DataItemChangedEvent
        {
            // The event object is created with a fixed placeholder name and is renamed to the
            // item's fully qualified name in InitComplete. Unlink shuts it down.
            get { return _dataItemChangedEvent; }
        }

        /// <summary>
        /// a stable index for the instance of this class
        /// </summary>
        private int _instance;

        /// <summary>
        /// a stable index for the instance of this class
        /// </summary>
        public int Instance { get { return _instance; } }

        /// <summary>
        /// the data item's short name String
        /// </summary>
        private string _name = "";

        /// <summary>
        /// the data item's short name String
        /// </summary>
        public string Name
        {
            // An instance of -1 marks a single item, so its name stays bare. List members get an
            // underscore and the instance as four uppercase hex digits, e.g. name Gain with
            // instance 10 gives Gain_000A.
            get
            {
                string name = _name;

                if (_instance > -1)
                    name += "_" + _instance.ToString("X4");
                
                return name;
            }
            set { _name = value; }
        }

        /// <summary>
        /// 
        /// </summary>
        public string FQName
        {
            // Built by putting the parent's fully qualified name directly in front of Name, with
            // no separator added here. An item with no parent, such as one after Unlink, yields
            // just its Name.
            get
            {
                string name = "";

                if (Parent != null)
                    name = Parent.FQName;

                name += Name;

                return name;
            }
        }

        /// <summary>
        /// The ToString method is overridden to include the data item's name and current value in the output
        /// </summary>
        /// <returns> A string representation of the data item's data</returns>
        public override string ToString()
        {
            // Uses the instance-suffixed Name rather than FQName, so two items with the same name
            // in different stores print alike.
            return Name + " = " + GetCurrentValue().ToString();
        }

        /// <summary>
        /// This method is used to retrieve the current value of the data item as 
        /// an XmlElement
        /// </summary>
        /// <param name="parentDoc">
        /// the XMLDocument in which the retrieved data will live
        /// </param>
        /// <returns>
        /// the current value of the data item encapsulated in an XmlElement node
        /// </returns>
        public virtual XmlNode GetCurrentState(XmlDocument parentDoc)
        {
            // The element name is the item's Name including any hex instance suffix, so each
            // member of an item list gets its own distinct element.
            XmlElement node = parentDoc.CreateElement(Name);

            object oVal = GetCurrentValue();

            // A null current value is written as the literal text null rather than as an empty
            // element.
            if (oVal != null)
            {
                // data store references are treated differently from standard data items.
                // instead of writing the value of the data store, its fully qualified name 
                // is written.
                if (oVal is IDataStore)
                {
                    node.InnerText = ((IDataStore)oVal).FQName;
                }
                else
                {
                    node.InnerText = oVal.ToString();
                }
            }
            else
            {
                node.InnerText = "null";
            }

            return node;
        }

        /// <summary>
        /// a reference to the IDataStore this IDataItem is a member of
        /// </summary>
        private IDataStore _parent = null;

        /// <summary>
        /// a reference to the IDataStore this IDataItem is a member of
        /// </summary>
        public IDataStore Parent { get { return _parent; } }

        /// <summary>
        /// the control value for the data store that flags whether DataItems
        /// automatically commit edits are events or require an explicit commit
        /// value
        /// </summary>
        private static bool _autoCommit = false;

        /// <summary>
        /// the control value for the data store that flags whether DataItems
        /// automatically commit edits are events or require an explicit commit
        /// value
        /// </summary>
        internal static bool AutoCommit
        {
            // The flag is static, so one setting covers every data item of every device in the
            // process. ReadOnlyDataItem.Value refuses direct writes with a
            // API_ERROR_VALUE_IS_READ_ONLY error while it is false, which is the starting value.
            get { return _autoCommit; }
            set { _autoCommit = value;}
        }

        /// <summary>
        /// used to determine if the value of the data item to which this one 
        /// is bound has a change pending
        /// </summary>
        /// <remarks>
        /// Note that this method will return false if all values on this bound 
        /// channel all turn off pending because the channel itself will not 
        /// flag the bound channel as having reached its final form until the 
        /// channel control value has been updated.
        /// </remarks>
        public virtual bool IsChangePending { get { return false; } }

        /// <summary>
        /// Abstract property to specify whether the data item is read-only
        /// </summary>
        public abstract bool ReadOnly { get; set; }

        /// <summary>
        /// The constructor takes the name of the data item as an argument. 
        /// </summary>
        /// <param name="diName">the type name of this data item</param>
        /// <param name="container">the IDataStore this data item is a member of</param>
        /// <param name="instNum">the instance serial number</param>
        public DataItemBase(string diName, IDataStore container, int instNum)
        {
            // Init runs inside this constructor, so the item is already registered with its
            // container before any derived constructor body runs. The container must not be null,
            // since Init calls into it.
            _name = diName;
            _instance = instNum;

            Init(container);
        }

        /// <summary>
        /// Destructor
        /// </summary>
        ~DataItemBase()
        {
            // unlink from parent
            if (_parent != null)
                Unlink();
        }

        /// <summary>
        /// This optional method is called after the data item is created to allow any 
        /// required post-creation initialization steps to take place.
        /// </summary>
        public void Init(IDataStore parent)
        {
            // The parent is stored before registering, so Parent and FQName already point at the
            // new container while the container handles the registration.
            _parent = parent;
            _parent.RegisterChildDataItem(this);            
        }

        /// <summary>
        /// 
        /// </summary>
        public void InitComplete()
        {
			// Runs after the whole tree is linked, because FQName depends on every ancestor's
			// name. Events raised before this call carry the placeholder name.
			_dataItemChangedEvent.Name = FQName;
        }

        /// <summary>
        /// 
        /// </summary>
        public void Unlink()
        {
            // free resources
            _dataItemChangedEvent.Shutdown();
            // Clearing the parent makes FQName fall back to the bare Name. It also stops the
            // finalizer from running Unlink a second time.
            _parent = null;
        }

        /// <summary>
        /// This optional method is called when a data item instance is sent an error message 
        /// that requires the immediate reversion of pending data or values.
        /// </summary>
        /// <param name="errorId">the ApiErrorId for the error encountered</param>
        public virtual void OnError(ApiErrorId errorId)
        {
            // API_ERROR_NONE is ignored. Any other id is first logged through the derived logEvent,
            // then raised as one event carrying the pending value that failed together with the
            // error id.
            if (errorId != ApiErrorId.API_ERROR_NONE)
            {
                logEvent("raising error " + errorId.ToString());

                // send out notice of change event
                DataItemChangeEventArgs e = new DataItemChangeEventArgs(this);
                e.ConfigurePendingChangeErred(GetPendingValue(), errorId);
                DataItemChangedEvent.RaiseEventHandlers(this, e);
            }
        }

        /// <summary>
        /// 
        /// </summary>
        public virtual void ForceCurrentChanged()
        {
        }

        /// <summary>
        /// 
        /// </summary>
        public virtual void ClearPendingChange()
        {

        }

        /// <summary>
        /// This optional method is called when the device sends a token packet
        /// </summary>
        /// <param name="currentTime"></param>
        public virtual void ServiceTimerTick(DateTime currentTime)
        {
        }

        /// <summary>
        /// 
        /// </summary>
        /// <returns></returns>
        public virtual Boolean ValidateData()
        {
            // The base accepts everything. The device subclasses call it first and then throw
            // DeviceDataValidationException on their own model checks.
            return true;
        }
        
        /// <summary>
        /// Sends notifications to all clients who have registered with the 
        /// appropriate events that the data item has been changed. 
        /// </summary>
        /// <param name="prevVal">the data item's previous value</param>
        /// <param name="currVal">the data item's current value</param>
        protected void RaiseDataItemChangedNotification(object prevVal, object currVal)
        {
            // send out notice of change event
            DataItemChangeEventArgs e = new DataItemChangeEventArgs(this);
            // Raises the event unconditionally, so callers decide whether anything changed.
            // ForceCurrentChanged relies on this to announce a value that did not change.
            e.ConfigureCurrentChanged(prevVal, currVal);

            // give implementation class a chance to do work related to the change as well
             DataItemChangedEvent.RaiseEventHandlers(this, e);
        }

        /// <summary>
        /// 
        /// </summary>
        /// <param name="pendingVal"></param>
        protected void RaisePendingDataChangedNofication(object pendingVal)
        {
            // send out notice of change event
            DataItemChangeEventArgs e = new DataItemChangeEventArgs(this);
            // Follows the same path as the current-change notice, but handlers receive args marked
            // as a pending change that carries pendingVal.
            e.ConfigurePendingChange(pendingVal);

            // give implementation class a chance to do work related to the change as well
            DataItemChangedEvent.RaiseEventHandlers(this, e);
        }

        /// <summary>
        /// 
        /// </summary>
        /// <param name="pendingVal"></param>
        protected void RaisePendingChangeValidations(object pendingVal)
        {
            // send out notice of change event
            DataItemChangeEventArgs e = new DataItemChangeEventArgs(this);
            // Marks the args as a request to validate pendingVal rather than as a pending change,
            // so handlers can tell the two kinds apart.
            e.ConfigureValidatePendingChange(pendingVal);

            // give implementation class a chance to do work related to the change as well
            DataItemChangedEvent.RaiseEventHandlers(this, e);
        }        

        /// <summary>
        /// This abstract method is used to retrieve the current value of the data item as an object
        /// </summary>
        /// <returns>the data item's current value</returns>
        public abstract object GetCurrentValue();

        /// <summary>
        /// This abstract method is used to specify the new current value of the data item 
        /// </summary>
        /// <param name="newValue">the data item's new current state value. value must 
        /// be one returned by the data item in its native format.</param>
        public abstract void SetCurrentValue(object newValue);

        /// <summary>
        /// This abstract method is used to retrieve the current pending value of the data 
        /// item as an object
        /// </summary>
        /// <returns>the data item's current pending value</returns>
        public abstract object GetPendingValue();

        /// <summary>
        /// This abstract method is used to specify the pending value of the data item
        /// </summary>
        /// <param name="newValue">the data item's new pending value. value must 
        /// be one returned by the data item in its native format.</param>
        public abstract void SetPendingValue(object newValue);

        /// <summary>
        /// 
        /// </summary>
        /// <returns></returns>
        public abstract object GetBulkValue();

        /// <summary>
        /// 
        /// </summary>
        /// <param name="op1"></param>
        /// <param name="op2"></param>
        /// <returns></returns>
        public static Boolean AreValuesEqual(object op1, object op2)
        {
            // Two nulls are equal and one null against a value is not. Values of different runtime
            // types are never equal even when they hold the same number, e.g. boxed int 1 against
            // boxed long 1 gives false. Otherwise the first value's Equals decides.
            bool eq = false;

            if (op1 == null || op2 == null)
            {
                if (op1 == null && op2 == null)
                {
                    eq = true;
                }
            }
            else if (op1.GetType() == op2.GetType())
            {
                eq = op1.Equals(op2);
            }

            return eq;
        }

        /// <summary>
        /// Each concrete item decides where its log text goes. ReadOnlyDataItem writes it into the
        /// root store's debug message item.
        /// </summary>
        protected abstract void logEvent(string msg);
    }

    /// <summary>
    /// A readonly wrapper for a DataStore value type
    /// </summary>
    /// <typeparam name="T"></typeparam>
    public class ReadOnlyDataItem<T> : DataItemBase
    {                
        /// <summary>
        /// 
        /// </summary>
        private T currentValue;

        /// <summary>
        /// 
        /// </summary>
        internal virtual T CurrentValue
        {
            get { return currentValue; }
            // The new value is stored before the comparison, so handlers that read CurrentValue
            // already see it. An equal value raises nothing unless forceCurrentChanges is set.
            set 
            {
                // For a reference type T the comparison goes through Equals, so a mutated object
                // assigned back to itself counts as unchanged and raises no notice unless forced.
                T prevValue = currentValue;
                currentValue = value;
                if (forceCurrentChanges || !AreValuesEqual(prevValue, currentValue))
                {  
                    RaiseDataItemChangedNotification(prevValue, currentValue);
                }                                
            }
        }

        /// <summary>
        /// 
        /// </summary>
        private Boolean forceCurrentChanges = false;

        /// <summary>
        /// 
        /// </summary>
        public Boolean ForceCurrentChanges
        {
            // While true, every assignment to CurrentValue raises a change, even when the value is
            // equal to the old one. The item lists set this per item right after constructing it.
            get { return forceCurrentChanges; }
            internal set { forceCurrentChanges = value; }
        }

        /// <summary>
        /// 
        /// </summary>
        /// <param name="diName"></param>
        /// <param name="container"></param>
        /// <param name="instNum"></param>
        /// <param name="curVal"></param>
        public ReadOnlyDataItem(string diName, IDataStore container, int instNum, T curVal) 
            : base(diName, container, instNum) 
        { 
            // The field is assigned directly, so construction never raises a change notification.
            currentValue = curVal;
        }

        /// <summary>
        /// 
        /// </summary>
        /// <param name="diName"></param>
        /// <param name="container"></param>
        /// <param name="curVal"></param>
        public ReadOnlyDataItem(string diName, IDataStore container, T curVal)
            : base(diName, container, -1)
        {
            // An instance of -1 means the Name carries no hex suffix.
            currentValue = curVal;
        }

        /// <summary>
        /// 
        /// </summary>
        public override void ForceCurrentChanged()
        {
            // Announces the current value as both the old and the new value. The force flag is
            // raised only for the duration of the call and is then restored, so the item keeps its
            // own setting.
            bool prevVal = forceCurrentChanges;
            forceCurrentChanges = true;
            RaiseDataItemChangedNotification(currentValue, currentValue);
            forceCurrentChanges = prevVal;
        }

        /// <summary>
        /// 
        /// </summary>
        public override bool ReadOnly 
        { 
            // Always reports true and ignores every assignment.
            get { return true; }
            set {;}
        }

        /// <summary>
        /// 
        /// </summary>
        /// <param name="newValue"></param>
        public override void SetCurrentValue(object newValue)
        {
            // The cast requires newValue to be a T, or null when T is a reference type; any other
            // type throws InvalidCastException. The change notice comes from the CurrentValue
            // setter.
            CurrentValue = (T)newValue;            
        }

        /// <summary>
        /// 
        /// </summary>
        /// <returns></returns>
        public override object GetCurrentValue()
        {
            return CurrentValue;
        }

        /// <summary>
        /// 
        /// </summary>
        /// <returns></returns>
        public override object GetBulkValue()
        {
            // Returns BulkValue, which is the current value unless a derived item overrides
            // BulkValue.
            return BulkValue;
        }

        /// <summary>
        /// 
        /// </summary>
        /// <param name="newValue"></param>
        public override void SetPendingValue(object newValue)
        {
            // this is a read-only container.  shouldn't happen.
        }

        /// <summary>
        /// 
        /// </summary>
        /// <returns></returns>
        public override object GetPendingValue()
        {
            // A read-only item has no pending value, so OnError reports null as the value that
            // failed.
            return null;
        }

        /// <summary>
        /// 
        /// </summary>
        internal virtual T BulkValue
        {
            get { return CurrentValue; }
        }

        /// <summary>
        /// 
        /// </summary>
        public virtual T Value
        {
            get { return CurrentValue; }
            set
            {
                // A direct write goes through only when the shared AutoCommit flag is on. Otherwise
                // the value is dropped and an error event with API_ERROR_VALUE_IS_READ_ONLY is
                // raised instead.
                if (!AutoCommit)
                    OnError(ApiErrorId.API_ERROR_VALUE_IS_READ_ONLY);
                else
                    CurrentValue = value;
            }
        }

        /// <summary>
        /// 
        /// </summary>
        /// <param name="msg"></param>
        protected override void logEvent(string msg)
        {
            // Reaches the root store's debug item through Parent.Root. Any exception is swallowed,
            // for example from an unlinked item or a root that is not a RootDataStore, so logging
            // never throws into the caller.
            try
            {
                ((RootDataStore)Parent.Root).Local.LogDataStoreDebugMsg.CurrentValue = FQName + " " + msg;
            }
            catch { }
        }
    }

    /// <summary>
    /// A list of the ReadOnlyDataItem type
    /// </summary>
    /// <typeparam name="T"></typeparam>
    public class ReadOnlyDataItemList<T> : List<ReadOnlyDataItem<T>>
    {
        /// <summary>
        /// 
        /// </summary>
        /// <param name="diName"></param>
        /// <param name="container"></param>
        /// <param name="numItems"></param>
        /// <param name="defaultValue"></param>
        /// <param name="forceCurrentChanges"></param>
        public ReadOnlyDataItemList(string diName, IDataStore container, int numItems,
            T defaultValue, Boolean forceCurrentChanges)
        {
            // Capacity is reserved up front, and a negative numItems throws from the Capacity
            // setter. The loop uses Count as each new item's instance, so numItems 3 yields items
            // suffixed _0000, _0001 and _0002, and each list index equals its item's instance.
            Capacity = numItems;

            while (Count != numItems)
            {
                ReadOnlyDataItem<T> newItem = new ReadOnlyDataItem<T>(diName, container, 
                    Count, defaultValue);
                    
                // The flag is set after construction, so it governs only later assignments and not
                // the starting value.
                newItem.ForceCurrentChanges = forceCurrentChanges;

                Add(newItem);
            }
        }
    }

    /// <summary>
    /// A list of the DataItem type
    /// </summary>
    /// <typeparam name="T"></typeparam>
    public class DataItemList<T> : List<DataItem<T>>
    {
        /// <summary>
        /// 
        /// </summary>
        /// <param name="diName"></param>
        /// <param name="container"></param>
        /// <param name="numItems"></param>
        /// <param name="defaultValue"></param>
        /// <param name="forceCurrentChanges"></param>
        public DataItemList(string diName, IDataStore container, int numItems, T defaultValue, 
            Boolean forceCurrentChanges)
        {
            // Built the same way as ReadOnlyDataItemList but with editable items. Every item
            // shares diName and the container, starts at defaultValue and takes its list index as
            // its instance.
            Capacity = numItems;

            while (Count != numItems)
            {
                DataItem<T> newItem = new DataItem<T>(diName, container, Count, defaultValue);                   
                newItem.ForceCurrentChanges = forceCurrentChanges;
                
                Add(newItem);
            }
        }       
    }


    /// <summary>
    /// A class to provide access to library information
    /// </summary>
    public static class Info
    {
        /// <summary>
        /// 
        /// </summary>
        public static Assembly AssemblyReference
        {
            // GetExecutingAssembly returns the assembly that holds this code, so these properties
            // describe this library rather than the calling application.
            get { return Assembly.GetExecutingAssembly(); }
        }

        /// <summary>
        /// 
        /// </summary>
        public static string AssemblyName
        {
            get { return AssemblyReference.GetName().Name.ToString(); }
        }

        /// <summary>
        /// 
        /// </summary>
        public static string AssemblyVersion
        {
            get { return AssemblyReference.GetName().Version.ToString(); }
        }

        /// <summary>
        /// 
        /// </summary>
        public static Assembly[] AssociatedAssemblies
        {
            get
            {
                // need to get down to core utility layer
                List<Assembly> assemblies = new List<Assembly>();
                
                // This library's two direct dependencies come first. After them come whatever the
                // Com library lists as its own associates, with any assembly already present
                // skipped so that each appears once.
                assemblies.Add(Pro64ANetCom.Info.AssemblyReference);
                assemblies.Add(Pro64ANetUtil.Info.AssemblyReference);                
                foreach(Assembly a in Pro64ANetCom.Info.AssociatedAssemblies)
                {
                    if (!assemblies.Contains(a))
                        assemblies.Add(a);
                }
                
                return assemblies.ToArray();                
            }
        }
    }

    /// <summary>
    /// A class to provide access to Collection sorting
    /// </summary>
    /// <typeparam name="T"></typeparam>
    public class PropertyComparer<T> : IComparer<T>
    {
        /// <summary>
        /// 
        /// </summary>
        private string propertyName;
        /// <summary>
        /// Fixed at construction; Compare picks the ascending or the descending path from it.
        /// </summary>
        private ListSortDirection _direction;

        /// <summary>
        /// 
        /// </summary>
        /// <param name="propName"></param>
        /// <param name="direction"></param>
        public PropertyComparer(string propName, ListSortDirection direction)
        {
            propertyName = propName;
            _direction = direction;
        }

        /// <summary>
        /// 
        /// </summary>
        /// <param name="xWord"></param>
        /// <param name="yWord"></param>
        /// <returns></returns>
        public int Compare(T xWord, T yWord)
        {
            // Both values are read by reflection on every call. Each item's runtime type must have
            // a public property with this name, because GetProperty returns null when none matches
            // and the GetValue call would then throw.
            object xValue = GetPropertyValue(xWord, propertyName);
            object yValue = GetPropertyValue(yWord, propertyName);

            if (_direction == ListSortDirection.Ascending)
                return CompareAscending(xValue, yValue);
            else
                return CompareDescending(xValue, yValue);
        }

        /// <summary>
        /// 
        /// </summary>
        /// <param name="xWord"></param>
        /// <param name="yWord"></param>
        /// <returns></returns>
        public bool Equals(T xWord, T yWord) { return xWord.Equals(yWord); }
        /// <summary>
        /// 
        /// </summary>
        /// <param name="obj"></param>
        /// <returns></returns>
        public int GetHashCode(T obj) { return obj.GetHashCode(); }

        /// <summary>
        /// 
        /// </summary>
        /// <param name="xValue"></param>
        /// <param name="yValue"></param>
        /// <returns></returns>
        private int CompareAscending(Object xValue, Object yValue)
        {
            int result;

            // An IComparable value is compared directly with the other value, which must be of a
            // type it accepts. Otherwise values that are equal by Equals give 0. Anything else
            // falls back to culture-sensitive comparison of the ToString text, e.g. non-comparable
            // objects printing Port2 and Port10 sort Port10 first.
            if (xValue is IComparable)
                result = ((IComparable)xValue).CompareTo(yValue);
            else if (xValue.Equals(yValue))
                result = 0;
            else
                result = xValue.ToString().CompareTo(yValue.ToString());

            return result;
        }

        /// <summary>
        /// 
        /// </summary>
        /// <param name="xValue"></param>
        /// <param name="yValue"></param>
        /// <returns></returns>
        private int CompareDescending(Object xValue, Object yValue)
        {
            // Negating the ascending result reverses the order: 3 against 5 gives a negative
            // result ascending and a positive one here.
            return CompareAscending(xValue, yValue) * -1;
        }

        /// <summary>
        /// 
        /// </summary>
        /// <param name="value"></param>
        /// <param name="property"></param>
        /// <returns></returns>
        private object GetPropertyValue(T value, string property)
        {
            PropertyInfo propertyInfo = value.GetType().GetProperty(property);
            return propertyInfo.GetValue(value, null);
        }
    }

    /// <summary>
    /// The DeviceData class contains its member classes that hold data broken into useful
    /// groups.  Observers may register for notification of data changed on these structures.
    /// One can locate a specific data item by using the \ operator to separate directory 
    /// paths.  For example Device\AudioOutput\ActiveChans.
    /// </summary>
	public class DeviceData : DataStore
	{
        /// <summary>
        /// 
        /// </summary>
        private DataItem<Boolean> allowUserChangeProcessing = null;

        /// <summary>
        /// 
        /// </summary>
		public DataItem<Boolean> AllowUserChangeProcessing
		{
			// Null until Init runs, like the other device-level items that Init creates.
			get { return allowUserChangeProcessing; }
		}

        /// <summary>
        /// 
        /// </summary>
        private ReadOnlyDataItem<int> _commitChanges = null;

        /// <summary>
        /// 
        /// </summary>
		public ReadOnlyDataItem<int> CommitChanges
		{
			// Clients can only read this value. SendCommitChanges bumps it, so every commit is a
			// new value and raises a change.
			get { return _commitChanges; }
		}

        /// <summary>
        /// 
        /// </summary>
		private DataItem<Boolean> prohibitUserChanges = null;

        /// <summary>
        /// 
        /// </summary>
		public DataItem<Boolean> ProhibitUserChanges
		{
			get { return prohibitUserChanges; }
		}

        /// <summary>
        /// container for the device's configuration
        /// </summary>
        private DeviceAudioInputData audioInput = new DeviceAudioInputData();

        /// <summary>
        /// container for the device's configuration
        /// </summary>
        public DeviceAudioInputData AudioInput	{ get { return audioInput; } }

        /// <summary>
        /// container for the device's configuration
        /// </summary>
        private DeviceAudioOutputData audioOutput = new DeviceAudioOutputData();

        /// <summary>
        /// container for the device's configuration
        /// </summary>
		public DeviceAudioOutputData AudioOutput 	{ get { return audioOutput; } }
		
        /// <summary>
        /// container for the device's configuration
        /// </summary>
        private DeviceClockData clock = new DeviceClockData();
		
        /// <summary>
        /// container for the device's configuration
        /// </summary>
        public DeviceClockData Clock 		{ get { return clock; } }
		
        /// <summary>
        /// container for the device's configuration
        /// </summary>
        private BitArrayDataItem dataChangedFlags = null;

        /// <summary>
        /// container for the device's configuration
        /// </summary>
		public BitArrayDataItem DataChangedFlags { get { return dataChangedFlags; } }

        /// <summary>
        /// container for the device's configuration
        /// </summary>
        protected CustomBitArray validDataChangedFlags = new CustomBitArray(43);

        /// <summary>
        /// container for the device's configuration
        /// </summary>
		private DeviceStandardData standard = new DeviceStandardData();

        /// <summary>
        /// container for the device's configuration
        /// </summary>
		public DeviceStandardData Standard { get { return standard; } }
		
        /// <summary>
        /// container for the device's configuration
        /// </summary>
		private DeviceVDCData vdc = new DeviceVDCData();

        /// <summary>
        /// container for the device's configuration
        /// </summary>
		public DeviceVDCData Vdc { get { return vdc; } }
		
        /// <summary>
        /// container for the device's configuration
        /// </summary>
		private DeviceMergerData merger = new DeviceMergerData();

        /// <summary>
        /// container for the device's configuration
        /// </summary>
		public DeviceMergerData Merger { get { return merger; } }
		
        /// <summary>
        /// container for the device's configuration
        /// </summary>
		private DeviceAsiData asi = new DeviceAsiData();

        /// <summary>
        /// container for the device's configuration
        /// </summary>
		public DeviceAsiData Asi { get { return asi; } }

        /// <summary>
        /// static instance counter
        /// </summary>
		private static int _devSerialNum = 0;
		
        /// <summary>
        /// 
        /// </summary>
		public DeviceData() : base("Device", _devSerialNum++)
		{
			// The base constructor took its instance from a static counter, so the first
			// DeviceData created gets 0, the third gets 2, and so on across all models. All 43
			// flags are cleared here and the common ones enabled; a subclass constructor body runs
			// after this one and adds its model's flags.
			validDataChangedFlags.SetAll(false);
			validDataChangedFlags[(int)DeviceDataChangedFlagId.DEVICE_DATA_FLAG_DEVICE_DESCRIPTION_LABELS]				= true;
			validDataChangedFlags[(int)DeviceDataChangedFlagId.DEVICE_DATA_FLAG_EDIT_LOCK]		= true;
			validDataChangedFlags[(int)DeviceDataChangedFlagId.DEVICE_DATA_FLAG_APP_DEVICE_ID] 		= true;
			validDataChangedFlags[(int)DeviceDataChangedFlagId.DEVICE_DATA_FLAG_ANET_PORT_STATUS] 		= true;
			validDataChangedFlags[(int)DeviceDataChangedFlagId.DEVICE_DATA_FLAG_UNIQUE_ID] 			= true;
			validDataChangedFlags[(int)DeviceDataChangedFlagId.DEVICE_DATA_FLAG_BEACON]		= true;
			validDataChangedFlags[(int)DeviceDataChangedFlagId.DEVICE_DATA_FLAG_DEVICE_CAPABILITIES]		= true;
			validDataChangedFlags[(int)DeviceDataChangedFlagId.DEVICE_DATA_FLAG_DEVICE_TYPE]		= true;
		}

        /// <summary>
        /// 
        /// </summary>
        /// <param name="parent"></param>
        public override void Init(IDataStore parent)
        {
            // Device-level items are created before base.Init links this store to its parent.
            // Child stores are initialized only after the link, so each child finds this store
            // already attached.
            allowUserChangeProcessing = new DataItem<bool>("AllowUserChangeProcessing", this, true);
			allowUserChangeProcessing.BlockOnPendingChanges = true;
			
			_commitChanges = new ReadOnlyDataItem<int>("CommitChanges", this, 0);
			
			prohibitUserChanges = new DataItem<bool>("ProhibitUserChanges", this, false);
			
			// Sized to 43 to match validDataChangedFlags and the loop bound in
			// ValidateAndSetDataChangedFlags, so these three sizes have to change together.
			dataChangedFlags = new BitArrayDataItem("DataChangedFlags", this, 43);
			
			base.Init(parent);
		
			audioInput.Init(this);
			audioOutput.Init(this);
			clock.Init(this);
			standard.Init(this);
			vdc.Init(this);
			merger.Init(this);
			asi.Init(this);
		}

        /// <summary>
        /// 
        /// </summary>
        public override void InitComplete()
        {
            // Completes this store first and then each child store, in the same order as Init.
            base.InitComplete();
			
			audioInput.InitComplete();
			audioOutput.InitComplete();
			clock.InitComplete();
			standard.InitComplete();
			vdc.InitComplete();
			merger.InitComplete();
			asi.InitComplete();
			
			// force sending out notifications since the GUI is not yet running
			allowUserChangeProcessing.ForceCurrentChanged();
			prohibitUserChanges.ForceCurrentChanged();
			
			// Sets every valid data-changed flag, so a freshly initialized device asks for a full
			// refresh. The flags added by subclass constructors are included, because those
			// constructors finish before InitComplete runs.
			RequestAllDeviceData();
		}

        /// <summary>
        /// 
        /// </summary>
        /// <param name="flags"></param>
		public void ValidateAndSetDataChangedFlags(CustomBitArray flags)
		{
			// make sure requested flags are all valid for the device type
			for(DeviceDataChangedFlagId dcf = 0; (int)dcf < 43; dcf++)
			{
				// An invalid flag is logged with the device's type id and cleared in the caller's
				// own array. The valid rest are ORed into DataChangedFlags, which never clears a
				// flag that is already set. Example: SR and DELAY requested on a plain DeviceData
				// log and drop DELAY, while SR is set.
				if (flags[(int)dcf] && !validDataChangedFlags[(int)dcf])
				{
					((RootDataStore)Root).Local.LogDebugMsg.CurrentValue = "Attempt to set invalid DCF, "
						+ dcf + ", on device type " + Standard.TypeId.CurrentValue + ".";
					flags[(int)dcf] = false;
				}
			}
			
			DataChangedFlags.Or(flags);
		}

        /// <summary>
        /// 
        /// </summary>
        /// <param name="flagId"></param>
		public void ValidateAndSetDataChangedFlag(DeviceDataChangedFlagId flagId)
		{
			// Unlike the array version, this one only logs an invalid flag; a valid flag is set
			// directly.
			if (!validDataChangedFlags[(int)flagId])
			{
				((RootDataStore)Root).Local.LogDebugMsg.CurrentValue = "Attempt to set invalid DCF, "
					+ flagId + ", on device type " + Standard.TypeId.CurrentValue + ".";
			}
			else
			{
				DataChangedFlags[(int)flagId] = true;
			}
		}

        /// <summary>
        /// 
        /// </summary>
		public void RequestAllDeviceData()
		{
			// request device set all pieces of data
			DataChangedFlags.Or(validDataChangedFlags);
		}

        /// <summary>
        /// Increments the CommitChanges value.
        /// </summary>
		public void SendCommitChanges()
		{
			// The ++ reads the property, adds one and writes the result back through the setter,
			// so each call raises a current-value change, e.g. from 0 to 1.
			_commitChanges.CurrentValue++;
		}

        /// <summary>
        /// 
        /// </summary>
        /// <returns></returns>
		public Boolean IsDeviceInitialized()
		{
			return (standard.UniqueId.CurrentValue != System.Guid.Empty);
		}

        /// <summary>
        /// 
        /// </summary>
        /// <returns></returns>
		public override string ToString()
		{
			return Standard.DeviceLabel.CurrentValue;
		}

        /// <summary>
        /// 
        /// </summary>
        /// <param name="di"></param>
        /// <param name="e"></param>
		public override void OnDataItemChanged(IDataItem di, IDataItemChangeEventArgs e)
		{			
			// Current changes drive side effects. A new audio-output base slot other than 254
			// restores the default ASI slot map when ASI ports exist, and a new
			// ProhibitUserChanges value updates the read-only state. Pending edits to the two
			// device-level flags are applied at once as current values. Every change then goes on
			// to the base handler.
			if (e.ChangeType == DataItemChangeTypeId.CURRENT_CHANGED)
			{
				if (Asi.PortList.Count > 0 && e.FQName.Contains("AudioOut/BaseSlot"))
				{
					if (AudioOutput.BaseSlot.CurrentValue != 254)
					{
						// remap audio slots in response to base output slot changes
						Asi.RestoreDefaultAudioSlotMap();
					}
				}
				else if (e.Name == "ProhibitUserChanges")
				{
					prohibitUserChangesChanged();
				}
			}
			else if (e.ChangeType == DataItemChangeTypeId.PENDING_CHANGED)
			{					
				if (e.Name == "AllowUserChangeProcessing")
				{
					// The cast expects the pending value to be a boxed bool, otherwise it throws.
					allowUserChangeProcessing.CurrentValue = (bool)e.PendingValue;
				}
				else if (e.Name == "ProhibitUserChanges")
				{
					prohibitUserChanges.CurrentValue = (bool)e.PendingValue;
				}
			}

			base.OnDataItemChanged(di, e);
		}

        /// <summary>
        /// 
        /// </summary>
        private void prohibitUserChangesChanged()
        {
            // The store's ReadOnly is set from the prohibit flag first, and only then is read-only
            // cleared on these eight Standard items. Whatever the store-wide setting does, these
            // items end up writable.
            ReadOnly = ProhibitUserChanges.CurrentValue;
            Standard.AppId.ReadOnly = false;
            Standard.BeaconModeFlag.ReadOnly = false;
            Standard.TimeStamp.ReadOnly = false;
            Standard.UniqueId.ReadOnly = false;
            Standard.UpdateFirmwareFile.ReadOnly = false;
            Standard.UpdateFirmwareFlag.ReadOnly = false;
            Standard.UpdateFirmwarePath.ReadOnly = false;
            Standard.UserData.ReadOnly = false;
        }

        /// <summary>
        /// 
        /// </summary>
        /// <param name="chan"></param>
        /// <returns></returns>
        internal virtual Boolean IsChanCurrentClockSource(AudioInputChanData chan) { return false; }
	}
	
	// device specific implementations

    /// <summary>
    /// 
    /// </summary>
	public class DT64288ApiData : DeviceData
	{
        /// <summary>
        /// 
        /// </summary>
        public DT64288ApiData() : base()
		{
			// These flags are added to the common set. This makes them legal for
			// ValidateAndSetDataChangedFlags and includes them in RequestAllDeviceData.
			validDataChangedFlags[(int)DeviceDataChangedFlagId.DEVICE_DATA_FLAG_BASE_AUDIO_SLOT]	= true;
			validDataChangedFlags[(int)DeviceDataChangedFlagId.DEVICE_DATA_FLAG_AUDIO_OUTPUT_CHANNEL_MAP]	= true;
			validDataChangedFlags[(int)DeviceDataChangedFlagId.DEVICE_DATA_FLAG_MANUAL_MODE_RX_TX]= true;
			validDataChangedFlags[(int)DeviceDataChangedFlagId.DEVICE_DATA_FLAG_DEVICE_INPUT_CHANNEL_LABELS]	= true;
			validDataChangedFlags[(int)DeviceDataChangedFlagId.DEVICE_DATA_FLAG_ACTIVE_AUDIO_INPUT_CHANNELS]			= true;
			validDataChangedFlags[(int)DeviceDataChangedFlagId.DEVICE_DATA_FLAG_ACTIVE_VDC_PORTS]			= true;
			validDataChangedFlags[(int)DeviceDataChangedFlagId.DEVICE_DATA_FLAG_ACTIVE_AUDIO_OUTPUT_CHANNELS]				= true;
			validDataChangedFlags[(int)DeviceDataChangedFlagId.DEVICE_DATA_FLAG_AUDIO_OUTPUT_STEREO_LINKS]				= true;
			validDataChangedFlags[(int)DeviceDataChangedFlagId.DEVICE_DATA_FLAG_DEVICE_SERIAL_PORT_LABELS]			= true;
			validDataChangedFlags[(int)DeviceDataChangedFlagId.DEVICE_DATA_FLAG_AUDIO_INPUT_SLOT_MAP]	= true;
			validDataChangedFlags[(int)DeviceDataChangedFlagId.DEVICE_DATA_FLAG_CLK_SRC]	= true;
			validDataChangedFlags[(int)DeviceDataChangedFlagId.DEVICE_DATA_FLAG_CLK_MASTER_FLAG]	= true;
			validDataChangedFlags[(int)DeviceDataChangedFlagId.DEVICE_DATA_FLAG_UART_CFG_SETTINGS]	= true;
			validDataChangedFlags[(int)DeviceDataChangedFlagId.DEVICE_DATA_FLAG_MANAGED_MODE_FLAG]	= true;
			validDataChangedFlags[(int)DeviceDataChangedFlagId.DEVICE_DATA_FLAG_AUDIO_INPUT_CHANNEL_MUTES]		= true;
			validDataChangedFlags[(int)DeviceDataChangedFlagId.DEVICE_DATA_MANAGED_APP_CONNECTED]			= true;
			validDataChangedFlags[(int)DeviceDataChangedFlagId.DEVICE_DATA_FLAG_AUDIO_INPUT_STEREO_LINKS]	= true;
			validDataChangedFlags[(int)DeviceDataChangedFlagId.DEVICE_DATA_FLAG_VDC_PORT_SETTINGS]	= true;
		}
		
        /// <summary>
        /// 
        /// </summary>
        /// <param name="parent"></param>
		public override void Init(IDataStore parent)
		{
			base.Init(parent);
			// The type id is set after base.Init, so the Standard store and its items already
			// exist.
			Standard.TypeId.CurrentValue = DeviceTypeId.DEVICE_TYPE_ANALOG_IN_OUT_0;
		}

        /// <summary>
        /// 
        /// </summary>
		public override void InitComplete()
		{
			base.InitComplete();
		}

        /// <summary>
        /// 
        /// </summary>
        /// <returns></returns>
		public override bool ValidateData()
		{   
			// Each check throws DeviceDataValidationException naming the failing item and a
			// localized message, so the first failure ends validation. True is returned only when
			// all checks pass: two A-Net ports, a master-capable control clock and this model's
			// type id.
			bool valid = base.ValidateData();
			
			if (Standard.AnetPortCt.CurrentValue != 2)
			{
				valid = false;
				throw new DeviceDataValidationException(Standard.AnetPortCt, StringTable.GetString(StringId.STRING_ANET_PORT_CT_INVALID));
			}
			
			if (Standard.CtrlClkMasterCapabilty.CurrentValue != CtrlClkMasterCapableID.CTRL_MASTER_CLK_MASTER_CAPABLE)
			{
				valid = false;
				throw new DeviceDataValidationException(Standard.CtrlClkMasterCapabilty, StringTable.GetString(StringId.STRING_CTRL_CLK_MASTER_CAP_INVALID));
			}
			
			if (Standard.TypeId.CurrentValue != DeviceTypeId.DEVICE_TYPE_ANALOG_IN_OUT_0)
			{
				valid = false;
				throw new DeviceDataValidationException(Standard.TypeId, StringTable.GetString(StringId.STRING_DEVICE_TYPE_INVALID));
			}
			
			return valid;
		}
	}

    /// <summary>
    /// 
    /// </summary>
	public class DT6416y2Data : DeviceData
	{
        /// <summary>
        /// 
        /// </summary>
        public DT6416y2Data () : base()
		{
			// Adds the same flags as DT64288ApiData plus EXT_SRC and VDC_PORT_CLKS.
			validDataChangedFlags[(int)DeviceDataChangedFlagId.DEVICE_DATA_FLAG_BASE_AUDIO_SLOT]	= true;
			validDataChangedFlags[(int)DeviceDataChangedFlagId.DEVICE_DATA_FLAG_AUDIO_OUTPUT_CHANNEL_MAP]	= true;
			validDataChangedFlags[(int)DeviceDataChangedFlagId.DEVICE_DATA_FLAG_MANUAL_MODE_RX_TX]= true;
			validDataChangedFlags[(int)DeviceDataChangedFlagId.DEVICE_DATA_FLAG_DEVICE_INPUT_CHANNEL_LABELS]	= true;
			validDataChangedFlags[(int)DeviceDataChangedFlagId.DEVICE_DATA_FLAG_ACTIVE_AUDIO_INPUT_CHANNELS]			= true;
			validDataChangedFlags[(int)DeviceDataChangedFlagId.DEVICE_DATA_FLAG_ACTIVE_VDC_PORTS]			= true;
			validDataChangedFlags[(int)DeviceDataChangedFlagId.DEVICE_DATA_FLAG_ACTIVE_AUDIO_OUTPUT_CHANNELS]				= true;
			validDataChangedFlags[(int)DeviceDataChangedFlagId.DEVICE_DATA_FLAG_AUDIO_OUTPUT_STEREO_LINKS]				= true;
			validDataChangedFlags[(int)DeviceDataChangedFlagId.DEVICE_DATA_FLAG_DEVICE_SERIAL_PORT_LABELS]			= true;
			validDataChangedFlags[(int)DeviceDataChangedFlagId.DEVICE_DATA_FLAG_AUDIO_INPUT_SLOT_MAP]	= true;
			validDataChangedFlags[(int)DeviceDataChangedFlagId.DEVICE_DATA_FLAG_CLK_SRC]	= true;
			validDataChangedFlags[(int)DeviceDataChangedFlagId.DEVICE_DATA_FLAG_CLK_MASTER_FLAG]	= true;
			validDataChangedFlags[(int)DeviceDataChangedFlagId.DEVICE_DATA_FLAG_UART_CFG_SETTINGS]	= true;
			validDataChangedFlags[(int)DeviceDataChangedFlagId.DEVICE_DATA_FLAG_MANAGED_MODE_FLAG]	= true;
			validDataChangedFlags[(int)DeviceDataChangedFlagId.DEVICE_DATA_FLAG_AUDIO_INPUT_CHANNEL_MUTES]		= true;
			validDataChangedFlags[(int)DeviceDataChangedFlagId.DEVICE_DATA_MANAGED_APP_CONNECTED]			= true;
			validDataChangedFlags[(int)DeviceDataChangedFlagId.DEVICE_DATA_FLAG_Y2_SETTINGS]			= true;
			validDataChangedFlags[(int)DeviceDataChangedFlagId.DEVICE_DATA_FLAG_Y2_SWITCH_POSITIONS]	= true;
			validDataChangedFlags[(int)DeviceDataChangedFlagId.DEVICE_DATA_FLAG_AUDIO_INPUT_STEREO_LINKS]	= true;
			validDataChangedFlags[(int)DeviceDataChangedFlagId.DEVICE_DATA_FLAG_VDC_PORT_SETTINGS]	= true;
		}
		
        /// <summary>
        /// 
        /// </summary>
        /// <param name="parent"></param>
		public override void Init(IDataStore parent)
		{
			base.Init(parent);
			
			// The 16-channel mode flag is set here, before InitComplete reads it, so InitComplete
			// takes the 16-channel branch.
			Standard.TypeId.CurrentValue = DeviceTypeId.DEVICE_TYPE_CONSOLE_CARD_0;
			Standard.TypeDescription.CurrentValue = "6416Y2";
			Standard.Y2My16ModeFlag.CurrentValue = true;
		}

        /// <summary>
        /// 
        /// </summary>
		public override void InitComplete()
		{
			// The defaults below are written after base.InitComplete, so the refresh request is
			// already flagged. Each assignment here raises its own change notice when the value
			// differs.
			base.InitComplete();
			
			//Device in 16x16 mode doesn't toggle report-channel-active flag
			AudioOutput.ReportChannelsAlwaysActive.CurrentValue = true;
			
			AudioInput.ChannelCt.CurrentValue = 16;
			AudioOutput.ChannelCt.CurrentValue = 16;
			
			// In 16x16 mode 6416Y2 can only do 1x and 0.5x rates
			if (Standard.Y2My16ModeFlag.CurrentValue == true)
			{				
				AudioInput.ChannelCt.CurrentValue = 16;			
				AudioOutput.ChannelCt.CurrentValue = 16;
				
				// software allows selecting 2, 3 and 4 simultaneous rates but in reality only 0 and 1 are available
				Clock.SampleRateCapableFlags.Set(0, true);
				Clock.SampleRateCapableFlags.Set(1, true);
			}
			else
			{
				AudioInput.ChannelCt.CurrentValue = 8;
				AudioOutput.ChannelCt.CurrentValue = 8;
				
				// In 8x8 mode 6416Y2 can do all four clock modes
				Clock.SampleRateCapableFlags.Set(0, true);
				Clock.SampleRateCapableFlags.Set(1, true);
				Clock.SampleRateCapableFlags.Set(2, true);
				Clock.SampleRateCapableFlags.Set(3, true);
			}
			
			AudioInput.BaseSlotCapableFlag.CurrentValue = true;
			AudioInput.BaseSlot.CurrentValue = 0;
			
			AudioOutput.BaseSlotCapableFlag.CurrentValue = true;
			AudioOutput.BaseSlot.CurrentValue = 0;
			
			Standard.CtrlClkMasterCapabilty.CurrentValue = CtrlClkMasterCapableID.CTRL_MASTER_CLK_MASTER_CAPABLE;
			
			// Only clock source 2 is set, which is the single bit that ValidateData expects.
			Clock.ClkSourceCapableFlags.Set(2, true);
			
			Vdc.VdcFunctionalPortFlags.Set(1, true);
			Vdc.VdcFunctionalPortFlags.Set(2, true);
			
			// These loops run to the channel counts just set, so Channels must hold at least that
			// many entries. Each channel's A-Net slot equals its index, e.g. channel 5 gets slot
			// 5.
			for(byte ch = 0; ch < AudioInput.ChannelCt.CurrentValue; ch++)
			{
				AudioInputChanData iChan = (AudioInputChanData)AudioInput.Channels[ch];
				iChan.PresentFlag.CurrentValue = true;
				iChan.AnetSlot.CurrentValue = ch;
			}
				 
			for(byte ch = 0; ch < AudioOutput.ChannelCt.CurrentValue; ch++)
			{
				AudioOutputChanData oChan = (AudioOutputChanData)AudioOutput.Channels[ch];
				oChan.PresentFlag.CurrentValue = true;
				// Output channels are also marked active, in line with ReportChannelsAlwaysActive
				// above.
				oChan.ActiveFlag.CurrentValue = true;
				oChan.AnetSlot.CurrentValue = ch;
			}
			
			((VDCPortData)Vdc.PortList[0]).PortType.CurrentValue = VDCDataType.SERIAL_PORT_TYPE_RSXXX;
			((VDCPortData)Vdc.PortList[1]).PortType.CurrentValue = VDCDataType.SERIAL_PORT_TYPE_RSXXX;
		}

        /// <summary>
        /// 
        /// </summary>
        /// <returns></returns>
		public override bool ValidateData()
		{   
			// On top of the common checks, the channel counts must be exactly 16 in and 16 out.
			// The clock-source flags must equal a 64-bit array with only bit 2 set, as decided by
			// CustomBitArray.Equals.
			bool valid = base.ValidateData();
			
			if (Standard.AnetPortCt.CurrentValue != 2)
			{
				valid = false;
				throw new DeviceDataValidationException(Standard.AnetPortCt, StringTable.GetString(StringId.STRING_ANET_PORT_CT_INVALID));
			}
			
			if (Standard.CtrlClkMasterCapabilty.CurrentValue != CtrlClkMasterCapableID.CTRL_MASTER_CLK_MASTER_CAPABLE)
			{
				valid = false;
				throw new DeviceDataValidationException(Standard.CtrlClkMasterCapabilty, StringTable.GetString(StringId.STRING_CTRL_CLK_MASTER_CAP_INVALID));
			}
			
			if (Standard.TypeId.CurrentValue != DeviceTypeId.DEVICE_TYPE_CONSOLE_CARD_0)
			{
				valid = false;
				throw new DeviceDataValidationException(Standard.TypeId, StringTable.GetString(StringId.STRING_DEVICE_TYPE_INVALID));
			}
			
			if (AudioInput.ChannelCt.CurrentValue != 16)
			{
				valid = false;
				throw new DeviceDataValidationException(AudioInput.ChannelCt, StringTable.GetString(StringId.STRING_AUDIO_IN_CHAN_CT_INVALID));
			}
			
			if (AudioOutput.ChannelCt.CurrentValue != 16)
			{
				valid = false;
				throw new DeviceDataValidationException(AudioOutput.ChannelCt, StringTable.GetString(StringId.STRING_AUDIO_OUT_CHAN_CT_INVALID));
			}
			
			CustomBitArray expectedClkSources = new CustomBitArray(64);
			expectedClkSources.Set(2, true);
			if (!expectedClkSources.Equals(Clock.ClkSourceCapableFlags.CurrentValue))
			{
				valid = false;
				throw new DeviceDataValidationException(Clock.ClkSourceCapableFlags, StringTable.GetString(StringId.STRING_CLK_SRC_CAP_INVALID));
			}
			
			return valid;
		}
	}

    /// <summary>
    /// 
    /// </summary>
	public class DT6416iData : DeviceData
	{
        /// <summary>
        /// 
        /// </summary>
        public DT6416iData() : base()
		{
			// 6416 received flags
			validDataChangedFlags[(int)DeviceDataChangedFlagId.DEVICE_DATA_FLAG_BASE_AUDIO_SLOT]	= true;
			// Compared with the other models, this set has no EXT_FS_96, MUTE or GAIN flags.
			validDataChangedFlags[(int)DeviceDataChangedFlagId.DEVICE_DATA_FLAG_MANUAL_MODE_RX_TX]= true;
			validDataChangedFlags[(int)DeviceDataChangedFlagId.DEVICE_DATA_FLAG_DEVICE_INPUT_CHANNEL_LABELS]	= true;
			validDataChangedFlags[(int)DeviceDataChangedFlagId.DEVICE_DATA_FLAG_ACTIVE_AUDIO_INPUT_CHANNELS]			= true;
			validDataChangedFlags[(int)DeviceDataChangedFlagId.DEVICE_DATA_FLAG_ACTIVE_VDC_PORTS]			= true;
			validDataChangedFlags[(int)DeviceDataChangedFlagId.DEVICE_DATA_FLAG_DEVICE_SERIAL_PORT_LABELS]			= true;
			validDataChangedFlags[(int)DeviceDataChangedFlagId.DEVICE_DATA_FLAG_AUDIO_INPUT_SLOT_MAP]	= true;
			validDataChangedFlags[(int)DeviceDataChangedFlagId.DEVICE_DATA_FLAG_CLK_MASTER_FLAG]	= true;
			validDataChangedFlags[(int)DeviceDataChangedFlagId.DEVICE_DATA_FLAG_UART_CFG_SETTINGS]	= true;
			validDataChangedFlags[(int)DeviceDataChangedFlagId.DEVICE_DATA_FLAG_MANAGED_MODE_FLAG]	= true;
			validDataChangedFlags[(int)DeviceDataChangedFlagId.DEVICE_DATA_FLAG_AUDIO_INPUT_CHANNEL_MUTES]		= true;
			validDataChangedFlags[(int)DeviceDataChangedFlagId.DEVICE_DATA_MANAGED_APP_CONNECTED]			= true;
			validDataChangedFlags[(int)DeviceDataChangedFlagId.DEVICE_DATA_FLAG_AUDIO_INPUT_STEREO_LINKS]	= true;
			validDataChangedFlags[(int)DeviceDataChangedFlagId.DEVICE_DATA_FLAG_VDC_PORT_SETTINGS]	= true;
			validDataChangedFlags[(int)DeviceDataChangedFlagId.DEVICE_DATA_FLAG_CLK_SRC]	= true;
		}
		
        /// <summary>
        /// 
        /// </summary>
        /// <param name="parent"></param>
		public override void Init(IDataStore parent)
		{
			base.Init(parent);
			
			Standard.TypeId.CurrentValue = DeviceTypeId.DEVICE_TYPE_ANALOG_IN_0;
			Standard.TypeDescription.CurrentValue = "6416i";
		}

        /// <summary>
        /// 
        /// </summary>
		public override void InitComplete()
		{
			base.InitComplete();
			
			// Only the input side is set up here, and ValidateData requires the output channel
			// count to be 0.
			AudioInput.BaseSlotCapableFlag.CurrentValue = true;
			AudioInput.ChannelCt.CurrentValue = 16;
			AudioInput.BaseSlot.CurrentValue = 0;
			
			Standard.CtrlClkMasterCapabilty.CurrentValue = CtrlClkMasterCapableID.CTRL_MASTER_CLK_MASTER_CAPABLE;
			
			Clock.SampleRateCapableFlags.SetAll(true);	// 6416i allows all sample rates
			Vdc.VdcFunctionalPortFlags.SetAll(true);	// 6416i can be used to test VDC functionality
			
			// in 6416i single synchronous clock source is from A-Net port 1 input
			for(byte ch = 0; ch < AudioInput.ChannelCt.CurrentValue; ch++)
			{
				// Channels must hold at least 16 input entries, and each channel's slot equals its
				// index.
				AudioInputChanData channel = (AudioInputChanData)AudioInput.Channels[ch];
				channel.PresentFlag.CurrentValue = true;
				channel.AnetSlot.CurrentValue = ch;
			}
			
			((VDCPortData)Vdc.PortList[0]).PortType.CurrentValue = VDCDataType.SERIAL_PORT_TYPE_RSXXX;
			((VDCPortData)Vdc.PortList[1]).PortType.CurrentValue = VDCDataType.SERIAL_PORT_TYPE_RSXXX;
			((VDCPortData)Vdc.PortList[2]).PortType.CurrentValue = VDCDataType.SERIAL_PORT_TYPE_GPIO;				
		}

        /// <summary>
        /// 
        /// </summary>
        /// <returns></returns>
		public override bool ValidateData()
		{   
			// Expects 16 inputs and no outputs. The clock-source flags must have no bits set in a
			// 64-bit array, and the sample-rate and VDC port flags must equal arrays of 6 and 3
			// bits with every bit set.
			bool valid = base.ValidateData();
			
			if (Standard.AnetPortCt.CurrentValue != 2)
			{
				valid = false;
				throw new DeviceDataValidationException(Standard.AnetPortCt, StringTable.GetString(StringId.STRING_ANET_PORT_CT_INVALID));
			}
			
			if (Standard.CtrlClkMasterCapabilty.CurrentValue != CtrlClkMasterCapableID.CTRL_MASTER_CLK_MASTER_CAPABLE)
			{
				valid = false;
				throw new DeviceDataValidationException(Standard.CtrlClkMasterCapabilty, StringTable.GetString(StringId.STRING_CTRL_CLK_MASTER_CAP_INVALID));
			}
			
			if (Standard.TypeId.CurrentValue != DeviceTypeId.DEVICE_TYPE_ANALOG_IN_0)
			{
				valid = false;
				throw new DeviceDataValidationException(Standard.TypeId, StringTable.GetString(StringId.STRING_DEVICE_TYPE_INVALID));
			}
			
			if (AudioInput.ChannelCt.CurrentValue != 16)
			{
				valid = false;
				throw new DeviceDataValidationException(AudioInput.ChannelCt, StringTable.GetString(StringId.STRING_AUDIO_IN_CHAN_CT_INVALID));
			}
			
			if (AudioOutput.ChannelCt.CurrentValue != 0)
			{
				valid = false;
				throw new DeviceDataValidationException(AudioOutput.ChannelCt, StringTable.GetString(StringId.STRING_AUDIO_OUT_CHAN_CT_INVALID));
			}
			
			CustomBitArray expectedClkSources = new CustomBitArray(64);
			if (!expectedClkSources.Equals(Clock.ClkSourceCapableFlags.CurrentValue))
			{
				valid = false;
				throw new DeviceDataValidationException(Clock.ClkSourceCapableFlags, StringTable.GetString(StringId.STRING_CLK_SRC_CAP_INVALID));
			}
			
			CustomBitArray expectedSampleRates = new CustomBitArray(6);
			expectedSampleRates.SetAll(true);
			if (!expectedSampleRates.Equals(Clock.SampleRateCapableFlags.CurrentValue))
			{
				valid = false;
				throw new DeviceDataValidationException(Clock.SampleRateCapableFlags, StringTable.GetString(StringId.STRING_SAMPLE_RATE_CAP_INVALID));
			}
			
			CustomBitArray expectedVdcPorts = new CustomBitArray(3);
			expectedVdcPorts.SetAll(true);
			if (!expectedVdcPorts.Equals(Vdc.VdcFunctionalPortFlags.CurrentValue))
			{
				valid = false;
				throw new DeviceDataValidationException(Vdc.VdcFunctionalPortFlags, StringTable.GetString(StringId.STRING_VDC_PORT_CAP_INVALID));
			}
			
			return valid;
		}
	}
	
    /// <summary>
    /// 
    /// </summary>
	public class DeviceMergerData : DataStore
	{
        /// <summary>
        /// 
        /// </summary>
		private ObservableDataStoreCollection portList = null;

        /// <summary>
        /// 
        /// </summary>
		public ObservableDataStoreCollection PortList 
		{
			get { return portList; }
		}
		
        /// <summary>
        /// 
        /// </summary>
		private DataItem<MergerPortCfgId> mergerPortCfg = null;

        /// <summary>
        /// 
        /// </summary>
		public DataItem<MergerPortCfgId> MergerPortCfg	{ get { return mergerPortCfg; } }

        /// <summary>
        /// 
        /// </summary>
        public DeviceMergerData () : base("Merger") { }

        /// <summary>
        /// 
        /// </summary>
        /// <param name="parent"></param>
        public override void Init(IDataStore parent)
		{ 
			// create owned items
			portList = new ObservableDataStoreCollection("Ports");
			// The port collection and the config item are created before base.Init links this
			// store, with the config starting at INVALID_MERGER_PORT_CFG. The collection is initialized
			// afterwards, so it sees this store already linked.
			mergerPortCfg = new DataItem<MergerPortCfgId>("MergerPortCfg", this, MergerPortCfgId.INVALID_MERGER_PORT_CFG);
			
			base.Init(parent);
			
			// init subordinate items
			PortList.Init(this);
		}

        /// <summary>
        /// 
        /// </summary>
		public override void InitComplete()
		{
			// Completes this store before its port collection, the same order as Init.
			base.InitComplete();
			
			// init subordinate items
			PortList.InitComplete();
		}
	}
}
