// Stand-in for the Access/Jet database engine: the data reader. Jet's whole numbers are at most
// 32 bits (Long Integer, AutoNumber), while SQLite hands every integer back as a 64-bit value, so
// this reader passes the SQLite reader through and gives 64-bit integer columns back as Int32, as
// Jet would (e.g. a lookup's key then matches the Int32 property bound to it).
using System;
using System.Collections;
using System.Data;
using System.Data.Common;

namespace JetData
{
    /// <summary>
    /// Wraps an SQLite reader and passes each call through, except for 64-bit integers: GetValue,
    /// GetValues and both indexers narrow them to Int32, and GetFieldType and GetSchemaTable report
    /// int for long columns, so column types and values agree. GetInt64 still returns the
    /// unnarrowed value.
    /// </summary>
    public class JetDataReader : DbDataReader
    {
        private readonly DbDataReader inner;

        internal JetDataReader(DbDataReader inner)
        {
            this.inner = inner;
        }

        private static object Narrow(object value)
        {
            // The checked cast throws OverflowException for a value outside the Int32 range, such
            // as 3000000000, instead of wrapping it to a negative number.
            return value is long ? (object)checked((int)(long)value) : value;
        }

        public override Type GetFieldType(int ordinal)
        {
            Type t = inner.GetFieldType(ordinal);
            return t == typeof(long) ? typeof(int) : t;
        }

        public override object GetValue(int ordinal) { return Narrow(inner.GetValue(ordinal)); }

        public override int GetValues(object[] values)
        {
            int n = inner.GetValues(values);
            for (int i = 0; i < n; i++)
                values[i] = Narrow(values[i]);
            return n;
        }

        public override object this[int ordinal] { get { return GetValue(ordinal); } }
        public override object this[string name] { get { return GetValue(GetOrdinal(name)); } }

        public override DataTable GetSchemaTable()
        {
            DataTable schema = inner.GetSchemaTable();
            if (schema != null && schema.Columns.Contains("DataType"))
                foreach (DataRow row in schema.Rows)
                    if (row["DataType"] as Type == typeof(long))
                        row["DataType"] = typeof(int);
            return schema;
        }

        public override int GetInt32(int ordinal) { return Convert.ToInt32(inner.GetValue(ordinal)); }
        public override long GetInt64(int ordinal) { return inner.GetInt64(ordinal); }
        public override int Depth { get { return inner.Depth; } }
        public override int FieldCount { get { return inner.FieldCount; } }
        public override bool HasRows { get { return inner.HasRows; } }
        public override bool IsClosed { get { return inner.IsClosed; } }
        public override int RecordsAffected { get { return inner.RecordsAffected; } }
        public override bool GetBoolean(int ordinal) { return inner.GetBoolean(ordinal); }
        public override byte GetByte(int ordinal) { return inner.GetByte(ordinal); }
        public override long GetBytes(int ordinal, long dataOffset, byte[] buffer, int bufferOffset, int length) { return inner.GetBytes(ordinal, dataOffset, buffer, bufferOffset, length); }
        public override char GetChar(int ordinal) { return inner.GetChar(ordinal); }
        public override long GetChars(int ordinal, long dataOffset, char[] buffer, int bufferOffset, int length) { return inner.GetChars(ordinal, dataOffset, buffer, bufferOffset, length); }
        public override string GetDataTypeName(int ordinal) { return inner.GetDataTypeName(ordinal); }
        public override DateTime GetDateTime(int ordinal) { return inner.GetDateTime(ordinal); }
        public override decimal GetDecimal(int ordinal) { return inner.GetDecimal(ordinal); }
        public override double GetDouble(int ordinal) { return inner.GetDouble(ordinal); }
        public override IEnumerator GetEnumerator() { return new DbEnumerator(this, false); }
        public override float GetFloat(int ordinal) { return inner.GetFloat(ordinal); }
        public override Guid GetGuid(int ordinal) { return inner.GetGuid(ordinal); }
        public override short GetInt16(int ordinal) { return inner.GetInt16(ordinal); }
        public override string GetName(int ordinal) { return inner.GetName(ordinal); }
        public override int GetOrdinal(string name) { return inner.GetOrdinal(name); }
        public override string GetString(int ordinal) { return inner.GetString(ordinal); }
        public override bool IsDBNull(int ordinal) { return inner.IsDBNull(ordinal); }
        public override bool NextResult() { return inner.NextResult(); }
        public override bool Read() { return inner.Read(); }
        public override void Close() { inner.Close(); }

        protected override void Dispose(bool disposing)
        {
            if (disposing)
                inner.Dispose();
            base.Dispose(disposing);
        }
    }
}
