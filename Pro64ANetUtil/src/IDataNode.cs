/*
 * Defines the contract every node of the data model meets: a named, instanced node that hangs
 * under an IDataStore parent and can be addressed from the root by FQName. Init receives the
 * parent store and InitComplete readies the node for data item events. ServiceTimerTick runs on
 * the app thread and Unlink breaks the node's link with its client. A pending-change flag is
 * cleared by ClearPendingChange, and GetCurrentState writes the node's value into a
 * caller-supplied XmlDocument.
 */
using System;
using System.Xml;

namespace Pro64ANetUtil
{
    /// <summary>
    /// IDataStore extends this interface, so every store is also a node with a parent, a name and a
    /// pending-change flag.
    /// </summary>
    public interface IDataNode
    {
        //! custom event property exposed by this class
        CustomEvent DataItemChangedEvent { get; }

        //! primary string used to identify this data item
        string Name { get; }

        //! full string used to specify path to this data store or item from the root node
        string FQName { get; }

        //! reference to parent container
        IDataStore Parent { get; }

        //! instance id used if multiple instances of this store or item are in use
        int Instance { get; }

        //! true if data in this item is different from the one currently seen by this hook
        bool IsChangePending { get; }

        //! if true then this data node does not allow user (client-initiated) write changes
        bool ReadOnly { get; set; }

        //! initializes parent data and child nodes
        void Init(IDataStore parent);

        //! prepare to handle data item events
        void InitComplete();

        //! break link with client
        void Unlink();

        //! called from app thread
        void ServiceTimerTick(DateTime currentTime);

        //! clears fdm flag used to indicate whether an item has changed
        void ClearPendingChange();

        // validates and stores new data
        bool ValidateData();

        // captures current value of this node for xml output
        XmlNode GetCurrentState(XmlDocument parentDoc);
    }
}
