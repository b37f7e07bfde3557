/*
 * Holds one process-wide list of CustomEvent objects, created when the class is first used and
 * handed to every caller through the Events property.
 */
using System.Collections.Generic;

namespace Pro64ANetUtil
{
    /// <summary>
	/// This is a repository class for custom events. It allows to bridge 
	/// between different threads safely
	/// </summary>
    public static class CustomEventRegistry
    {
        //declare events for global use
        public static List<CustomEvent> Events
        {
            get { return _events; }
        }
        private static List<CustomEvent> _events = new List<CustomEvent>();
    }
}
