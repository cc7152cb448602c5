// Stand-in for the Access/Jet database engine: the connection. The code makes it by type name
// from the connectionType setting and gives it the DataSource setting as connection string; it
// opens an SQLite database file through Mono.Data.Sqlite with that string
// (e.g. "Data Source=/path/NorthWind.db;Version=3;").
using System.Data;
using System.Data.Common;
using Mono.Data.Sqlite;

namespace JetData
{
    public class JetConnection : DbConnection
    {
        private readonly SqliteConnection inner;

        public JetConnection()
        {
            inner = new SqliteConnection();
        }

        internal SqliteConnection Inner
        {
            get { return inner; }
        }

        public override string ConnectionString
        {
            get { return inner.ConnectionString; }
            set { inner.ConnectionString = value; }
        }

        public override string Database
        {
            get { return inner.Database; }
        }

        public override string DataSource
        {
            get { return inner.DataSource; }
        }

        public override string ServerVersion
        {
            get { return inner.ServerVersion; }
        }

        public override ConnectionState State
        {
            get { return inner.State; }
        }

        // Jet enforces the relationships the schema declares; SQLite checks foreign keys only on a
        // connection that asks for it.
        public override void Open()
        {
            inner.Open();
            using (var cmd = inner.CreateCommand())
            {
                cmd.CommandText = "PRAGMA foreign_keys = ON";
                cmd.ExecuteNonQuery();
            }
        }

        public override void Close()
        {
            inner.Close();
        }

        public override void ChangeDatabase(string databaseName)
        {
            inner.ChangeDatabase(databaseName);
        }

        protected override DbTransaction BeginDbTransaction(IsolationLevel isolationLevel)
        {
            return new JetTransaction(this, inner.BeginTransaction(isolationLevel));
        }

        protected override DbCommand CreateDbCommand()
        {
            var cmd = new JetCommand();
            cmd.Connection = this;
            return cmd;
        }

        protected override void Dispose(bool disposing)
        {
            if (disposing)
                inner.Dispose();
            base.Dispose(disposing);
        }
    }
}
