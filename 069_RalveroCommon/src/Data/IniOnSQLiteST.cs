/*
 * Stores IniBase settings in one SQLite table whose rows hold Section, Key and Value text.
 * GetValue reads only from a file that already exists. SetValue opens or creates the database,
 * creates the table on first write, then updates or inserts the row for the current section. While
 * the file is writable, Open begins a transaction and Dispose calls Commit, so writes are
 * committed when Dispose runs. The query commands are prepared once and cached in properties that
 * Open clears and Dispose releases.
 */
using System;
using System.Data.SQLite;
using System.IO;
using System.Collections.Generic;

namespace Ralvero.Common.Data
{
    public class IniOnSQLiteST : IniBase
    {
        public IniOnSQLiteST(string path) :
            base(path)
        {
            // Passing true opens only an existing file, so constructing this for a missing path
            // creates nothing on disk.
            Open(true);
        }

        private SimpleSQLite SQLite { get; set; }
        private SQLiteCommand ValueGetCmd { get; set; }
        private SQLiteCommand ValueInsertCmd { get; set; }
        private SQLiteCommand ValueUpdateCmd { get; set; }

        private void Open(bool fileExistOnly)
        {
            // Returns at once when a connection exists. With fileExistOnly true and no file,
            // SQLite stays null and the read paths return defaults or empty lists.
            if (SQLite != null) return;

            var fileExists = File.Exists(this.FilePath);

            if ( (fileExistOnly == false) || fileExists )
            {
                SQLite = new SimpleSQLite(FilePath);
            }

            // No transaction is begun on a read-only file, and the begin call is wrapped in
            // Skin.ExceptionIgnore.
            if (SQLite != null && FilePath.ToFile().IsReadOnly == false)
            {
                 Skin.ExceptionIgnore(() => SQLite.BeginTransaction());
            }

            // Cached so reads skip the table lookup; GetTableWithCreate sets it to true after
            // creating the table.
            TableExists = SQLite != null && SQLite.ContainsTable(TableName);

            ValueGetCmd = null;
            ValueInsertCmd = null;
            ValueUpdateCmd = null;
        }
        private bool TableExists { get; set; }

        public override void Dispose()
        {
            if (SQLite == null) return;
            ValueGetCmd?.Dispose();
            ValueInsertCmd?.Dispose();
            ValueUpdateCmd?.Dispose();
            SQLite.Commit();
            SQLite.Dispose();
        }

        private static string TableName => "x";

        protected override void GetValue(string key, out string value, string defaultValue)
        {
            // A null FullSection is rejected before any lookup; an empty one is stored as "Empty"
            // through SectionEx.
            if (FullSection == null) throw new Exception();

            value = defaultValue;

            if (SQLite == null) return;
            if (TableExists == false) return;

            using (var reader = GetTable(key))
            {
                if (reader != null)
                {
                    // The query has LIMIT 1, so at most one row is read; when no row exists the
                    // default stays.
                    if (reader.Read())
                    {
                        value = reader[0].ToString();
                    }
                }
            }
        }

        protected override void SetValue(string key, string value)
        {
            if (FullSection == null) throw new Exception();
            // Opens the database and creates the file if needed, because the constructor opened
            // only an existing file.
            Open(false);
            using (var reader = GetTableWithCreate(key))
            {
                if (reader.Read())
                {
                    // When the stored value is unchanged, no update is issued.
                    if (value != reader[0].ToString())
                    {
                        if (ValueUpdateCmd == null)
                        {
                            ValueUpdateCmd = SQLite.CreateCommand(
                                $"update [{TableName}] set [Value]=? where [Section]=? and [Key]=?");
                            ValueUpdateCmd.Parameters.Add("a", System.Data.DbType.String);
                            ValueUpdateCmd.Parameters.Add("b", System.Data.DbType.String);
                            ValueUpdateCmd.Parameters.Add("c", System.Data.DbType.String);
                            ValueUpdateCmd.Prepare();
                        }
                        // Parameters are positional and must follow the ? placeholders: value,
                        // then section, then key.
                        ValueUpdateCmd.Parameters[0].Value = value;
                        ValueUpdateCmd.Parameters[1].Value = this.SectionEx;
                        ValueUpdateCmd.Parameters[2].Value = key;
                        ValueUpdateCmd.ExecuteNonQuery();
                    }
                }
                else
                {
                    if (ValueInsertCmd == null)
                    {
                        ValueInsertCmd = SQLite.CreateCommand(
                            $"insert into [{TableName}] ([Value],[Section],[Key]) values (?,?,?);");
                        ValueInsertCmd.Parameters.Add("a", System.Data.DbType.String);
                        ValueInsertCmd.Parameters.Add("b", System.Data.DbType.String);
                        ValueInsertCmd.Parameters.Add("c", System.Data.DbType.String);
                        ValueInsertCmd.Prepare();
                    }
                    ValueInsertCmd.Parameters[0].Value = value;
                    ValueInsertCmd.Parameters[1].Value = this.SectionEx;
                    ValueInsertCmd.Parameters[2].Value = key;
                    ValueInsertCmd.ExecuteNonQuery();
                }

            }
        }

