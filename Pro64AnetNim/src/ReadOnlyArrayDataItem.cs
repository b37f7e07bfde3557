/*
 * Wraps a fixed-length array as a single read-only data item whose elements can be read and
 * written by index. Each write raises a change notification unless reporting is delayed. In that
 * case, clearing DelayReporting raises one notification for the whole batch.
 */
using Pro64ANetUtil;

namespace Pro64AnetNim
{
    public class ReadOnlyArrayDataItem<T> : ReadOnlyDataItem<T[]>
    {
        private bool _delayReporting = false;

        public ReadOnlyArrayDataItem(string name, IDataStore container, int instance, int length, T initialVal)
            : base(name, container, instance, null)
        {
            // The base starts with a null value, which this array filled with initialVal replaces,
            // so Count equals length from construction on.
            T[] initArray = new T[length];

            for (int i = 0; i < length; i++)
            {
                initArray[i] = initialVal;
            }

            this.CurrentValue = initArray;
        }

        public int Count
        {
            get
            {
                return this.CurrentValue.Length;
            }
        }


		public bool DelayReporting
		{
			get {return _delayReporting;}
			set 
            {
                _delayReporting = value;

                if (!_delayReporting)
                {
                    this.ForceCurrentChanged();
                }
            }
		}


        public T this[int index]
        {
            get
            {
                return this.CurrentValue[index];
            }

            set
            {
                // Only the upper bound is checked: an index at or past the end is ignored, and a
                // negative one throws from the array. The array is changed in place, so the
                // ForceCurrentChanged call is what signals the write.
                if (index < this.CurrentValue.Length)
                {
                    this.CurrentValue[index] = value;
                    if (!_delayReporting)
                    {
                        this.ForceCurrentChanged();
                    }
                }
            }
        }
        

        /// <summary>
        /// Each element is followed by a comma, and a null element leaves an empty field. For
        /// example, {"a", null, "c"} gives "a,,c,".
        /// </summary>
        public override string ToString()
        {
            string arrayString = "";
            foreach (T val in this.CurrentValue)
            {
                if (val != null)
                {
                     arrayString += val.ToString();               
                }
                arrayString += ",";
            }
            return arrayString;
        }
    }
}
