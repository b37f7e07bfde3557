/*
 * Provides the shared plumbing for objects that expose data-store items to bindings. Each one
 * holds the API object and the NetworkManagerInterface it reports to. Property changes and errors
 * are forwarded to that interface rather than raised locally. Unlink drops both references and
 * marks the object, so derived classes can skip repeated cleanup.
 */
using System.Runtime.CompilerServices;
using Pro64ANetUtil;

namespace Pro64AnetNim.DataInterface.NetworkManager
{
    /// <summary>
    /// The base class for other NMI classes.
    /// Provides common properties to child classes.
    /// </summary>
    public abstract class NMIBase
    {
        /// <summary>
        /// Receives every forwarded change and error notification; it is null once Unlink has run.
        /// </summary>
        protected internal NetworkManagerInterface _top;
        protected internal Pro64AnetNimApi _api;
        /// <summary>
        /// Only Unlink sets this. Derived Unlink overrides test it before calling the base, so
        /// their handlers are detached once even if Unlink runs twice.
        /// </summary>
        protected internal bool _unlinked;
        protected internal NMIBase(Pro64AnetNimApi apiObj, NetworkManagerInterface top)
        {
            this._api = apiObj;
            this._top = top;
        }

        /// <summary>
        /// Called after an value has been successfully changed on the associated IDataStore object.
        /// Child classes MUST determine if the specified field is applicable and if the new value is different
        /// from the cached value. If applicable and different, call <see href="OnPropertyValueChanged( )"/>.
        /// </summary>
        /// <param name="di">associated IDataItem object</param>
        /// <param name="e">IDataItemChangeEventArgs object</param>
        public abstract void OnDataItemChanged(IDataItem di, IDataItemChangeEventArgs e);
        /// <summary>
        /// Raise the 'PropertyChanged' event for the specified property.
        /// </summary>
        /// <param name="propertyName">The property or AttributeNode name, eg. 'Ip'.</param>
        protected internal void OnPropertyValueChanged([CallerMemberName] string propertyName = "")
		{
            // When no name is passed, CallerMemberName supplies the calling property's name, so a
            // property setter can call this with no argument.
            _top.OnDataItemChanged(propertyName);
		}
        /// <summary>
        /// Raise the 'PropertyErrored' event for the specified property.
        /// </summary>
        /// <param name="propertyName">The property or AttributeNode name, eg. 'SerialNumber'</param>
        /// <param name="e">IDataItemChangeEventArgs object</param>
        protected internal void OnPropertyErrored(string propertyName, IDataItemChangeEventArgs e)
        {
            _top.OnPropertyErrored(propertyName, e);
        }
        /// <summary>
        /// Perform the object unlinking operation.
        /// Child classes must call this base method to ensure proper object de-referencing/event-handler-removal.
        /// </summary>
        virtual internal void Unlink()
        {
            // Derived overrides must do their own cleanup before calling this, because it clears
            // _api, which they still need in order to detach handlers.
            _unlinked = true;
            _top = null;
            _api = null;
        }
    }
}
