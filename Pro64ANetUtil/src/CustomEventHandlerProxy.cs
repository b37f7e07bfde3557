/*
 * Handler that forwards HandleEvent to a delegate given at construction and takes its Guid-based
 * identity and equality from CustomEventHandler.
 */
namespace Pro64ANetUtil
{
    /// <summary>
    /// An event proxy for subscribing and unsubscribing
    /// to the registry object.
    /// </summary>
    /// <remarks>Enterprise or trivial implementations of this class 
    /// can store any number of filters, purposes, and so on, 
    /// and make that available to various consumers</remarks>
    public class CustomEventHandlerProxy : CustomEventHandler
    {
        // define event delegate types so you don't 
        // have to fully qualify the method names
        public delegate void EventHandlerDelegate(object sender, ICustomEventArgs data);

        private EventHandlerDelegate _eventHandler;

        /// <summary>
        /// Standard constructor
        /// </summary>
        /// <param name="yourHandler">A delegate for the auto-subscribing and auto-unsubscribing 
        /// to the related event</param>
        public CustomEventHandlerProxy(EventHandlerDelegate yourHandler)
        {
            // Stored as given, with no null check; HandleEvent invokes it directly, so a null
            // delegate throws NullReferenceException on the first event.
            _eventHandler = yourHandler;
        }

        /// <summary>
        /// Destructor
        /// </summary>
        ~CustomEventHandlerProxy()
        {
            _eventHandler = null;
        }

        public override void HandleEvent(object sender, ICustomEventArgs data)
        {
            // Runs on whatever thread calls HandleEvent, and any exception from the delegate
            // propagates to that caller.
            _eventHandler(sender, data);
        }
    }
}
