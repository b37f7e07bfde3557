/*
 * Uses a List, held as a read-only data item's current value, as a first-in, first-out queue.
 * EnqueueCurrent appends to the end, storing a clone when the item is ICloneable, then calls
 * ForceCurrentChanged. DequeueCurrent takes from the front. Dequeue and Clear alter the list
 * without that call.
 */
namespace Pro64AnetNim
{
    using System;
    using System.Collections.Generic;
    using Pro64ANetUtil;

    public class QueueDataItem<T> : ReadOnlyDataItem<List<T>>
    {
        public QueueDataItem(string diName, IDataStore container)
            : base(diName, container, -1, new List<T>()) { }
        public QueueDataItem(string diName, IDataStore container, int instNum)
            : base(diName, container, instNum, new List<T>()) { }

        //
        // queue handling
        //
        internal void EnqueueCurrent(T data)
        {
            // always make a copy ourselves if data is clone-able; can't think of any cases when
            //   someone outside this store is going to want to perform shenanigans on queued data
            if (typeof(ICloneable).IsInstanceOfType(data)) {
                this.CurrentValue.Add((T)((ICloneable)data).Clone());
            } else {
                this.CurrentValue.Add(data);
            }
            this.ForceCurrentChanged();
        }
        internal void EnqueueCurrentUnique(T data)
        {
            // An item equal to one already queued is not queued again.
            if (!this.CurrentValue.Contains(data)) {
                EnqueueCurrent(data);
            }
        }
        internal T DequeueCurrent()
        {
            // Index 0 is the oldest entry; on an empty queue this throws.
            T item = this.CurrentValue[0];
            this.CurrentValue.RemoveAt(0);
            return item;
        }
        internal void Clear()
        {
            CurrentValue.Clear();
        }
    }
}
