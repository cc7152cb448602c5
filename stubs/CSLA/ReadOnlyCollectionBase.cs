// Stands in for the CSLA business framework: base of read-only collections; changes only while unlocked.
using System;

namespace CSLA
{
    [Serializable]
    public abstract class ReadOnlyCollectionBase : Core.SortableCollectionBase
    {
        private bool mLocked = true;

        protected ReadOnlyCollectionBase()
        {
        }

        // While True, adding, removing, replacing or clearing items throws.
        protected bool Locked
        {
            get { return mLocked; }
            set { mLocked = value; }
        }

        private void CheckLocked()
        {
            if (mLocked && !ActivelySorting)
                throw new NotSupportedException("Insert, remove and change are not allowed on a read-only collection");
        }

        protected override void OnInsert(int index, object value)
        {
            CheckLocked();
            base.OnInsert(index, value);
        }

        protected override void OnRemove(int index, object value)
        {
            CheckLocked();
            base.OnRemove(index, value);
        }

        protected override void OnSet(int index, object oldValue, object newValue)
        {
            CheckLocked();
            base.OnSet(index, oldValue, newValue);
        }

        protected override void OnClear()
        {
            CheckLocked();
            base.OnClear();
        }

        protected virtual void DataPortal_Fetch(object Criteria)
        {
            throw new NotSupportedException("Invalid operation - fetch not allowed");
        }
    }
}
