// Stands in for the CSLA business framework: a CollectionBase that data binding can use (IBindingList, ListChanged).
using System;
using System.Collections;
using System.ComponentModel;

namespace CSLA.Core
{
    [Serializable]
    public abstract class BindableCollectionBase : CollectionBase, IBindingList
    {
        [field: NonSerialized]
        public event ListChangedEventHandler ListChanged;

        private bool mAllowNew;
        private bool mAllowEdit;
        private bool mAllowRemove;

        protected bool AllowNew { get { return mAllowNew; } set { mAllowNew = value; } }
        protected bool AllowEdit { get { return mAllowEdit; } set { mAllowEdit = value; } }
        protected bool AllowRemove { get { return mAllowRemove; } set { mAllowRemove = value; } }

        protected virtual void OnListChanged(ListChangedEventArgs e)
        {
            ListChangedEventHandler handler = ListChanged;
            if (handler != null)
                handler(this, e);
        }

        // Creates, adds and returns a new item; the collection decides how.
        protected virtual object OnAddNew()
        {
            return null;
        }

        protected override void OnInsertComplete(int index, object value)
        {
            base.OnInsertComplete(index, value);
            OnListChanged(new ListChangedEventArgs(ListChangedType.ItemAdded, index));
        }

        protected override void OnRemoveComplete(int index, object value)
        {
            base.OnRemoveComplete(index, value);
            OnListChanged(new ListChangedEventArgs(ListChangedType.ItemDeleted, index));
        }

        protected override void OnClearComplete()
        {
            base.OnClearComplete();
            OnListChanged(new ListChangedEventArgs(ListChangedType.Reset, 0));
        }

        protected override void OnSetComplete(int index, object oldValue, object newValue)
        {
            base.OnSetComplete(index, oldValue, newValue);
            OnListChanged(new ListChangedEventArgs(ListChangedType.ItemChanged, index));
        }

        // Sorting and searching: this level offers none; SortableCollectionBase adds them.
        protected virtual bool SupportsSortingCore { get { return false; } }
        protected virtual bool SupportsSearchingCore { get { return false; } }
        protected virtual bool IsSortedCore { get { return false; } }
        protected virtual PropertyDescriptor SortPropertyCore { get { return null; } }
        protected virtual ListSortDirection SortDirectionCore { get { return ListSortDirection.Ascending; } }

        protected virtual void ApplySortCore(PropertyDescriptor property, ListSortDirection direction)
        {
            throw new NotSupportedException("Sorting is not supported by this collection");
        }

        protected virtual void RemoveSortCore()
        {
            throw new NotSupportedException("Sorting is not supported by this collection");
        }

        protected virtual int FindCore(PropertyDescriptor property, object key)
        {
            throw new NotSupportedException("Searching is not supported by this collection");
        }

        bool IBindingList.AllowNew { get { return mAllowNew; } }
        bool IBindingList.AllowEdit { get { return mAllowEdit; } }
        bool IBindingList.AllowRemove { get { return mAllowRemove; } }
        bool IBindingList.SupportsChangeNotification { get { return true; } }
        bool IBindingList.SupportsSearching { get { return SupportsSearchingCore; } }
        bool IBindingList.SupportsSorting { get { return SupportsSortingCore; } }
        bool IBindingList.IsSorted { get { return IsSortedCore; } }
        PropertyDescriptor IBindingList.SortProperty { get { return SortPropertyCore; } }
        ListSortDirection IBindingList.SortDirection { get { return SortDirectionCore; } }

        object IBindingList.AddNew()
        {
            return OnAddNew();
        }

        void IBindingList.AddIndex(PropertyDescriptor property) { }
        void IBindingList.RemoveIndex(PropertyDescriptor property) { }

        void IBindingList.ApplySort(PropertyDescriptor property, ListSortDirection direction)
        {
            ApplySortCore(property, direction);
        }

        void IBindingList.RemoveSort()
        {
            RemoveSortCore();
        }

        int IBindingList.Find(PropertyDescriptor property, object key)
        {
            return FindCore(property, key);
        }
    }
}
