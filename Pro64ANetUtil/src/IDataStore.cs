/*
 * Extends the node contract into a container that holds child stores and child items in
 * string-keyed dictionaries, which forms the tree that FQName paths describe. Each store exposes
 * its device and the model root in two forms: as opaque handles and as stores. It also handles
 * item-changed and custom events.
 */
using Pro64ANetUtil;

using System.Collections.Generic;
using System.Xml;

namespace Pro64ANetUtil
{
    // IDataStore: storage node used to store/reference IDataItem and IDataStore objects
    public interface IDataStore : IDataNode, IDataItemChangedEventHandler, ICustomEventHandler
    {
        //! the handle used to refer to the device associated with this data node
        object DeviceHandle { get; }

        //! used within the hardware device to refer to the hardware device, in external devices to refer to the corresponding information
        IDataStore Device { get; }

        //! the handle used to refer to the root data node in the data model
        object RootHandle { get; }

        //! used within the hardware device to refer to the data model root, in external devices to refer to the corresponding information
        IDataStore Root { get; }

        //! child data stores already loaded in this data store's data model
        Dictionary<string, IDataStore> ChildDataStores { get; }

        //! child data items already loaded in this data store's data model
        Dictionary<string, IDataItem> ChildDataItems { get; }

        // register loaded child IDataItem object to this parent
        void RegisterChildDataItem(IDataItem di);

        // register loaded child IDataStore object to this parent
        void RegisterChildDataStore(IDataStore ds);

        void ForceCurrentChanged();

        /// <summary>
        /// Takes the target XmlDocument, as GetCurrentState does, because XmlNode instances are
        /// created through a document.
        /// </summary>
        XmlNode GetLinkedItemSummary(XmlDocument parentDoc);

        /// <summary>
        /// The params path can be passed as separate segments or as a single string array; a call
        /// with no arguments passes a zero-length array.
        /// </summary>
        IDataStore GetChildDataStore(params string[] path);

        /// <summary>
        /// Takes the same params path form as GetChildDataStore.
        /// </summary>
        IDataItem GetChildDataItem(params string[] path);
    }
}
