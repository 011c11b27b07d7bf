// Stand-in for System.Data.SQLite (the NuGet package System.Data.SQLite.Core ships no SQLite interop that Mono can load
// on Linux x86-64 or Arm64): SQLiteConnectionStringBuilder, SQLiteConnection, SQLiteCommand (with its Parameters),
// SQLiteDataReader and SQLiteTransaction, the members the code calls, handed on to Mono's Mono.Data.Sqlite, which
// uses the system's libsqlite3. Off Windows, backslashes in the Data Source are read as folder separators.
using System.Data;
using System.Data.Common;
using System.IO;
using Mono.Data.Sqlite;

namespace System.Data.SQLite
{
    public sealed class SQLiteConnectionStringBuilder : DbConnectionStringBuilder
    {
        public SQLiteConnectionStringBuilder() { }
        public SQLiteConnectionStringBuilder(string connectionString) { ConnectionString = connectionString; }

        public string DataSource
        {
            get { return TryGetValue("Data Source", out object v) ? Convert.ToString(v) : ""; }
            set { this["Data Source"] = value; }
        }

        public int Version
        {
            get { return TryGetValue("Version", out object v) ? Convert.ToInt32(v) : 3; }
            set { this["Version"] = value; }
        }

        public bool FailIfMissing
        {
            get { return TryGetValue("FailIfMissing", out object v) && Convert.ToBoolean(v); }
            set { this["FailIfMissing"] = value; }
        }
    }

    public sealed class SQLiteConnection : DbConnection
    {
        internal readonly SqliteConnection Inner;

        public SQLiteConnection() : this("") { }
        public SQLiteConnection(string connectionString) { Inner = new SqliteConnection(LocalPaths(connectionString)); }

        public override string ConnectionString
        {
            get { return Inner.ConnectionString; }
            set { Inner.ConnectionString = LocalPaths(value); }
        }
        public override string Database => Inner.Database;
        public override string DataSource => Inner.DataSource;
        public override string ServerVersion => Inner.ServerVersion;
        public override ConnectionState State => Inner.State;

        public override void ChangeDatabase(string databaseName) { Inner.ChangeDatabase(databaseName); }
        public override void Open() { Inner.Open(); }
        public override void Close() { Inner.Close(); }

        public new SQLiteCommand CreateCommand() { return new SQLiteCommand(null, this); }
        protected override DbCommand CreateDbCommand() { return CreateCommand(); }

        public new SQLiteTransaction BeginTransaction() { return new SQLiteTransaction(this, Inner.BeginTransaction()); }
        protected override DbTransaction BeginDbTransaction(IsolationLevel isolationLevel)
        {
            return new SQLiteTransaction(this, Inner.BeginTransaction(isolationLevel));
        }

        protected override void Dispose(bool disposing)
        {
            if (disposing) Inner.Dispose();
            base.Dispose(disposing);
        }

        private static string LocalPaths(string connectionString)
        {
            if (Path.DirectorySeparatorChar == '\\' || string.IsNullOrEmpty(connectionString)) return connectionString;
            var builder = new SQLiteConnectionStringBuilder(connectionString);
            if (builder.DataSource.IndexOf('\\') >= 0) builder.DataSource = builder.DataSource.Replace('\\', '/');
            return builder.ConnectionString;
        }
    }

    public sealed class SQLiteCommand : DbCommand
    {
        internal readonly SqliteCommand Inner = new SqliteCommand();
        private SQLiteConnection _Connection;
        private SQLiteTransaction _Transaction;

        public SQLiteCommand() { Parameters = new SQLiteParameterCollection(Inner.Parameters); }
        public SQLiteCommand(string commandText) : this() { CommandText = commandText; }
        public SQLiteCommand(string commandText, SQLiteConnection connection) : this(commandText) { Connection = connection; }

        public override string CommandText
        {
            get { return Inner.CommandText; }
            set { Inner.CommandText = value; }
        }
        public override int CommandTimeout
        {
            get { return Inner.CommandTimeout; }
            set { Inner.CommandTimeout = value; }
        }
        public override CommandType CommandType
        {
            get { return Inner.CommandType; }
            set { Inner.CommandType = value; }
        }
        public override bool DesignTimeVisible
        {
            get { return Inner.DesignTimeVisible; }
            set { Inner.DesignTimeVisible = value; }
        }
        public override UpdateRowSource UpdatedRowSource
        {
            get { return Inner.UpdatedRowSource; }
            set { Inner.UpdatedRowSource = value; }
        }

        public new SQLiteConnection Connection
        {
            get { return _Connection; }
            set { _Connection = value; Inner.Connection = value?.Inner; }
        }
        protected override DbConnection DbConnection
        {
            get { return Connection; }
            set { Connection = (SQLiteConnection)value; }
        }

        public new SQLiteTransaction Transaction
        {
            get { return _Transaction; }
            set { _Transaction = value; Inner.Transaction = value?.Inner; }
        }
        protected override DbTransaction DbTransaction
        {
            get { return Transaction; }
            set { Transaction = (SQLiteTransaction)value; }
        }

        public new SQLiteParameterCollection Parameters { get; }
        protected override DbParameterCollection DbParameterCollection => Inner.Parameters;
        protected override DbParameter CreateDbParameter() { return Inner.CreateParameter(); }

        public new SQLiteDataReader ExecuteReader() { return new SQLiteDataReader(Inner.ExecuteReader()); }
        protected override DbDataReader ExecuteDbDataReader(CommandBehavior behavior) { return Inner.ExecuteReader(behavior); }
        public override int ExecuteNonQuery() { return Inner.ExecuteNonQuery(); }
        public override object ExecuteScalar() { return Inner.ExecuteScalar(); }
        public override void Prepare() { Inner.Prepare(); }
        public override void Cancel() { Inner.Cancel(); }

        protected override void Dispose(bool disposing)
        {
            if (disposing) Inner.Dispose();
            base.Dispose(disposing);
        }
    }

    /// <summary>The parameters of an SQLiteCommand: AddWithValue and Clear.</summary>
    public sealed class SQLiteParameterCollection
    {
        private readonly SqliteParameterCollection _Inner;
        internal SQLiteParameterCollection(SqliteParameterCollection inner) { _Inner = inner; }

        public int Count => _Inner.Count;
        public DbParameter AddWithValue(string parameterName, object value) { return _Inner.AddWithValue(parameterName, value); }
        public void Clear() { _Inner.Clear(); }
    }

    /// <summary>The rows of a query: Read, the value of a column by name or position, Close.</summary>
    public sealed class SQLiteDataReader : IDisposable
    {
        private readonly SqliteDataReader _Inner;
        internal SQLiteDataReader(SqliteDataReader inner) { _Inner = inner; }

        public object this[string name] => _Inner[name];
        public object this[int ordinal] => _Inner[ordinal];
        public bool Read() { return _Inner.Read(); }
        public void Close() { _Inner.Close(); }
        public void Dispose() { _Inner.Dispose(); }
    }

    public sealed class SQLiteTransaction : DbTransaction
    {
        internal readonly SqliteTransaction Inner;
        private readonly SQLiteConnection _Connection;

        internal SQLiteTransaction(SQLiteConnection connection, SqliteTransaction inner) { _Connection = connection; Inner = inner; }

        public override IsolationLevel IsolationLevel => Inner.IsolationLevel;
        protected override DbConnection DbConnection => _Connection;
        public override void Commit() { Inner.Commit(); }
        public override void Rollback() { Inner.Rollback(); }

        protected override void Dispose(bool disposing)
        {
            if (disposing) Inner.Dispose();
            base.Dispose(disposing);
        }
    }
}
