// Stands in for the CSLA business framework: a data reader wrapper whose typed getters turn NULL into an empty value.
using System;
using System.Data;

namespace CSLA.Data
{
    public class SafeDataReader : IDataReader
    {
        private readonly IDataReader mDataReader;

        public SafeDataReader(IDataReader dataReader)
        {
            if (dataReader == null)
                throw new ArgumentNullException("dataReader");
            mDataReader = dataReader;
        }

        protected IDataReader DataReader { get { return mDataReader; } }

        public object this[string name] { get { return mDataReader[name]; } }
        public object this[int i] { get { return mDataReader[i]; } }

        public bool Read() { return mDataReader.Read(); }
        public bool NextResult() { return mDataReader.NextResult(); }
        public void Close() { mDataReader.Close(); }
        public void Dispose() { mDataReader.Dispose(); }
        public int Depth { get { return mDataReader.Depth; } }
        public bool IsClosed { get { return mDataReader.IsClosed; } }
        public int RecordsAffected { get { return mDataReader.RecordsAffected; } }
        public int FieldCount { get { return mDataReader.FieldCount; } }
        public DataTable GetSchemaTable() { return mDataReader.GetSchemaTable(); }

        public string GetName(int i) { return mDataReader.GetName(i); }
        public int GetOrdinal(string name) { return mDataReader.GetOrdinal(name); }
        public string GetDataTypeName(int i) { return mDataReader.GetDataTypeName(i); }
        public Type GetFieldType(int i) { return mDataReader.GetFieldType(i); }
        public bool IsDBNull(int i) { return mDataReader.IsDBNull(i); }
        public IDataReader GetData(int i) { return mDataReader.GetData(i); }

        public object GetValue(int i) { return mDataReader.GetValue(i); }
        public int GetValues(object[] values) { return mDataReader.GetValues(values); }

        public string GetString(int i) { return mDataReader.IsDBNull(i) ? string.Empty : mDataReader.GetString(i); }
        public bool GetBoolean(int i) { return !mDataReader.IsDBNull(i) && mDataReader.GetBoolean(i); }
        public byte GetByte(int i) { return mDataReader.IsDBNull(i) ? (byte)0 : mDataReader.GetByte(i); }
        public char GetChar(int i) { return mDataReader.IsDBNull(i) ? char.MinValue : mDataReader.GetChar(i); }
        public short GetInt16(int i) { return mDataReader.IsDBNull(i) ? (short)0 : mDataReader.GetInt16(i); }
        public int GetInt32(int i) { return mDataReader.IsDBNull(i) ? 0 : mDataReader.GetInt32(i); }
        public long GetInt64(int i) { return mDataReader.IsDBNull(i) ? 0 : mDataReader.GetInt64(i); }
        public float GetFloat(int i) { return mDataReader.IsDBNull(i) ? 0 : mDataReader.GetFloat(i); }
        public double GetDouble(int i) { return mDataReader.IsDBNull(i) ? 0 : mDataReader.GetDouble(i); }
        public decimal GetDecimal(int i) { return mDataReader.IsDBNull(i) ? 0 : mDataReader.GetDecimal(i); }
        public DateTime GetDateTime(int i) { return mDataReader.IsDBNull(i) ? DateTime.MinValue : mDataReader.GetDateTime(i); }
        public Guid GetGuid(int i) { return mDataReader.IsDBNull(i) ? Guid.Empty : mDataReader.GetGuid(i); }

        public long GetBytes(int i, long fieldOffset, byte[] buffer, int bufferOffset, int length)
        {
            return mDataReader.IsDBNull(i) ? 0 : mDataReader.GetBytes(i, fieldOffset, buffer, bufferOffset, length);
        }

        public long GetChars(int i, long fieldOffset, char[] buffer, int bufferOffset, int length)
        {
            return mDataReader.IsDBNull(i) ? 0 : mDataReader.GetChars(i, fieldOffset, buffer, bufferOffset, length);
        }
    }
}
