// Stands in for the CSLA business framework: base of editable collections of child business objects.
using System;
using System.Collections;
using System.ComponentModel;
using System.Reflection;

namespace CSLA
{
    [Serializable]
    public abstract class BusinessCollectionBase : Core.SortableCollectionBase
    {
        // Items removed from the list; the next save deletes them from the database.
        protected DeletedCollection deletedList = new DeletedCollection();

        private bool mIsChild;
        private bool mRemovingNewChild;
        private readonly Stack mStateStack = new Stack();

        [Serializable]
        public class DeletedCollection : CollectionBase
        {
            public BusinessBase this[int index] { get { return (BusinessBase)List[index]; } }

            public void Add(BusinessBase item) { List.Add(item); }

            public void Remove(BusinessBase item) { List.Remove(item); }

            public bool Contains(BusinessBase item) { return List.Contains(item); }

            internal void SetItems(ArrayList items)
            {
                InnerList.Clear();
                InnerList.AddRange(items);
            }
        }

        protected BusinessCollectionBase()
        {
        }

        protected void MarkAsChild()
        {
            mIsChild = true;
        }

        public bool IsDirty
        {
            get
            {
                if (deletedList.Count > 0)
                    return true;
                foreach (BusinessBase child in InnerList)
                    if (child.IsDirty)
                        return true;
                return false;
            }
        }

        public bool IsValid
        {
            get
            {
                foreach (BusinessBase child in InnerList)
                    if (!child.IsValid)
                        return false;
                return true;
            }
        }

        #region Collection hooks

        protected override void OnInsertComplete(int index, object value)
        {
            ((BusinessBase)value).ParentCollection = this;
            base.OnInsertComplete(index, value);
        }

        protected override void OnRemove(int index, object value)
        {
            base.OnRemove(index, value);
            // The removed item goes into deletedList without being marked deleted here, unlike
            // CSLA, which marks the child deleted before adding it to the deleted list.
            if (!ActivelySorting && !mRemovingNewChild)
                deletedList.Add((BusinessBase)value);
        }

        protected override void OnRemoveComplete(int index, object value)
        {
            ((BusinessBase)value).ParentCollection = null;
            base.OnRemoveComplete(index, value);
        }

        // A new item whose first edit was cancelled goes without being recorded for deletion.
        internal void RemoveNewChild(BusinessBase child)
        {
            if (!InnerList.Contains(child))
                return;
            mRemovingNewChild = true;
            try
            {
                List.Remove(child);
            }
            finally
            {
                mRemovingNewChild = false;
            }
        }

        // Clear deletes every item, as removing each one would.
        protected override void OnClear()
        {
            base.OnClear();
            if (ActivelySorting)
                return;
            foreach (BusinessBase child in InnerList)
            {
                MarkChildDeleted(child);
                child.ParentCollection = null;
                deletedList.Add(child);
            }
        }

        // Uses the most derived parameterless MarkDeleted, so a subclass that redeclares it
        // (e.g. to cascade to its own children) is honoured.
        private static void MarkChildDeleted(BusinessBase child)
        {
            for (Type type = child.GetType(); type != null; type = type.BaseType)
            {
                MethodInfo method = type.GetMethod("MarkDeleted", BindingFlags.Instance | BindingFlags.Public | BindingFlags.NonPublic | BindingFlags.DeclaredOnly, null, Type.EmptyTypes, null);
                if (method != null)
                {
                    try
                    {
                        method.Invoke(child, null);
                    }
                    catch (TargetInvocationException ex)
                    {
                        DataPortal.Rethrow(ex);
                    }
                    return;
                }
            }
        }

        #endregion

        #region Undo

        public void BeginEdit()
        {
            CopyState();
        }

        public void CancelEdit()
        {
            UndoChanges();
        }

        public void ApplyEdit()
        {
            AcceptChanges();
        }

        internal void CopyState()
        {
            foreach (BusinessBase child in InnerList)
                UndoableBase.CascadeCopy(child);
            foreach (BusinessBase child in deletedList)
                UndoableBase.CascadeCopy(child);
            mStateStack.Push(new ArrayList[] { new ArrayList(InnerList), new ArrayList(deletedList) });
        }

        // Items get their own values back (down to the collection's level); items added since
        // BeginEdit go, removed ones return.
        internal void UndoChanges()
        {
            ArrayList all = new ArrayList(InnerList);
            foreach (object child in deletedList)
                if (!all.Contains(child))
                    all.Add(child);
            int level = Math.Max(0, mStateStack.Count - 1);
            foreach (BusinessBase child in all)
                child.UndoChangesTo(level);

            // The list is announced as reset only when its items changed, so grids bound to an
            // unchanged list (e.g. on a tab not shown yet) are left alone.
            if (mStateStack.Count == 0)
                return;
            ArrayList[] state = (ArrayList[])mStateStack.Pop();
            bool changed = InnerList.Count != state[0].Count;
            for (int i = 0; !changed && i < state[0].Count; i++)
                changed = !ReferenceEquals(InnerList[i], state[0][i]);
            foreach (BusinessBase child in InnerList)
                child.ParentCollection = null;
            InnerList.Clear();
            InnerList.AddRange(state[0]);
            foreach (BusinessBase child in InnerList)
                child.ParentCollection = this;
            deletedList.SetItems(state[1]);
            if (changed)
                OnListChanged(new ListChangedEventArgs(ListChangedType.Reset, 0));
        }

        internal void AcceptChanges()
        {
            if (mStateStack.Count > 0)
                mStateStack.Pop();
            foreach (BusinessBase child in InnerList)
                child.AcceptChangesTo(mStateStack.Count);
            foreach (BusinessBase child in deletedList)
                child.AcceptChangesTo(mStateStack.Count);
        }

        #endregion

        #region Save

        public virtual object Save()
        {
            // CSLA also refuses to save a child collection or one still being edited, while this
            // stub checks only IsValid.
            if (!IsValid)
                throw new ValidationException("Object is not valid and can not be saved");
            if (IsDirty)
                return DataPortal.Update(this);
            return this;
        }


        #endregion

        #region Data portal methods

        protected virtual void DataPortal_Create(object Criteria)
        {
            throw new NotSupportedException("Invalid operation - create not allowed");
        }

        protected virtual void DataPortal_Fetch(object Criteria)
        {
            throw new NotSupportedException("Invalid operation - fetch not allowed");
        }

        protected virtual void DataPortal_Update()
        {
            throw new NotSupportedException("Invalid operation - update not allowed");
        }

        protected virtual void DataPortal_Delete(object Criteria)
        {
            throw new NotSupportedException("Invalid operation - delete not allowed");
        }

        #endregion
    }
}
