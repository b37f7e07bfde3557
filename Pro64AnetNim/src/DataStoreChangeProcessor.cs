/*
 * Filters change notifications from the data tree and dispatches them to per-item handlers that
 * subclasses register. Initialize stores the data store handle that Root later resolves, and
 * StartProcessing and StopProcessing decide whether any change is acted on. OnDataItemChanged
 * first applies the include and exclude substring filters to the change's FQName. It then picks
 * the handler table for the change type and calls the handler registered under the item's name.
 */
using System;
using System.Collections.Generic;
using Pro64ANetUtil;

namespace Pro64AnetNim
{
    /// <summary>
    /// This is the base class for a Data Store Change Processor. These are classes that are meant to process state changes within a Data Store.
    /// State machines can derive from this base class to handle state changes that are relevant.
    /// </summary>
    public abstract class DataStoreChangeProcessor : DataItemBaseChangeEventHandler, SysInit
    {
        private bool _active = false;
        private Object _dsHandle;

        /// <summary>
        /// When set, a change passes only if its FQName contains at least one of these substrings;
        /// null lets every change through.
        /// </summary>
        protected string[] _includeAnyFilter = null;
        /// <summary>
        /// When set, a change is dropped if its FQName contains any of these substrings; this is
        /// checked only after the include filter has passed.
        /// </summary>
        protected string[] _excludeAnyFilter = null;

        /// <summary>
        /// Handler tables keyed by the changed item's name (e.Name), one table per change type; an
        /// item name with no entry is ignored.
        /// </summary>
        protected Dictionary<string,OnDataItemBaseChangedDelegate> _pendingChangeHandler = new Dictionary<string,OnDataItemBaseChangedDelegate>();
        protected Dictionary<string,OnDataItemBaseChangedDelegate> _currentChangedHandler = new Dictionary<string,OnDataItemBaseChangedDelegate>();
        protected Dictionary<string,OnDataItemBaseChangedDelegate> _validatePendingChangeHandler = new Dictionary<string,OnDataItemBaseChangedDelegate>();

        /// <summary>
        /// This value indicates if this processor is currently active or not.
        /// </summary>
        public bool Active
        {
            get{return _active;}
            set{_active = value;}
        }

        /// <summary>
        /// This is the root data store for this state machine.
        /// </summary>
        public RootDataStore Root
        {
            // Valid only after Initialize has stored the handle; the cast assumes the store
            // registered under that handle is a RootDataStore.
            get{return (RootDataStore)RootDataStore.DataStores[_dsHandle];}
        }

        /// <summary>
        /// This method initialized the state machine. Your state machine should be added to the list of processors in ProcessorMgr.
        /// DataStoreChangeProcessor will hook the OnDataItemChanged event of DataStore.
        /// </summary>
        /// <param name="apiObj">The API Interface object</param>
        public virtual void Initialize(Pro64AnetNimApi apiObj)
        {
             _dsHandle = apiObj.DS.Handle;
        }

        /// <summary>
        /// This method activates your state machine. You should override this method for the correct behavior.
       /// </summary>
        public virtual void StartProcessing()
        {
            Active = true;
        }

        /// <summary>
        /// This method deactivates your state machine. You should override this method for the correct behavior.
        /// </summary>
        public virtual void StopProcessing()
        {
            Active = false;
        }

        public override void OnDataItemChanged(IDataItem di, IDataItemChangeEventArgs e)
        {
            // While inactive every change is ignored, so handlers run only between StartProcessing
            // and StopProcessing.
            if (_active == true)
            {
                bool handlerFound = false;
                OnDataItemBaseChangedDelegate handler = null;

                bool changeOk = true;
                if (_includeAnyFilter != null)
                {
                    changeOk = false;
                    for (int i = 0; i < _includeAnyFilter.Length; i++)
                    {
                        // Non-short-circuit OR: every filter is tested and one hit is enough, so
                        // the filter { "/Asi/Ports/" } accepts any FQName containing that
                        // substring and rejects one that lacks it.
                        changeOk = changeOk | (e.FQName.Contains(_includeAnyFilter[i]));
                    }
                }

                if ((changeOk == true) && (_excludeAnyFilter != null))
                {
                    for (int i = 0; i < _excludeAnyFilter.Length; i++)
                    {
                        // AND with the negation: a single matching exclude substring makes the
                        // result false for the rest of the loop.
                        changeOk = changeOk & (!e.FQName.Contains(_excludeAnyFilter[i]));
                    }
                }

                if (changeOk == true)
                {
                    switch (e.ChangeType)
                    {
                        case DataItemChangeTypeId.PENDING_CHANGED:
                            handlerFound = _pendingChangeHandler.TryGetValue(e.Name, out handler);
                            break;

                        case DataItemChangeTypeId.CURRENT_CHANGED:

                            handlerFound = _currentChangedHandler.TryGetValue(e.Name, out handler);
                            break;

                        case DataItemChangeTypeId.VALIDATE_PENDING_CHANGE:
                            handlerFound = _validatePendingChangeHandler.TryGetValue(e.Name, out handler);
                            break;

                        // Other change types have no handler table, so they fall through with no
                        // handler.
                        default:
                            break;
                    }

                    if (handlerFound == true)
                    {
                        // The handler runs synchronously, inside this call.
                        handler(di, e);
                    }
                }
            }
        }
    }
}
