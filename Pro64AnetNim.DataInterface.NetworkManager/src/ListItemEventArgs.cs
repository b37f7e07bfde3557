/*
 * Event data naming a list item together with either its index or a data-item error. Fields the
 * chosen constructor does not set keep their defaults: index -1, an empty PropertyName, and
 * default Error and PendingValue.
 */
using System;
using Pro64ANetUtil;

namespace Pro64AnetNim.DataInterface.NetworkManager
{
    public class ListItemEventArgs<T> : EventArgs, ICustomEventArgs
    {
        private T itemRef;
        public T ItemRef { get { return this.itemRef; } }

        /// <summary>
        /// Stays -1 when built from a data-item change, because only the index constructor sets it.
        /// </summary>
        private int index = -1;
        public int ItemIndex { get { return this.index; } }

        private ApiErrorId error;
        public ApiErrorId Error { get { return this.error; } }

        private string propertyName = "";
        public string PropertyName { get { return this.propertyName; } }

        private object pendingValue;
        public object PendingValue { get { return this.pendingValue; } }

        public ListItemEventArgs(T refArg, int indexArg)
            : base()
        {
            this.itemRef = refArg;
            this.index = indexArg;
        }

        public ListItemEventArgs(T refArg, IDataItemChangeEventArgs diData)
        {
            this.itemRef = refArg;
            this.error = diData.ErrorId;
            // Copies the error id and pending value from the data-store event; the index stays -1.
            this.pendingValue = diData.PendingValue;
        }

        public ListItemEventArgs(T refArg, IDataItemChangeEventArgs diData, string propName)
            : this(refArg, diData)
        {
            this.propertyName = propName;
        }
    }
}
