// Stand-in for Finisar.SQLite.SQLiteCommand: runs its statement through a Mono.Data.Sqlite command.
using System.Data;
using System.Data.Common;
using Mono.Data.Sqlite;

namespace Finisar.SQLite
{
    public class SQLiteCommand : DbCommand
    {
        internal readonly SqliteCommand Inner = new SqliteCommand();
        private SQLiteConnection mConnection;
        private DbTransaction mTransaction;

        public SQLiteCommand() { }

        public SQLiteCommand(string commandText, SQLiteConnection connection)
        {
            CommandText = commandText;
            Connection = connection;
        }

        public override string CommandText { get { return Inner.CommandText; } set { Inner.CommandText = value; } }
        public override int CommandTimeout { get { return Inner.CommandTimeout; } set { Inner.CommandTimeout = value; } }
        public override CommandType CommandType { get { return Inner.CommandType; } set { Inner.CommandType = value; } }
        public override bool DesignTimeVisible { get; set; }
        public override UpdateRowSource UpdatedRowSource { get { return Inner.UpdatedRowSource; } set { Inner.UpdatedRowSource = value; } }

        public new SQLiteConnection Connection
        {
            get { return mConnection; }
            set
            {
                mConnection = value;
                Inner.Connection = value == null ? null : value.Inner;
            }
        }

        protected override DbConnection DbConnection { get { return Connection; } set { Connection = (SQLiteConnection)value; } }

        /// <summary>The transaction set on the command, else the one open on its connection; Nothing once ended.</summary>
        protected override DbTransaction DbTransaction
        {
            get
            {
                if (mTransaction != null && mTransaction.Connection != null) return mTransaction;
                return mConnection == null ? null : mConnection.CurrentTransaction;
            }
            set { mTransaction = value; }
        }

        protected override DbParameterCollection DbParameterCollection { get { return Inner.Parameters; } }
        protected override DbParameter CreateDbParameter() { return Inner.CreateParameter(); }
        public override void Cancel() { Inner.Cancel(); }
        public override void Prepare() { Inner.Prepare(); }

        private SqliteCommand Bound()
        {
            Inner.Transaction = (SqliteTransaction)DbTransaction;
            return Inner;
        }

        public override int ExecuteNonQuery() { return Bound().ExecuteNonQuery(); }
        public override object ExecuteScalar() { return Bound().ExecuteScalar(); }
        public new SQLiteDataReader ExecuteReader() { return new SQLiteDataReader(Bound().ExecuteReader()); }
        protected override DbDataReader ExecuteDbDataReader(CommandBehavior behavior) { return new SQLiteDataReader(Bound().ExecuteReader(behavior)); }

        protected override void Dispose(bool disposing)
        {
            if (disposing) Inner.Dispose();
            base.Dispose(disposing);
        }
    }
}
