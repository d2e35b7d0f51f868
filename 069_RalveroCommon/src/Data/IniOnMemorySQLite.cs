/*
 * Persists an in-memory INI to a SQLite file where each section is a table of Key and Value rows.
 * Reading walks every table, making its name the current Section and passing each row to SetValue.
 * Writing deletes the file and rebuilds all tables inside one transaction committed at the end.
 */
using System.Data;
using System.IO;

namespace Ralvero.Common.Data
{
  public class IniOnMemorySQLite : IniOnMemory
  {
    public IniOnMemorySQLite(string path) : base(path)
    {
    }

    protected override void ReadAllInner()
    {
      // A missing file leaves the settings empty instead of creating one.
      if (!File.Exists(FilePath))
        return;

      using (var sqLite = new SimpleSQLite(FilePath))
      {
        var tableNames = sqLite.GetTableNames();
        foreach (var tableName in tableNames)
        {
          Section = tableName;
          using (var reader = sqLite.ExecReader("SELECT * FROM [" + Section.Replace("]", "]]") + "]"))
          {
            if (reader == null)
              continue;

            foreach (IDataRecord record in reader)
              SetValue(record["Key"].ToString(), record["Value"].ToString());
          }
        }
      }
    }

    protected override void WriteAllInner()
    {
      // Deleting first makes each write a full replacement, so no table outlives its section.
      File.Delete(FilePath);

      using (var sqLite = new SimpleSQLite(FilePath))
      {
        sqLite.BeginTransaction();

        var sections = GetSections();
        foreach (var section in sections)
        {
          Section = section;

          CreateTable(sqLite, section);

          // One prepared insert per section; the placeholders are positional, so the first
          // parameter fills Value and the second fills Key whatever their names.
          using (var cmd = sqLite.CreateCommand("insert into [{0}] ([Value],[Key]) values (?,?);".FormatStr(section.Replace("]", "]]"))))
          {
            cmd.Parameters.Add("a", DbType.String);
            cmd.Parameters.Add("b", DbType.String);
            cmd.Prepare();
            foreach (var item in GetItems())
            {
              cmd.Parameters[0].Value = item.Value;
              cmd.Parameters[1].Value = item.Key;
              cmd.ExecuteNonQuery();
            }
          }
        }

        sqLite.Commit();
      }
    }

    private void CreateTable(SimpleSQLite sqLite, string tableName)
    {
      // Key is the primary key, so two rows with the same key in one table make the insert fail.
      var script = "CREATE TABLE [{0}]([Key] TEXT PRIMARY KEY NOT NULL, [Value] TEXT);".FormatStr(tableName.Replace("]", "]]"));
      sqLite.Exec(script);
    }
  }
}
