// Stand-in for the Access/Jet database engine: a command. The code makes it by type name from the
// commandType setting and gives it Jet SQL; on each run the text goes through JetSql (the three
// rewrites SQLite needs) into an SQLite command on the same connection and transaction, with
// the parameters bound by name.
using System;
using System.Data;
using System.Data.Common;
using Mono.Data.Sqlite;

namespace JetData
{
    public class JetCommand : DbCommand
    {
        private readonly SqliteCommand inner = new SqliteCommand();
        private readonly JetParameterCollection parameters = new JetParameterCollection();
        private JetConnection connection;
        private JetTransaction transaction;
        private string commandText = "";
        private CommandType commandType = CommandType.Text;
        private UpdateRowSource updatedRowSource = UpdateRowSource.Both;
        private bool designTimeVisible = true;

        // The text as given (Jet SQL); the SQLite text is made from it when the command runs.
        public override string CommandText
        {
            get { return commandText; }
            set { commandText = value ?? ""; }
        }

        public override int CommandTimeout
        {
            get { return inner.CommandTimeout; }
            set { inner.CommandTimeout = value; }
        }

        public override CommandType CommandType
        {
            get { return commandType; }
            set { commandType = value; }
        }

        public override bool DesignTimeVisible
        {
            get { return designTimeVisible; }
            set { designTimeVisible = value; }
        }

        public override UpdateRowSource UpdatedRowSource
        {
            get { return updatedRowSource; }
            set { updatedRowSource = value; }
        }

        protected override DbConnection DbConnection
        {
            get { return connection; }
            set { connection = Cast<JetConnection>(value, "connection"); }
        }

        protected override DbParameterCollection DbParameterCollection
        {
            get { return parameters; }
        }

        protected override DbTransaction DbTransaction
        {
            get { return transaction; }
            set { transaction = Cast<JetTransaction>(value, "transaction"); }
        }

        public override void Cancel()
        {
            inner.Cancel();
        }

        public override void Prepare()
        {
        }

        protected override DbParameter CreateDbParameter()
        {
            return new JetParameter();
        }

        public override int ExecuteNonQuery()
        {
            return Ready().ExecuteNonQuery();
        }

        public override object ExecuteScalar()
        {
            return Ready().ExecuteScalar();
        }

        protected override DbDataReader ExecuteDbDataReader(CommandBehavior behavior)
        {
            return new JetDataReader(Ready().ExecuteReader(behavior));
        }

        // Loads the SQLite command with this command's connection, transaction, translated text
        // and parameters.
        private SqliteCommand Ready()
        {
            if (connection == null)
                throw new InvalidOperationException("The command has no connection.");
            inner.Connection = connection.Inner;
            inner.Transaction = transaction == null ? null : transaction.Inner;
            inner.CommandType = commandType;
            inner.CommandText = JetSql.ToSqlite(commandText);
            inner.Parameters.Clear();
            foreach (JetParameter p in parameters.Items)
                inner.Parameters.Add(p.ToSqlite());
            return inner;
        }

        private static T Cast<T>(object value, string what) where T : class
        {
            if (value == null)
                return null;
            var t = value as T;
            if (t == null)
                throw new InvalidCastException("A JetCommand takes a " + typeof(T).Name + " as its " + what +
                    ", not a " + value.GetType().FullName + ".");
            return t;
        }

        protected override void Dispose(bool disposing)
        {
            if (disposing)
                inner.Dispose();
            base.Dispose(disposing);
        }
    }
}
