/*
 * Keeps an ordered list of handler objects and calls them one after another when the event is
 * raised. Each handler is keyed by its EHId Guid. Every instance registers itself with
 * CustomEventRegistry.Events when it is constructed and removes itself in Shutdown, so the
 * registry holds it until that call is made. Shutdown is one-way. Afterwards, raising and adding
 * only print a console message, removal does nothing, and EventHandlers returns null.
 */
using System;
using System.Collections.Generic;

namespace Pro64ANetUtil
{

    /*********************************************************
     * A simple event system. No built-in priorities for firing
     * order.
     * 
     * The CustomEvent.IsShutdown property reports whether the
     * event has been shut down. What is being allowed is the ability
     * to manually shutdown a CustomEvent instance. The assumption
     * appears to be that the event is being shutdown because someone
     * decided that further use of it is inappropriate. It is not an
     * automatic behavior based on the object destructing.
     * 
     *********************************************************/
    
public class CustomEvent
    {
        /// <summary>
        /// Registers the instance with CustomEventRegistry.Events. The name stays empty, so
        /// ToString falls back to the type name.
        /// </summary>
        public CustomEvent()
        {
            CustomEventRegistry.Events.Add(this);
        }

        public CustomEvent(String name)
        {
            CustomEventRegistry.Events.Add(this);

            _name = name;
        }

        // This destructor is not called because the object
        // is being kept in a list externally. It never goes
        // out of scope via its owner; the external list must
        // remove it in order to cause its destruction.
        ~CustomEvent()
        {
            Shutdown();
        }

        /// <summary>
        /// Handlers run in the order they were added, each receiving the same sender and data. The
        /// count is read on every pass, so a handler added during a raise is also called in that
        /// same raise.
        /// </summary>
        public void RaiseEventHandlers(Object sender, ICustomEventArgs data)
        {
            if (_shutdown == false)
            {
                for (int handler = 0; handler < _eventHandlers.Count; ++handler)
                {
                    ICustomEventHandler current = _eventHandlers[handler];
                    current.HandleEvent(sender, data);

                    // A handler that removed itself shifts the later entries down one place.
                    if (handler >= _eventHandlers.Count || !ReferenceEquals(_eventHandlers[handler], current))
                    {
                        --handler;
                    }
                }
            }
            else
            {
                Console.WriteLine(
                    "CustomEvent.RaiseEventHandlers - object is shutdown; no further operations permitted.");
            }
        }
    
        public void AddEventHandler(ICustomEventHandler handler)
        {
            if (_shutdown == false)
            {
                // Guid.Empty is refused with an exception because EHId is the only key used to
                // detect duplicates and to remove handlers.
                if(handler.EHId != Guid.Empty)
                {
                    bool eventHandlerFound = false;

                    // This is a simple event processor. There are no priorities.
                    // Handlers are generally added from master to slave to
                    // ensure that there are no higher-level handlers whose presence
                    // could be negatively impacted by events occurring below them.
                    int i = 0;
                    // The scan does not stop at a match; it only records whether this EHId is
                    // already present. Adding the same handler twice therefore keeps a single
                    // entry.
                    while(i < _eventHandlers.Count)
                    {
                        if (_eventHandlers[i++].EHId == handler.EHId)
                        {
                            eventHandlerFound = true;
                        }
                    }

                    if (eventHandlerFound == false)
                    {
                        _eventHandlers.Add(handler);
                    }
                }
                else
                {
                    throw new Exception(
                        "CustomEventHandler event handle is not initialized.");
                }
            }
            else
            {
                Console.WriteLine(
                    "CustomEvent.AddEventHandler - object is shutdown; no further operations permitted.");
            }
        }

public void RemoveEventHandler(ICustomEventHandler handler)
        {
            if (_shutdown == false)
            {
                // Walks backwards so that RemoveAt never shifts an unvisited entry into the
                // current index. Every entry with a matching EHId is removed, and an unknown EHId
                // changes nothing.
                for (int i = _eventHandlers.Count - 1; i >= 0; --i)
                {
                    if (_eventHandlers[i].EHId == handler.EHId)
                    {
                        _eventHandlers.RemoveAt(i);
                    }
                }
            }
        }

        public void Shutdown()
        {
            // The flag is set first and guards the whole body, so a second call does nothing,
            // whether it comes from code or from the finalizer.
            if (_shutdown == false)
            {
                _shutdown = true;

                _eventHandlers.Clear();

                CustomEventRegistry.Events.Remove(this);

                // From here on EventHandlers returns null.
                _eventHandlers = null;
            }
        }

        public override String ToString()
        {
            // An empty name, which is the default, falls back to Object.ToString, which gives the
            // type name.
            if (_name != "")
            {
                return _name;
            }
            else
            {
                return base.ToString();
            }
        }

        /// <summary>
        /// Returns the live list rather than a copy, so entries added through it skip the
        /// Guid.Empty and duplicate checks in AddEventHandler.
        /// </summary>
        public List<ICustomEventHandler> EventHandlers
        {
            get { return _eventHandlers; }
        }

        public bool IsShutdown
        {
            get { return _shutdown; }
        }

        public String Name
        {
            get { return _name; }
            set { _name = value; }
        }


        private bool _shutdown = false;

        /// <summary>
        /// Insertion order in this list is the call order used by RaiseEventHandlers.
        /// </summary>
        private List<ICustomEventHandler> _eventHandlers = new List<ICustomEventHandler>();

        /// <summary>
        /// The event name is optional. Because the driving interface is an object
        /// reference rather than an enumeration, there is no easy conversion of an
        /// object value to a string. When events need to be aggregated for simpler
        /// processing the event name looks like a viable solution.
        /// </summary>
        private String _name = "";

    }
    
    /// <summary>
    /// EHId identifies a handler to CustomEvent. It must not be Guid.Empty, and two handlers with
    /// the same EHId count as one for both adding and removing.
    /// </summary>
    public interface ICustomEventHandler
    {
        void HandleEvent(Object sender, ICustomEventArgs e);
        Guid EHId
        {
            get;
        }
    }

}
