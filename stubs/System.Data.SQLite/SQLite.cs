// Stand-in for the System.Data.SQLite provider classes (SQLiteConnection, SQLiteCommand,
// SQLiteDataReader, SQLiteDataAdapter, SQLiteCommandBuilder): thin wrappers that hand every call
// on to Mono.Data.Sqlite, whose classes are sealed.
using System.Collections;
using System.Data.Common;
using Mono.Data.Sqlite;

namespace System.Data.SQLite
{
    public class SQLiteConnection : DbConnection
    {
        internal SqliteConnection Inner { get; }

        public SQLiteConnection() : this("") { }

        public SQLiteConnection(string connectionString)
        {
            Inner = new SqliteConnection(connectionString);
        }

        public override string ConnectionString { get => Inner.ConnectionString; set => Inner.ConnectionString = value; }
        public override string Database => Inner.Database;
        public override string DataSource => Inner.DataSource;
        public override string ServerVersion => Inner.ServerVersion;
        public override ConnectionState State => Inner.State;
        public override void ChangeDatabase(string databaseName) => Inner.ChangeDatabase(databaseName);
        public override void Open() => Inner.Open();
        public override void Close() => Inner.Close();
        protected override DbTransaction BeginDbTransaction(IsolationLevel isolationLevel) => new SQLiteTransaction(Inner.BeginTransaction(isolationLevel), this);
        protected override DbCommand CreateDbCommand() => new SQLiteCommand("", this);
        public new SQLiteCommand CreateCommand() => new SQLiteCommand("", this);
        public override DataTable GetSchema(string collectionName) => Inner.GetSchema(collectionName);
        public override DataTable GetSchema(string collectionName, string[] restrictionValues) => Inner.GetSchema(collectionName, restrictionValues);

        protected override void Dispose(bool disposing)
        {
            if (disposing) Inner.Dispose();
            base.Dispose(disposing);
        }
    }

    /// <summary>A transaction whose Connection is the wrapping connection (LINQ to SQL checks that it is its own)</summary>
    public class SQLiteTransaction : DbTransaction
    {
        internal SqliteTransaction Inner { get; }
        private readonly SQLiteConnection _connection;

        internal SQLiteTransaction(SqliteTransaction inner, SQLiteConnection connection)
        {
            Inner = inner;
            _connection = connection;
        }

        protected override DbConnection DbConnection => _connection;
        public override IsolationLevel IsolationLevel => Inner.IsolationLevel;
        public override void Commit() => Inner.Commit();
        public override void Rollback() => Inner.Rollback();

        protected override void Dispose(bool disposing)
        {
            if (disposing) Inner.Dispose();
            base.Dispose(disposing);
        }
    }

    public class SQLiteCommand : DbCommand
    {
        internal SqliteCommand Inner { get; }
        private SQLiteConnection _connection;

        public SQLiteCommand() : this("", null) { }

        public SQLiteCommand(string commandText) : this(commandText, null) { }

        public SQLiteCommand(string commandText, SQLiteConnection connection)
        {
            Inner = new SqliteCommand(commandText);
            Connection = connection;
        }

        public override string CommandText { get => Inner.CommandText; set => Inner.CommandText = value; }
        public override int CommandTimeout { get => Inner.CommandTimeout; set => Inner.CommandTimeout = value; }
        public override CommandType CommandType { get => Inner.CommandType; set => Inner.CommandType = value; }
        public override UpdateRowSource UpdatedRowSource { get => Inner.UpdatedRowSource; set => Inner.UpdatedRowSource = value; }
        public override bool DesignTimeVisible { get => Inner.DesignTimeVisible; set => Inner.DesignTimeVisible = value; }

        public new SQLiteConnection Connection
        {
            get => _connection;
            set
            {
                _connection = value;
                Inner.Connection = value?.Inner;
            }
        }

        protected override DbConnection DbConnection { get => Connection; set => Connection = (SQLiteConnection)value; }

        /// <summary>The command's parameters (Add(name, DbType), [index].Value)</summary>
        public new SQLiteParameterCollection Parameters => new SQLiteParameterCollection(Inner.Parameters);
        protected override DbParameterCollection DbParameterCollection => Inner.Parameters;
        private SQLiteTransaction _transaction;
        protected override DbTransaction DbTransaction
        {
            get => _transaction;
            set
            {
                _transaction = (SQLiteTransaction)value;
                Inner.Transaction = _transaction?.Inner;
            }
        }

        public override void Cancel() => Inner.Cancel();
        public override int ExecuteNonQuery() => Inner.ExecuteNonQuery();
        public override object ExecuteScalar() => Inner.ExecuteScalar();
        public override void Prepare() => Inner.Prepare();
        protected override DbParameter CreateDbParameter() => Inner.CreateParameter();
        protected override DbDataReader ExecuteDbDataReader(CommandBehavior behavior) => new SQLiteDataReader(Inner.ExecuteReader(behavior));
        public new SQLiteDataReader ExecuteReader() => new SQLiteDataReader(Inner.ExecuteReader());
        public new SQLiteDataReader ExecuteReader(CommandBehavior behavior) => new SQLiteDataReader(Inner.ExecuteReader(behavior));

        protected override void Dispose(bool disposing)
        {
            if (disposing) Inner.Dispose();
            base.Dispose(disposing);
        }
    }

    /// <summary>The parameter list of a command, by position or name</summary>
    public class SQLiteParameterCollection
    {
        private SqliteParameterCollection Inner { get; }

        internal SQLiteParameterCollection(SqliteParameterCollection inner)
        {
            Inner = inner;
        }

