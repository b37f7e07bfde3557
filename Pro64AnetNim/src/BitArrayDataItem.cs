/*
 * Exposes a CustomBitArray as the current value of a read-only data item. Every mutating member
 * changes that array in place and then calls ForceCurrentChanged. The reference held as
 * CurrentValue stays the same, so listeners only learn of an edit through that call. Get and Count
 * read without any notification, and ClearSilent is the one write that sends none.
 */
using System;
using Pro64ANetUtil;

namespace Pro64AnetNim
{
    /// <summary>
    /// DataItem specialization for storing bit arrays.  Wraps a CustomBitArray data structure
    /// and calls ForceCurrentChange whenever client modifies a value.
    /// </summary>
    public class BitArrayDataItem : ReadOnlyDataItem<CustomBitArray>
    {
        /// <summary>
        /// The fixed size of this object
        /// </summary>
        /// <returns></returns>
        public int Count
        {
            // The size is fixed when the array is built, from the byte array or the size argument,
            // and no member here resizes it.
            get { return CurrentValue.Count; }
        }

        /// <summary>
        /// Internal writer with the same effect as Set: it writes one bit and then fires a forced
        /// current-change notification.
        /// </summary>
        internal bool this[int index]
        {
            get { return CurrentValue[index]; }
            // The bit is written before the notification, so handlers see the new value.
            set { CurrentValue[index] = value; ForceCurrentChanged(); }
        }

        /// <summary>
        /// Constructor
        /// </summary>
        /// <param name="diName"></param>
        /// <param name="container"></param>
        /// <param name="instNum"></param>
        /// <param name="data"></param>
        public BitArrayDataItem(String diName, IDataStore container, int instNum, byte[] data) :
            base(diName, container, instNum, new CustomBitArray(data)) { }
        /// <summary>
        /// Constructor
        /// </summary>
        /// <param name="diName"></param>
        /// <param name="container"></param>
        /// <param name="data"></param>
        public BitArrayDataItem(String diName, IDataStore container, byte[] data) :
            base(diName, container, -1, new CustomBitArray(data)) { }

        /// <summary>
        /// Constructor
        /// </summary>
        /// <param name="diName"></param>
        /// <param name="container"></param>
        /// <param name="instNum"></param>
        /// <param name="size"></param>
        public BitArrayDataItem(String diName, IDataStore container, int instNum, int size) :
            base(diName, container, instNum, new CustomBitArray(size)) { }
        /// <summary>
        /// Constructor
        /// </summary>
        /// <param name="diName"></param>
        /// <param name="container"></param>
        /// <param name="size"></param>
        public BitArrayDataItem(String diName, IDataStore container, int size) :
            base(diName, container, -1, new CustomBitArray(size)) { }

        /// <summary>
        /// Constructor
        /// </summary>
        /// <param name="diName"></param>
        /// <param name="container"></param>
        /// <param name="data"></param>
        public BitArrayDataItem(String diName, IDataStore container, CustomBitArray data) :
            base(diName, container, -1, data) { }
        /// <summary>
        /// Constructor
        /// </summary>
        /// <param name="diName"></param>
        /// <param name="container"></param>
        /// <param name="instNum"></param>
        /// <param name="size"></param>
        /// <param name="data"></param>
        public BitArrayDataItem(String diName, IDataStore container, int instNum, int size, bool data) :
            base(diName, container, instNum, new CustomBitArray(size)) { SetAll(data); }
        /// <summary>
        /// Constructor
        /// </summary>
        /// <param name="diName"></param>
        /// <param name="container"></param>
        /// <param name="size"></param>
        /// <param name="data"></param>
        public BitArrayDataItem(String diName, IDataStore container, int size, bool data) :
            base(diName, container, -1, new CustomBitArray(size)) { SetAll(data); }

        /// <summary>
        /// Wraps CustomBitArray.Get
        /// </summary>
        /// <param name="index"></param>
        /// <returns></returns>
        public bool Get(int index) { return CurrentValue[index]; }
        /// <summary>
        /// Wraps CustomBitArray.And and calls ForceCurrentChanged
        /// </summary>
        /// <param name="value"></param>
        public void And(CustomBitArray value)
        {
            // And, Or and Xor combine with the given array in place, and each one notifies once
            // for the whole operation rather than once per bit.
            CurrentValue.And(value);
            ForceCurrentChanged();
        }
        /// <summary>
        /// Wraps CustomBitArray.Or and calls ForceCurrentChanged
        /// </summary>
        /// <param name="value"></param>
        public void Or(CustomBitArray value)
        {
            CurrentValue.Or(value);
            ForceCurrentChanged();
        }
        /// <summary>
        /// Wraps CustomBitArray.Not and calls ForceCurrentChanged
        /// </summary>
        public void Not()
        {
            CurrentValue.Not();
            ForceCurrentChanged();
        }
        /// <summary>
        /// Wraps CustomBitArray.Xor and calls ForceCurrentChanged
        /// </summary>
        /// <param name="value"></param>
        public void Xor(CustomBitArray value)
        {
            CurrentValue.Xor(value);
            ForceCurrentChanged();
        }
        /// <summary>
        /// Wraps CustomBitArray.Set and calls ForceCurrentChanged
        /// </summary>
        /// <param name="index"></param>
        /// <param name="value"></param>
        public void Set(int index, bool value)
        {
            CurrentValue[index] = value;
            ForceCurrentChanged();
        }
        /// <summary>
        /// Wraps CustomBitArray.SetAll and calls ForceCurrentChanged
        /// </summary>
        /// <param name="value"></param>
        public void SetAll(bool value)
        {
            // The constructors that take a bool call SetAll, so a change notification is already
            // raised while the item is being built.
            CurrentValue.SetAll(value);
            ForceCurrentChanged();
        }
        /// <summary>
        /// Internal use
        /// </summary>
        /// <param name="index"></param>
        public void ClearSilent(int index)
        {
            // Unlike Set and the indexer, this write raises no change notification, so listeners
            // are not told about the cleared bit.
            CurrentValue[index] = false;
        }
    }

}
