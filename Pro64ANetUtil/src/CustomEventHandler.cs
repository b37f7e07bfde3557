/*
 * Base class for event handlers that identify themselves by a Guid assigned when the object is
 * created. Equality and hashing both rest on that Guid alone, so two handler objects are equal
 * only when they share an EHId. Subclasses supply HandleEvent.
 */
using System;

namespace Pro64ANetUtil
{
    public abstract class CustomEventHandler : ICustomEventHandler
    {
        #region ICustomEventHandler Members

        /// <summary>
        /// Generated once per instance at construction and never reassigned, so EHId stays the same
        /// for the object's whole lifetime.
        /// </summary>
        private Guid _id = Guid.NewGuid();

        /// <summary>
        /// Gets a unique identifier for the event handling proxy
        /// </summary>
        /// <remarks>Subscription and unsubscription to/from events are done
        /// via an Guid, so we need something unique for each event handler
        /// instance</remarks>
        public Guid EHId
        {
            get
            {
                return _id;
            }
        }

        /// <summary>
		/// The event handling method. You will override this when you write
        /// your own proxies by inheritance (see <see cref="CustomEventHandlerProxy"/>).
		/// </summary>
        /// <param name="sender">arbitrary object in current app domain</param>
		/// <param name="e">parameters for event</param>
		public abstract void HandleEvent(object sender, ICustomEventArgs e);

        /// <summary>
        /// Simple constructor
        /// </summary>
        public CustomEventHandler()
        {
        }
        #endregion

        #region Object level methods

        /// <summary>
        /// Destructor
        /// </summary>
        ~CustomEventHandler()
        {
        }

        /// <summary>
		/// We define equality as event source-and-destination
        /// </summary>
        /// <param name="obj">Right hand side object</param>
        /// <returns>True if RHS object is equal to this one</returns>
        public override bool Equals(object obj)
        {
            // Starts false, so a null argument, an object that is not an ICustomEventHandler, or
            // any exception during the comparison all give not-equal.
            bool bSuccess = false;
            try
            {
                if (
                    (obj != null) && (obj is ICustomEventHandler) &&
                    (this.EHId == ((ICustomEventHandler)obj).EHId))
                {
                    bSuccess = true;
                }
            }
            catch { }
            return bSuccess;
        }

        /// <summary>
		///A unique hash code for removing subscription from subscription
		///pool
        /// </summary>
        /// <returns>Unique hash code</returns>
        public override int GetHashCode()
        {
            // Uses the same Guid that Equals compares, so handlers that compare equal always
            // produce the same hash code.
            return this.EHId.GetHashCode();
        }

        #endregion
    }
}