        public DbParameter Add(string name, DbType type) => Inner.Add(name, type);
        public DbParameter AddWithValue(string name, object value) => Inner.AddWithValue(name, value);
        public DbParameter this[int index] => Inner[index];
        public DbParameter this[string name] => Inner[name];
        public int Count => Inner.Count;
        public void Clear() => Inner.Clear();
    }

    public class SQLiteDataReader : DbDataReader
    {
        private SqliteDataReader Inner { get; }

        internal SQLiteDataReader(SqliteDataReader inner)
        {
            Inner = inner;
        }

        public override int Depth => Inner.Depth;
        public override int FieldCount => Inner.FieldCount;
        public override bool HasRows => Inner.HasRows;
        public override bool IsClosed => Inner.IsClosed;
        public override int RecordsAffected => Inner.RecordsAffected;
        public override object this[int ordinal] => Inner[ordinal];
        public override object this[string name] => Inner[name];
        public override bool GetBoolean(int ordinal) => Inner.GetBoolean(ordinal);
        public override byte GetByte(int ordinal) => Inner.GetByte(ordinal);
        public override long GetBytes(int ordinal, long dataOffset, byte[] buffer, int bufferOffset, int length) => Inner.GetBytes(ordinal, dataOffset, buffer, bufferOffset, length);
        public override char GetChar(int ordinal) => Inner.GetChar(ordinal);
        public override long GetChars(int ordinal, long dataOffset, char[] buffer, int bufferOffset, int length) => Inner.GetChars(ordinal, dataOffset, buffer, bufferOffset, length);
        public override string GetDataTypeName(int ordinal) => Inner.GetDataTypeName(ordinal);
        public override DateTime GetDateTime(int ordinal) => Inner.GetDateTime(ordinal);
        public override decimal GetDecimal(int ordinal) => Inner.GetDecimal(ordinal);
        public override double GetDouble(int ordinal) => Inner.GetDouble(ordinal);
        public override IEnumerator GetEnumerator() => new DbEnumerator(this, false);
        public override Type GetFieldType(int ordinal) => Inner.GetFieldType(ordinal);
        public override float GetFloat(int ordinal) => Inner.GetFloat(ordinal);
        public override Guid GetGuid(int ordinal) => Inner.GetGuid(ordinal);
        public override short GetInt16(int ordinal) => Inner.GetInt16(ordinal);
        public override int GetInt32(int ordinal) => Inner.GetInt32(ordinal);
        public override long GetInt64(int ordinal) => Inner.GetInt64(ordinal);
        public override string GetName(int ordinal) => Inner.GetName(ordinal);
        public override int GetOrdinal(string name) => Inner.GetOrdinal(name);
        public override string GetString(int ordinal) => Inner.GetString(ordinal);
        public override object GetValue(int ordinal) => Inner.GetValue(ordinal);
        public override int GetValues(object[] values) => Inner.GetValues(values);
        public override bool IsDBNull(int ordinal) => Inner.IsDBNull(ordinal);
        public override bool NextResult() => Inner.NextResult();
        public override bool Read() => Inner.Read();
        public override void Close() => Inner.Close();
        public override DataTable GetSchemaTable() => Inner.GetSchemaTable();

        protected override void Dispose(bool disposing)
        {
            if (disposing) Inner.Dispose();
            base.Dispose(disposing);
        }
    }

    public class SQLiteDataAdapter : DbDataAdapter
    {
        public SQLiteDataAdapter() { }

        public SQLiteDataAdapter(string commandText, SQLiteConnection connection)
        {
            SelectCommand = new SQLiteCommand(commandText, connection);
        }

        public SQLiteDataAdapter(SQLiteCommand command)
        {
            SelectCommand = command;
        }

        public event EventHandler<RowUpdatingEventArgs> RowUpdating;

        protected override void OnRowUpdating(RowUpdatingEventArgs value)
        {
            RowUpdating?.Invoke(this, value);
            base.OnRowUpdating(value);
        }
    }

    /// <summary>Makes the insert, update and delete commands of a single-table select</summary>
    public class SQLiteCommandBuilder : DbCommandBuilder
    {
        public SQLiteCommandBuilder() : this(null) { }

        public SQLiteCommandBuilder(SQLiteDataAdapter adapter)
        {
            QuotePrefix = "[";
            QuoteSuffix = "]";
            DataAdapter = adapter;
        }

        public new SQLiteCommand GetInsertCommand() => (SQLiteCommand)base.GetInsertCommand();
        public new SQLiteCommand GetUpdateCommand() => (SQLiteCommand)base.GetUpdateCommand();
        public new SQLiteCommand GetDeleteCommand() => (SQLiteCommand)base.GetDeleteCommand();

        protected override void ApplyParameterInfo(DbParameter parameter, DataRow row, StatementType statementType, bool whereClause)
        {
        }

        protected override string GetParameterName(int parameterOrdinal) => "@param" + parameterOrdinal;
        protected override string GetParameterName(string parameterName) => "@" + parameterName;
        protected override string GetParameterPlaceholder(int parameterOrdinal) => "@param" + parameterOrdinal;

        private void OnRowUpdating(object sender, RowUpdatingEventArgs e) => RowUpdatingHandler(e);

        protected override void SetRowUpdatingHandler(DbDataAdapter adapter)
        {
            var sqliteAdapter = (SQLiteDataAdapter)adapter;
            if (adapter == DataAdapter) sqliteAdapter.RowUpdating -= OnRowUpdating;
            else sqliteAdapter.RowUpdating += OnRowUpdating;
        }
    }
}
