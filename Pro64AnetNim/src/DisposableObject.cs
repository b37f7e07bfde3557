/*
 * Gives derived classes a disposal hook that runs once, and a guard that throws when a member is
 * used after disposal.
 */
using System;

namespace Pro64AnetNim
{
    /// <summary>
    /// Base class container for saving the disposed state of an object.
    /// </summary>
    public class DisposableObject
    {
        private bool disposed = false;

        /// <summary>
        /// Method to verify the state of the instantiated object.
        /// </summary>
        /// <returns>True if this object has been previously disposed.</returns>
        public bool IsDisposed
        {
            get { return disposed; }
        }

        /// <summary>
        /// Method used to early exit a derived method if this object has been destroyed.
        /// </summary>
        protected void CheckDisposed()
        {
            if (disposed)
            {
                // The exception carries the runtime type's full name, so the message names the
                // derived class rather than this base.
                throw new ObjectDisposedException(GetType().FullName);
            }
        }

        /// <summary>
        /// Method callable to destroy properties and helper objects attached
        /// to this object.
        /// </summary>
        public void Dispose()
        {
            if (!disposed)
            {
                // OnDispose runs before the flag is set. If it throws, the object stays undisposed
                // and a later Dispose call runs OnDispose again; after a successful call, repeat
                // calls do nothing.
                OnDispose();
                disposed = true;
            }
        }

        /// <summary>
        /// Method that derived classes can intercept object disposal to
        /// nicely clean up their object properties.
        /// </summary>
        protected virtual void OnDispose()
        {
        }
    }
}
