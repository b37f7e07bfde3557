/*
 * Managed packet that holds only a data pipe ID, with the payload filled in later by composing
 * code. The constructor passes 0 as the second base argument. SpecialManagedPktUpcast returns this
 * object, so a caller holding the base type gets the specific type without a cast. Process routes
 * the packet to the processor's special-packet handler.
 */
namespace Pro64ANetCom.ManagedPkt
{
    /// <summary>
    /// This module implements specialized managed packets. These packets contain less
    /// structure than the other asychronous data packets. 
    /// </summary>
    internal class SpecialManagedPkt : ManagedPktBase
    {
        /// <summary>
        /// Return the special asynchronous data packet to provide refine compile time type safety
        /// </summary>
        public override SpecialManagedPkt SpecialManagedPktUpcast
        {
            // Returns the instance itself, typed as SpecialManagedPkt.
            get { return this; }
        }

        /// <summary>
        /// Construct a special managed packet by specifying the data pipe ID only. Composing code
        /// can then fill in the pkt data manually, adding additional bytes directly, or using
        /// ExtendPktData() method.
        /// </summary>
        /// <param name="dataPipeId">data pipe ID for the packet</param>
        public SpecialManagedPkt(ManagedPktDataPipeId dataPipeId) :
            base(dataPipeId, 0)
        {
        }

        /// <summary>
        /// Process a special managed packet using a typed process method rather than the general
        /// message procedure.
        /// </summary>
        /// <param name="processor">callback object to process this object</param>
        public override void Process(ManagedPktProcessor processor)
        {
            // The typed call lets the processor pick the special-packet handler without type
            // tests.
            processor.ProcessSpecialManagedPkt(this);
        }

    }
}
