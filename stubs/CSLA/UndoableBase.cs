// Stands in for the CSLA business framework: n-level undo by snapshots of an object's fields.
using System;
using System.Collections;
using System.Reflection;

namespace CSLA
{
    // Every BeginEdit pushes a snapshot of the instance fields of each class level between the
    // object's own type and this class (fields marked NotUndoable skipped). Child business objects
    // and child collections held in fields take their own snapshot at the same time.
    [Serializable]
    public abstract class UndoableBase : Core.BindableBase
    {
        private readonly Stack mStateStack = new Stack();

        protected int EditLevel { get { return mStateStack.Count; } }

        internal void CopyState()
        {
            Hashtable state = new Hashtable();
            foreach (FieldInfo field in UndoableFields(GetType()))
            {
                object value = field.GetValue(this);
                state[FieldKey(field)] = SnapshotValue(value);
                CascadeCopy(value);
            }
            mStateStack.Push(state);
        }

        internal void UndoChanges()
        {
            if (mStateStack.Count == 0)
                return;
            Hashtable state = (Hashtable)mStateStack.Pop();
            foreach (FieldInfo field in UndoableFields(GetType()))
            {
                string key = FieldKey(field);
                if (!state.ContainsKey(key))
                    continue;
                object value = RestoreValue(state[key]);
                field.SetValue(this, value);
                CascadeUndo(value);
            }
            OnStateRestored();
        }

        internal void AcceptChanges()
        {
            if (mStateStack.Count == 0)
                return;
            mStateStack.Pop();
            foreach (FieldInfo field in UndoableFields(GetType()))
                CascadeAccept(field.GetValue(this));
        }

        // Accepts or undoes pending edits until at most the given edit level is left: the items of a
        // collection stay at or below the collection's own level, so the edits that a direct
        // BeginEdit stacked on an item are settled along with the collection's.
        internal void AcceptChangesTo(int level)
        {
            while (mStateStack.Count > level)
                AcceptChanges();
        }

        internal void UndoChangesTo(int level)
        {
            while (mStateStack.Count > level)
                UndoChanges();
        }

        // Called after CancelEdit has put the fields back.
        internal virtual void OnStateRestored()
        {
        }

        private static string FieldKey(FieldInfo field)
        {
            return field.DeclaringType.FullName + "!" + field.Name;
        }

        internal static ArrayList UndoableFields(Type type)
        {
            ArrayList list = new ArrayList();
            while (type != null && type != typeof(UndoableBase))
            {
                foreach (FieldInfo field in type.GetFields(BindingFlags.Instance | BindingFlags.Public | BindingFlags.NonPublic | BindingFlags.DeclaredOnly))
                {
                    if (field.IsDefined(typeof(NotUndoableAttribute), false))
                        continue;
                    if (typeof(Delegate).IsAssignableFrom(field.FieldType))
                        continue; // event handlers are not object state
                    list.Add(field);
                }
                type = type.BaseType;
            }
            return list;
        }

        // SmartDate is a mutable class edited in place by property setters, so it is copied.
        private static object SnapshotValue(object value)
        {
            SmartDate date = value as SmartDate;
            if (date != null)
                return new SmartDateCopy(date.Clone(), date);
            return value;
        }

        private static object RestoreValue(object saved)
        {
            SmartDateCopy copy = saved as SmartDateCopy;
            if (copy != null)
            {
                copy.Original.CopyFrom(copy.Copy);
                return copy.Original;
            }
            return saved;
        }

        [Serializable]
        private sealed class SmartDateCopy
        {
            public readonly SmartDate Copy;
            public readonly SmartDate Original;
            public SmartDateCopy(SmartDate copy, SmartDate original) { Copy = copy; Original = original; }
        }

        internal static void CascadeCopy(object value)
        {
            UndoableBase child = value as UndoableBase;
            if (child != null) { child.CopyState(); return; }
            BusinessCollectionBase children = value as BusinessCollectionBase;
            if (children != null) children.CopyState();
        }

        internal static void CascadeUndo(object value)
        {
            UndoableBase child = value as UndoableBase;
            if (child != null) { child.UndoChanges(); return; }
            BusinessCollectionBase children = value as BusinessCollectionBase;
            if (children != null) children.UndoChanges();
        }

        internal static void CascadeAccept(object value)
        {
            UndoableBase child = value as UndoableBase;
            if (child != null) { child.AcceptChanges(); return; }
            BusinessCollectionBase children = value as BusinessCollectionBase;
            if (children != null) children.AcceptChanges();
        }
    }
}
