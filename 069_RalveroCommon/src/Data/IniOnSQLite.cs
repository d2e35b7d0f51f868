/*
 * INI store that reads and writes directly against a SQLite file, one table per section with a Key
 * primary key and a Value column. The constructor opens the connection only if the file exists;
 * the first SetValue opens it otherwise, creating the file. A transaction begun on open is
 * committed only in Dispose. Prepared select, insert and update commands are cached together with
 * the section they were built for and rebuilt when the section changes, and table-existence checks
 * are cached per section the same way.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.IO;
using System.Data.SQLite;

namespace Ralvero.Common.Data
{
  public class IniOnSQLite : IniBase
  {
    private SimpleSQLite SQLite { get; set; }
    /// <summary>
    /// Section whose table was last confirmed or created for writing; ExistTableNameOfGetValue does
    /// the same for reading.
    /// </summary>
    private string ExistTableName { get; set; }
    private SQLiteCommand TableGetCmd { get; set; }
    private string SectionOfTableGetCmd { get; set; }
    private SQLiteCommand ValueInsertCmd { get; set; }
    private string SectionOfValueInsertCmd { get; set; }
    private SQLiteCommand ValueUpdateCmd { get; set; }
    private string SectionOfValueUpdateCmd { get; set; }
    private string ExistTableNameOfGetValue { get; set; }

    public IniOnSQLite(string path) : base(path)
    {
      Open(true);
    }

    /// <summary>
    /// fileExistOnly true opens only an existing file, so a read never creates one; false creates
    /// it. Once open, later calls return early and keep the caches.
    /// </summary>
    private void Open(bool fileExistOnly)
    {
      if (SQLite != null)
        return;

      ExistTableName = "";
      ExistTableNameOfGetValue = "";

      var exists = File.Exists(FilePath);

      if (!fileExistOnly || exists)
        SQLite = new SimpleSQLite(FilePath);

      // The transaction is started only for a writable file, and any error starting it is ignored.
      if (SQLite != null && !FilePath.ToFile().IsReadOnly)
        Skin.ExceptionIgnore(() => SQLite.BeginTransaction());

      TableGetCmd = null;
      SectionOfTableGetCmd = null;
      ValueInsertCmd = null;
      SectionOfValueInsertCmd = null;
      ValueUpdateCmd = null;
      SectionOfValueUpdateCmd = null;
    }
    
    public override void Dispose()
    {
      if (SQLite == null)
        return;

      TableGetCmd?.Dispose();
      ValueInsertCmd?.Dispose();
      ValueUpdateCmd?.Dispose();
      SQLite.Commit();
      SQLite.Dispose();
    }

    protected override void GetValue(string key, out string value, string defaultValue)
    {
      // A section must be chosen before reading or writing; a null section throws.
      if (FullSection == null)
        throw new Exception();

      value = defaultValue;
      if (SQLite == null)
        return;

      // A missing table returns the default without creating it; once found, the section is cached
      // so later reads skip the check.
      if (ExistTableNameOfGetValue != SectionEx)
      {
        if (!SQLite.ContainsTable(SectionEx))
          return;
        ExistTableNameOfGetValue = SectionEx;
      }

      using (var reader = GetTable(key))
      {
        if (reader == null || !reader.Read())
          return;

        value = reader[0].ToString();
      }
    }

    protected override void SetValue(string key, string value)
    {
      if (FullSection == null)
        throw new Exception();
      Open(false);
      using (var reader = GetTableWithCreate(key))
      {
        // An existing row is updated only when its value differs; a missing key is inserted.
        if (reader.Read())
        {
          if (value != reader[0].ToString())
          {
            if (SectionOfValueUpdateCmd != SectionEx)
            {
              ValueUpdateCmd?.Dispose();
              // Placeholders are positional: the first is the new Value, the second the Key.
              ValueUpdateCmd = SQLite.CreateCommand($"update [{SectionExQuoted}] set [Value] = ? where [Key] = ?");
              ValueUpdateCmd.Parameters.Add("a", DbType.String);
              ValueUpdateCmd.Parameters.Add("b", DbType.String);
              ValueUpdateCmd.Prepare();
              SectionOfValueUpdateCmd = SectionEx;
            }
            ValueUpdateCmd.Parameters[0].Value = value;
            ValueUpdateCmd.Parameters[1].Value = key;
            ValueUpdateCmd.ExecuteNonQuery();
          }
        }
        else
        {
          if (SectionOfValueInsertCmd != SectionEx)
          {
            ValueInsertCmd?.Dispose();
            ValueInsertCmd = SQLite.CreateCommand($"insert into [{SectionExQuoted}] ([Value],[Key]) values (?,?);");
            ValueInsertCmd.Parameters.Add("a", DbType.String);
            ValueInsertCmd.Parameters.Add("b", DbType.String);
            ValueInsertCmd.Prepare();
            SectionOfValueInsertCmd = SectionEx;
          }
          ValueInsertCmd.Parameters[0].Value = value;
          ValueInsertCmd.Parameters[1].Value = key;
          ValueInsertCmd.ExecuteNonQuery();
        }
      }
    }

    public override Dictionary<string, string> GetItems()
    {
      var dic = new Dictionary<string, string>();
      if (SQLite == null)
        return dic;

      using (var reader = GetTable())
      {
        // A missing table makes GetTable return null, giving an empty dictionary.
        if (reader != null)
        {
          foreach (IDataRecord record in reader)
            dic.Add(record["Key"].ToString(), record["Value"].ToString());
        }
      }
      return dic;
    }

    public override List<string> GetSections()
    {
      if (SQLite == null)
        return new List<string>();

      return SQLite.GetTableNames();
    }

    /// <summary>
    /// Returns null on any error, such as a missing table, and callers treat null as absent.
    /// </summary>
    private SQLiteDataReader GetTable(string key)
    {
      try
      {
        if (SQLite == null)
          return null;

        // The prepared select is rebuilt only when the section differs from the one it was built
        // for.
        if (SectionOfTableGetCmd != SectionEx)
        {
          TableGetCmd?.Dispose();
          TableGetCmd = SQLite.CreateCommand($"SELECT Value FROM [{SectionExQuoted}] WHERE Key=? LIMIT 1");
          TableGetCmd.Parameters.Add("a", DbType.String);
          TableGetCmd.Prepare();
          SectionOfTableGetCmd = SectionEx;
        }
        TableGetCmd.Parameters[0].Value = key;
        return TableGetCmd.ExecuteReader();
      }
      catch (Exception)
      {
        return null;
      }
    }

    private SQLiteDataReader GetTable()
    {
      try
      {
        var script = "SELECT * FROM [{0}]".FormatStr(SectionExQuoted);
        return SQLite.ExecReader(script);
      }
      catch (Exception)
      {
        return null;
      }
    }

    /// <summary>
    /// The first write to a section creates its table if absent, ignoring creation errors. If the
    /// select still fails, CreateTable runs again without ExceptionIgnore so its error propagates.
    /// </summary>
    private SQLiteDataReader GetTableWithCreate(string key)
    {
      if (ExistTableName != SectionEx)
      {
        if (!SQLite.ContainsTable(SectionEx))
          Skin.ExceptionIgnore(CreateTable);
        ExistTableName = SectionEx;
      }

      var reader = GetTable(key);
      if (reader == null)
      {
        CreateTable();
        reader = GetTable(key);
      }
      return reader;
    }

    private void CreateTable()
    {
      var script = "CREATE TABLE [{0}]([Key] TEXT PRIMARY KEY NOT NULL, [Value] TEXT);".FormatStr(SectionExQuoted);
      SQLite.Exec(script);
    }

    /// <summary>
    /// An empty section maps to the table "Empty"; null stays null.
    /// </summary>
    private string SectionEx => FullSection != null && FullSection.Length == 0 ? "Empty" : FullSection;

    /// <summary>
    /// Doubles ']' for use inside brackets, e.g. "a]b" becomes "a]]b".
    /// </summary>
    private string SectionExQuoted => SectionEx.Replace("]", "]]");
  }
}
