/*
 * Clears an observable collection by removing items one at a time from the end, so observers get
 * one removal notice per item instead of a single reset.
 */
using System.Collections.ObjectModel;
using System.Windows.Threading;
using System.Security.Principal;


namespace Pro64AnetNim
{
    /// <summary>
    /// ObservableCollection that removes its items one at a time when cleared
    /// </summary>
    /// <typeparam name="T"></typeparam>
    public class CustomObservableCollection<T> : ObservableCollection<T>
    {
        protected override void ClearItems()
        {
            while (this.Count > 0)
            {
                RemoveAt(Count - 1);
            }
        }
    }
}
