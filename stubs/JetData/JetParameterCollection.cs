// Stand-in for the Access/Jet database engine: the parameters of a JetCommand, an ordered list
// of JetParameter found by position or by name (names compare without case, as in Jet).
using System;
using System.Collections;
using System.Collections.Generic;
using System.Data.Common;

namespace JetData
{
    /// <summary>
    /// Holds only JetParameter objects. Add, Insert, Remove and the setters throw
    /// InvalidCastException for anything else, null included, while Contains and IndexOf by object
    /// just report that it is absent. A lookup by name takes the first match, so when Add accepts a
    /// duplicate name, the later parameters with that name are never found. Getting, setting or
    /// RemoveAt by an unknown name throws IndexOutOfRangeException, where IndexOf gives -1.
    /// </summary>
    public class JetParameterCollection : DbParameterCollection
    {
        private readonly List<JetParameter> items = new List<JetParameter>();

        internal IEnumerable<JetParameter> Items
        {
            get { return items; }
        }

        public override int Count
        {
            get { return items.Count; }
        }

        public override object SyncRoot
        {
            get { return ((ICollection)items).SyncRoot; }
        }

        public override bool IsFixedSize
        {
            get { return false; }
        }

        public override bool IsReadOnly
        {
            get { return false; }
        }

        public override bool IsSynchronized
        {
            get { return false; }
        }

        public override int Add(object value)
        {
            items.Add(Cast(value));
            return items.Count - 1;
        }

        public override void AddRange(Array values)
        {
            foreach (object v in values)
                Add(v);
        }

        public override void Clear()
        {
            items.Clear();
        }

        public override bool Contains(object value)
        {
            return value is JetParameter && items.Contains((JetParameter)value);
        }

        public override bool Contains(string value)
        {
            return IndexOf(value) >= 0;
        }

        public override void CopyTo(Array array, int index)
        {
            ((ICollection)items).CopyTo(array, index);
        }

        public override IEnumerator GetEnumerator()
        {
            return items.GetEnumerator();
        }

        public override int IndexOf(object value)
        {
            return value is JetParameter ? items.IndexOf((JetParameter)value) : -1;
        }

        public override int IndexOf(string parameterName)
        {
            for (int i = 0; i < items.Count; i++)
                if (string.Equals(items[i].ParameterName, parameterName, StringComparison.OrdinalIgnoreCase))
                    return i;
            return -1;
        }

        public override void Insert(int index, object value)
        {
            items.Insert(index, Cast(value));
        }

        public override void Remove(object value)
        {
            items.Remove(Cast(value));
        }

        public override void RemoveAt(int index)
        {
            items.RemoveAt(index);
        }

        public override void RemoveAt(string parameterName)
        {
            items.RemoveAt(Found(parameterName));
        }

        protected override DbParameter GetParameter(int index)
        {
            return items[index];
        }

        protected override DbParameter GetParameter(string parameterName)
        {
            return items[Found(parameterName)];
        }

        protected override void SetParameter(int index, DbParameter value)
        {
            items[index] = Cast(value);
        }

        protected override void SetParameter(string parameterName, DbParameter value)
        {
            items[Found(parameterName)] = Cast(value);
        }

        private int Found(string parameterName)
        {
            int i = IndexOf(parameterName);
            if (i < 0)
                throw new IndexOutOfRangeException("No parameter named " + parameterName + ".");
            return i;
        }

        private static JetParameter Cast(object value)
        {
            var p = value as JetParameter;
            if (p == null)
                throw new InvalidCastException("A JetCommand takes JetParameter objects only, not " +
                    (value == null ? "null" : value.GetType().FullName) + ".");
            return p;
        }
    }
}
