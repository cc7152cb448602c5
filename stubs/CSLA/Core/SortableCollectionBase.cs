// Stands in for the CSLA business framework: a bindable collection that can sort and search its items by a property.
using System;
using System.Collections;
using System.ComponentModel;

namespace CSLA.Core
{
    [Serializable]
    public abstract class SortableCollectionBase : BindableCollectionBase
    {
        private bool mAllowSort;
        private bool mAllowFind;
        private bool mActivelySorting;
        private bool mIsSorted;
        [NonSerialized]
        private PropertyDescriptor mSortProperty;
        private ListSortDirection mSortDirection = ListSortDirection.Ascending;
        private ArrayList mUnsortedList;

        protected bool AllowSort { get { return mAllowSort; } set { mAllowSort = value; } }
        protected bool AllowFind { get { return mAllowFind; } set { mAllowFind = value; } }

        // True while the items are being reordered, so insert/remove hooks can tell a sort from an edit.
        protected bool ActivelySorting { get { return mActivelySorting; } }

        protected override bool SupportsSortingCore { get { return mAllowSort; } }
        protected override bool SupportsSearchingCore { get { return mAllowFind; } }
        protected override bool IsSortedCore { get { return mIsSorted; } }
        protected override PropertyDescriptor SortPropertyCore { get { return mSortProperty; } }
        protected override ListSortDirection SortDirectionCore { get { return mSortDirection; } }

        protected override void ApplySortCore(PropertyDescriptor property, ListSortDirection direction)
        {
            if (!mAllowSort)
                throw new NotSupportedException("Sorting is not allowed on this collection");
            if (property == null)
                throw new ArgumentNullException("property");

            mActivelySorting = true;
            try
            {
                if (!mIsSorted)
                    mUnsortedList = new ArrayList(InnerList);
                InnerList.Sort(new PropertyComparer(property, direction));
                mIsSorted = true;
                mSortProperty = property;
                mSortDirection = direction;
            }
            finally
            {
                mActivelySorting = false;
            }
            OnListChanged(new ListChangedEventArgs(ListChangedType.Reset, 0));
        }

        protected override void RemoveSortCore()
        {
            if (!mIsSorted)
                return;
            mActivelySorting = true;
            try
            {
                // Back to the order before the first sort; items added or removed since keep their presence.
                ArrayList current = new ArrayList(InnerList);
                ArrayList restored = new ArrayList();
                foreach (object item in mUnsortedList)
                    if (current.Contains(item))
                        restored.Add(item);
                foreach (object item in current)
                    if (!restored.Contains(item))
                        restored.Add(item);
                InnerList.Clear();
                InnerList.AddRange(restored);
                mIsSorted = false;
                mSortProperty = null;
                mUnsortedList = null;
            }
            finally
            {
                mActivelySorting = false;
            }
            OnListChanged(new ListChangedEventArgs(ListChangedType.Reset, 0));
        }

        protected override int FindCore(PropertyDescriptor property, object key)
        {
            if (!mAllowFind)
                throw new NotSupportedException("Searching is not allowed on this collection");
            for (int i = 0; i < InnerList.Count; i++)
            {
                object value = property.GetValue(InnerList[i]);
                if (value == null ? key == null : ValuesEqual(value, key))
                    return i;
            }
            return -1;
        }

        private static bool ValuesEqual(object value, object key)
        {
            if (key == null)
                return false;
            if (value.Equals(key))
                return true;
            try
            {
                return value.Equals(Convert.ChangeType(key, value.GetType()));
            }
            catch (Exception)
            {
                return string.Equals(value.ToString(), key.ToString());
            }
        }

        private sealed class PropertyComparer : IComparer
        {
            private readonly PropertyDescriptor mProperty;
            private readonly int mSign;

            public PropertyComparer(PropertyDescriptor property, ListSortDirection direction)
            {
                mProperty = property;
                mSign = direction == ListSortDirection.Ascending ? 1 : -1;
            }

            public int Compare(object x, object y)
            {
                object a = mProperty.GetValue(x);
                object b = mProperty.GetValue(y);
                if (a is DBNull) a = null;
                if (b is DBNull) b = null;
                int result;
                if (a == null)
                    result = b == null ? 0 : -1;
                else if (b == null)
                    result = 1;
                else if (a is IComparable)
                    result = ((IComparable)a).CompareTo(a.GetType() == b.GetType() ? b : Convert.ChangeType(b, a.GetType()));
                else
                    result = string.Compare(a.ToString(), b.ToString(), StringComparison.CurrentCulture);
                return mSign * result;
            }
        }
    }
}
