using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SQLite;

namespace Ralvero.Common.Data
{
    /// <summary>
    /// One SQLite database file, opened (and made if missing) for the object's life: commands,
    /// readers, table names and one transaction at a time. SQL comes from the caller as it is.
    /// </summary>
    public class SimpleSQLite : IDisposable
    {
        /// <summary>The open connection (SimpleSQLiteMixIn.CreateContext reads it by name)</summary>
        private SQLiteConnection Connection { get; }
        private IDbTransaction Transaction { get; set; }

        public string FilePath { get; }

        public SimpleSQLite(string path)
        {
            FilePath = path;
            Connection = new SQLiteConnection("Data Source=" + path);
            Connection.Open();
        }

        /// <summary>A command on this database; its parameters are positional "?"</summary>
        public SQLiteCommand CreateCommand(string sql)
        {
            var cmd = new SQLiteCommand(sql, Connection);
            if (Transaction != null) cmd.Transaction = (System.Data.Common.DbTransaction)Transaction;
            return cmd;
        }

        /// <summary>Runs the SQL; the count of rows it changed</summary>
        public int Exec(string sql)
        {
            using (var cmd = CreateCommand(sql)) return cmd.ExecuteNonQuery();
        }

        /// <summary>A reader over the SQL's rows; null when the SQL fails (a missing table, say)</summary>
        public SQLiteDataReader ExecReader(string sql)
        {
            try
            {
                using (var cmd = CreateCommand(sql)) return cmd.ExecuteReader();
            }
            catch (Exception)
            {
                return null;
            }
        }

        public List<string> GetTableNames()
        {
            var names = new List<string>();
            using (var cmd = CreateCommand("SELECT name FROM sqlite_master WHERE type = 'table' ORDER BY name"))
            using (var reader = cmd.ExecuteReader())
                while (reader.Read()) names.Add(reader.GetString(0));
            return names;
        }

        public bool ContainsTable(string name)
        {
            using (var cmd = CreateCommand("SELECT COUNT(*) FROM sqlite_master WHERE type = 'table' AND name = ?"))
            {
                cmd.Parameters.Add("a", DbType.String);
                cmd.Parameters[0].Value = name;
                return Convert.ToInt64(cmd.ExecuteScalar()) > 0;
            }
        }

        public void BeginTransaction()
        {
            if (Transaction == null) Transaction = Connection.BeginTransaction();
        }

        public void Commit()
        {
            Transaction?.Commit();
            Transaction?.Dispose();
            Transaction = null;
        }

        public void Rollback()
        {
            Transaction?.Rollback();
            Transaction?.Dispose();
            Transaction = null;
        }

        /// <summary>Rolls back a transaction left open and closes the file</summary>
        public void Dispose()
        {
            if (Transaction != null) Rollback();
            Connection.Dispose();
        }
    }
}
