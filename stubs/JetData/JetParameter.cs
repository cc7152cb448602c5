// Stand-in for the Access/Jet database engine: a command parameter. The code names parameters
// with their mark (e.g. "@CategoryID"); the command binds them to the SQLite statement by name.
using System;
using System.Data;
using System.Data.Common;
using Mono.Data.Sqlite;

namespace JetData
{
    /// <summary>
    /// Holds a parameter's settings in plain fields. ToSqlite builds a new SqliteParameter from
    /// them, sends a null value as DBNull, and passes a DbType only after one was set; Precision,
    /// Scale and SourceColumnNullMapping are not copied. Until a type is set, DbType is read from
    /// the value's runtime type: null or DBNull gives String, and a type it does not know gives
    /// Object.
    /// </summary>
    public class JetParameter : DbParameter
    {
        private string parameterName = "";
        private object value;
        private DbType dbType;
        private bool dbTypeSet;
        private ParameterDirection direction = ParameterDirection.Input;
        private bool isNullable;
        private int size;
        private string sourceColumn = "";
        private bool sourceColumnNullMapping;
        private DataRowVersion sourceVersion = DataRowVersion.Current;
        private byte precision;
        private byte scale;

        public override string ParameterName
        {
            get { return parameterName; }
            set { parameterName = value ?? ""; }
        }

        public override object Value
        {
            get { return value; }
            set { this.value = value; }
        }

        // Without an explicit type the type follows the value, as the code never sets one for
        // this provider (DBFunctions.SetParameterDBType types only OleDb and SqlClient ones).
        public override DbType DbType
        {
            get { return dbTypeSet ? dbType : TypeOfValue(value); }
            set { dbType = value; dbTypeSet = true; }
        }

        public override void ResetDbType()
        {
            dbTypeSet = false;
        }

        public override ParameterDirection Direction
        {
            get { return direction; }
            set { direction = value; }
        }

        public override bool IsNullable
        {
            get { return isNullable; }
            set { isNullable = value; }
        }

        public override int Size
        {
            get { return size; }
            set { size = value; }
        }

        public override byte Precision
        {
            get { return precision; }
            set { precision = value; }
        }

        public override byte Scale
        {
            get { return scale; }
            set { scale = value; }
        }

        public override string SourceColumn
        {
            get { return sourceColumn; }
            set { sourceColumn = value ?? ""; }
        }

        public override bool SourceColumnNullMapping
        {
            get { return sourceColumnNullMapping; }
            set { sourceColumnNullMapping = value; }
        }

        public override DataRowVersion SourceVersion
        {
            get { return sourceVersion; }
            set { sourceVersion = value; }
        }

        // A fresh SQLite parameter carrying this one's name, value and (when set) type.
        internal SqliteParameter ToSqlite()
        {
            var p = new SqliteParameter();
            p.ParameterName = parameterName;
            if (dbTypeSet)
                p.DbType = dbType;
            p.Value = value ?? DBNull.Value;
            p.Direction = direction;
            p.Size = size;
            p.IsNullable = isNullable;
            p.SourceColumn = sourceColumn;
            p.SourceVersion = sourceVersion;
            return p;
        }

        private static DbType TypeOfValue(object v)
        {
            if (v == null || v is DBNull) return DbType.String;
            switch (Type.GetTypeCode(v.GetType()))
            {
                case TypeCode.Boolean: return DbType.Boolean;
                case TypeCode.Byte: return DbType.Byte;
                case TypeCode.SByte: return DbType.SByte;
                case TypeCode.Int16: return DbType.Int16;
                case TypeCode.UInt16: return DbType.UInt16;
                case TypeCode.Int32: return DbType.Int32;
                case TypeCode.UInt32: return DbType.UInt32;
                case TypeCode.Int64: return DbType.Int64;
                case TypeCode.UInt64: return DbType.UInt64;
                case TypeCode.Single: return DbType.Single;
                case TypeCode.Double: return DbType.Double;
                case TypeCode.Decimal: return DbType.Decimal;
                case TypeCode.DateTime: return DbType.DateTime;
                case TypeCode.String: return DbType.String;
            }
            if (v is byte[]) return DbType.Binary;
            if (v is Guid) return DbType.Guid;
            return DbType.Object;
        }
    }
}
