/*
 * Reads, writes or swaps a referenced variable while holding a Monitor lock on the given object,
 * and releases the lock in a finally block even if the body throws. The protection holds only
 * among callers that pass the same lock object for the same variable.
 */
using System.Threading;

namespace Pro64AnetNim
{
    /// <summary>
    /// Generic class providing thread sychronized operations on data items
    /// </summary>
    public static class LockedOperations<T> // class open
    {
        #region public functions

        public static T Read(object lockObj, ref T source)
        {
            T retVal;
            Monitor.Enter(lockObj);
            try
            {
                retVal = source;
            }
            finally
            {
                Monitor.Exit(lockObj);
            }
            return retVal;
        }

        public static void Write(object lockObj, ref T dest, ref T source)
        {
            Monitor.Enter(lockObj);
            try
            {
                dest = source;
            }
            finally
            {
                Monitor.Exit(lockObj);
            }
        }

        /// <summary>
        /// Returns dest's old value and stores source in one locked step. For example, dest 3 and
        /// source 7 returns 3 and leaves dest at 7, and no other holder of the lock can see a state
        /// in between.
        /// </summary>
        public static T ReadStoreWrite(object lockObj, ref T dest, ref T source)
        {
            T retVal;
            Monitor.Enter(lockObj);
            try
            {
                retVal = dest;
                dest = source;
            }
            finally
            {
                Monitor.Exit(lockObj);
            }
            return retVal;
        }
        #endregion
    } // class LockedOperations
    // namespace
}
