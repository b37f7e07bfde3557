/*
 * Carries read-only data for one data item change and can be passed wherever ICustomEventArgs is
 * expected, such as CustomEvent.RaiseEventHandlers. It holds the change kind, the names, the error
 * code, and the pending, previous and current values.
 */
using System;

namespace Pro64ANetUtil
{

    public interface IDataItemChangeEventArgs : ICustomEventArgs
    {
        DataItemChangeTypeId ChangeType
        {
            get;
        }

        string FQName
        {
            get;
        }

        string Name
        {
            get;
        }

        ApiErrorId ErrorId
        {
            get;
        }

        Object PendingValue
        {
            get;
        }

        Object PreviousValue
        {
            get;
        }

        Object CurrentValue
        {
            get;
        }
    }
}
