// Stand-in for Finisar.SQLite.SQLiteConnection: takes Finisar connection strings and opens the
// database through Mono.Data.Sqlite.
using System;
using System.Data;
using System.Data.Common;
using System.IO;
using System.Text;
using Mono.Data.Sqlite;

namespace Finisar.SQLite
{
    public class SQLiteConnection : DbConnection
    {
        internal readonly SqliteConnection Inner = new SqliteConnection();
        private string mConnectionString = "";
        private DbTransaction mTransaction;

        public SQLiteConnection() { }

        public SQLiteConnection(string connectionString) { ConnectionString = connectionString; }

        /// <summary>
        /// Finisar keys are translated: New=True creates the file when it is missing, New=False
        /// opens an existing file only; Compress has no counterpart; a Windows path in Data Source
        /// gets this system's separator.
        /// </summary>
        public override string ConnectionString
        {
            get { return mConnectionString; }
            set
            {
                mConnectionString = value ?? "";
                var translated = new StringBuilder();
                foreach (string part in mConnectionString.Split(';'))
                {
                    int equals = part.IndexOf('=');
                    if (equals < 0) continue;
                    string key = part.Substring(0, equals).Trim();
                    string val = part.Substring(equals + 1).Trim();
                    if (key.Equals("Compress", StringComparison.OrdinalIgnoreCase)) continue;
                    if (key.Equals("New", StringComparison.OrdinalIgnoreCase))
                    {
                        key = "FailIfMissing";
                        val = bool.Parse(val) ? "False" : "True";
                    }
                    else if (key.Equals("Data Source", StringComparison.OrdinalIgnoreCase))
                        val = val.Replace('\\', Path.DirectorySeparatorChar);
                    translated.Append(key).Append('=').Append(val).Append(';');
                }
                Inner.ConnectionString = translated.ToString();
            }
        }

        public override string Database { get { return Inner.Database; } }
        public override string DataSource { get { return Inner.DataSource; } }
        public override string ServerVersion { get { return Inner.ServerVersion; } }
        public override ConnectionState State { get { return Inner.State; } }
        public override void ChangeDatabase(string databaseName) { Inner.ChangeDatabase(databaseName); }
        public override void Open() { Inner.Open(); }
        public override void Close() { Inner.Close(); }

        /// <summary>The open transaction, which every command of this connection joins; Nothing once it has ended.</summary>
        internal DbTransaction CurrentTransaction
        {
            get { return mTransaction != null && mTransaction.Connection != null ? mTransaction : null; }
        }

        public new DbTransaction BeginTransaction() { return BeginDbTransaction(IsolationLevel.Unspecified); }

        protected override DbTransaction BeginDbTransaction(IsolationLevel isolationLevel)
        {
            mTransaction = Inner.BeginTransaction(isolationLevel);
            return mTransaction;
        }

        public new SQLiteCommand CreateCommand() { return new SQLiteCommand("", this); }
        protected override DbCommand CreateDbCommand() { return CreateCommand(); }

        protected override void Dispose(bool disposing)
        {
            if (disposing) Inner.Dispose();
            base.Dispose(disposing);
        }
    }
}
