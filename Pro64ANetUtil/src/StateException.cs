/*
 * Wraps an exception thrown inside a state hook, using the StateOpId name as the message and
 * keeping the operation id.
 */
using System;

namespace Pro64ANetUtil
{
    public class StateException : Exception
    {
        private StateOpId opId = StateOpId.UNDEFINED;
        private StateOpId OpId
        {
            get
            {
                return this.opId;
            }
        }

        public StateException(StateOpId operationId, Exception innerException)
            :
            base(operationId.ToString(), innerException)
        {
            this.opId = operationId;
        }
    }
}
