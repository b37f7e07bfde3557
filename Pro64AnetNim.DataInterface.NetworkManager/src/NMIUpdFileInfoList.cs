/*
 * Mirrors the data store's update file list as a bindable list of UpdFileInfo. It starts empty and
 * copies in only changes made after construction, until Unlink.
 */
using System.Collections.Specialized;
using Pro64ANetUtil;

namespace Pro64AnetNim.DataInterface.NetworkManager
{
    public class NMIUpdFileInfoList : NMISortableBindingList<UpdFileInfo>
    {
        private RootDataStore ds;
        private bool supportsSorting = true;
        protected override bool SupportsSortingCore
        {
            get { return supportsSorting; }
        }

        public NMIUpdFileInfoList(Pro64AnetNimApi apiObj, NetworkManagerInterface top, bool sortable) : base(apiObj, top)
        {
            // sortable sets whether this binding list reports that it supports sorting.
            supportsSorting = sortable;
            ds = apiObj.DS;
            ds.CodeUpdate.UpdFileList.CollectionChanged += new NotifyCollectionChangedEventHandler(UpdFileList_CollectionChanged);
        }

        private void UpdFileList_CollectionChanged(object sender, NotifyCollectionChangedEventArgs e)
        {
            // Old items are removed before new ones are appended, so a Replace becomes a removal
            // plus an append at the end. Only the first item of each is used, and Contains skips
            // files not in this list.
            if (e.OldItems != null)
            {
                UpdFileInfo devRef = (UpdFileInfo)e.OldItems[0];
                if (Contains(devRef)) { Remove(devRef); }
            }
            if (e.NewItems != null)
            {
                UpdFileInfo devRef = (UpdFileInfo)e.NewItems[0];
                Add(devRef);
            }
        }

        internal override void Unlink()
        {
            if (!_unlinked)
            {
                ds.CodeUpdate.UpdFileList.CollectionChanged -= new NotifyCollectionChangedEventHandler(UpdFileList_CollectionChanged);
            }
            base.Unlink();
        }
    }
}