        public override Dictionary<string, string> GetItems()
        {
            var items = new Dictionary<string, string>();

            if (SQLite == null) return items;

            // The section is matched exactly. A null section matches
            // only an empty Section.
            var cmd = "SELECT Key, Value FROM [" + TableName + "] WHERE Section=?";

            using (var command = SQLite.CreateCommand(cmd))
            {
                command.Parameters.Add("a", System.Data.DbType.String);
                // SectionEx is used here as in GetValue and SetValue, so an empty section matches
                // rows stored as "Empty".
                command.Parameters[0].Value = this.SectionEx ?? "";

                using (var reader = Skin.ExceptionIgnore(() => command.ExecuteReader()))
                {
                    if (reader != null)
                    {
                        foreach (System.Data.IDataRecord rd in reader)
                        {
                            // Add throws on a duplicate key within the section.
                            items.Add(rd["Key"].ToString(), rd["Value"].ToString());
                        }
                    }

                    return items;
                }
            }
        }

        public override List<string> GetSections()
        {
            if (SQLite == null) return new List<string>();

            // Returns the section names as stored, so an empty section appears as "Empty".
            var cmd = "SELECT DISTINCT Section FROM [" + TableName + "]";

            using (var reader = Skin.ExceptionIgnore(() => SQLite.ExecReader(cmd)))
            {
                var readers = new List<string>();
                if (reader != null)
                {
                    foreach (System.Data.IDataRecord c in reader)
                    {
                        readers.Add(c[0].ToString());
                    }
                }

                return readers;
            }
        }

        private SQLiteDataReader GetTable(string key)
        {
            // Any failure while preparing or running the query, such as a missing table, returns
            // null instead of throwing.
            try
            {
                if (SQLite == null) return null;

                if (ValueGetCmd == null)
                {
                    ValueGetCmd = SQLite.CreateCommand(
                        $"SELECT Value FROM [{TableName}] WHERE Section=? and Key=? LIMIT 1");

                    ValueGetCmd.Parameters.Add("a", System.Data.DbType.String);
                    ValueGetCmd.Parameters.Add("b", System.Data.DbType.String);
                    ValueGetCmd.Prepare();
                }
                // Prepared once; only the parameter values change between calls.
                ValueGetCmd.Parameters[0].Value = this.SectionEx;
                ValueGetCmd.Parameters[1].Value = key;

                return ValueGetCmd.ExecuteReader();
            }
            catch { return null; }
        }

        private SQLiteDataReader GetTableWithCreate(string key)
        {
            // The first create attempt is wrapped in ExceptionIgnore, so a table that already
            // exists does not stop the write.
            if (TableExists == false)
            {
                Skin.ExceptionIgnore(() => CreateTable());
                TableExists = true;
            }
            var reader = GetTable(key);
            // A null reader means the query failed; this second CreateTable call is not wrapped,
            // so its failure propagates to SetValue.
            if (reader == null) { CreateTable(); reader = GetTable(key); }
            return reader;
        }

        private void CreateTable()
        {
            // The index covers Section and Key, the two columns the lookup query filters on.
            var cmd = $"CREATE TABLE [{TableName}]([Section] TEXT NOT NULL, [Key] TEXT NOT NULL, [Value] TEXT);";
            SQLite.Exec(cmd);
            cmd = $"CREATE INDEX SectionKeyIndex ON {TableName}([Section], [Key]);";
            SQLite.Exec(cmd);
        }

        /// <summary>
        /// Maps an empty section name to the literal "Empty"; a null section stays null.
        /// </summary>
        private string SectionEx => FullSection?.Length == 0 ? "Empty" : FullSection;


        public static bool FileFormatIsMatch(FileInfo file)
        {
            try
            {
                file.Refresh();
                // A missing file, a file with no tables, or a file whose only table is TableName
                // all count as matching; any exception also returns true.
                if ((file.Exists == false)) return true;
                using (var sqlite = new SimpleSQLite(file.FullName))
                {
                    var tableNames = sqlite.GetTableNames();
                    if (tableNames.IsNullOrEmpty()) return true;
                    if (tableNames.Count == 1 && tableNames.FirstOrDefault("") == TableName) return true;
                    return false;
                }
            }
            catch { return true; }
        }
    }
}
