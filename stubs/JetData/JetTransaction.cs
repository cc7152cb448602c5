// Stand-in for the Access/Jet database engine: a local transaction, begun on a JetConnection
// and carried out by the SQLite transaction it wraps.
using System.Data;
using System.Data.Common;
using Mono.Data.Sqlite;

namespace JetData
{
    public class JetTransaction : DbTransaction
    {
        private readonly JetConnection connection;
        private readonly SqliteTransaction inner;
        private readonly IsolationLevel isolationLevel;
        private bool done;

        internal JetTransaction(JetConnection connection, SqliteTransaction inner)
        {
            this.connection = connection;
            this.inner = inner;
            isolationLevel = inner.IsolationLevel;
        }

        // The SQLite transaction while it is still open, else null.
        internal SqliteTransaction Inner
        {
            get { return done ? null : inner; }
        }

        protected override DbConnection DbConnection
        {
            get { return done ? null : connection; }
        }

        public override IsolationLevel IsolationLevel
        {
            get { return isolationLevel; }
        }

        public override void Commit()
        {
            inner.Commit();
            done = true;
        }

        public override void Rollback()
        {
            inner.Rollback();
            done = true;
        }

        protected override void Dispose(bool disposing)
        {
            if (disposing && !done)
            {
                inner.Dispose();
                done = true;
            }
            base.Dispose(disposing);
        }
    }
}
