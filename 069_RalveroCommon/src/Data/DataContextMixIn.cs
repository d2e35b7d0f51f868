/*
 * Extension methods over a LINQ to SQL DataContext that read column and table names from the
 * connection's schema and create or extend a table from its mapping. CreateTable runs the
 * mapping's CREATE TABLE script when the table is missing. When it exists, it parses that script's
 * column lines and adds with ALTER TABLE only the columns the database lacks. The generic
 * overloads resolve the entity's MetaTable and work with its table name without schema.
 */
using System.Collections.Generic;
using System.Data;
using System.Data.Linq;
using System.Linq;

namespace Ralvero.Common.Data
{
  public static class DataContextMixIn
  {
    public static List<string> GetFieldNames<TEntity>(this DataContext context) where TEntity : class
    {
      var metaTable = context.Mapping.GetTable(typeof(TEntity));
      return context.GetFieldNames(metaTable.TableNameWithoutSchema());
    }

    public static List<string> GetFieldNames(this DataContext context, string tableName)
    {
      // The first two restrictions are left open and the third filters the Columns schema by table
      // name.
      using (var table = context.Connection.GetSchema("Columns", new[] {null, null, tableName}))
      {
        var names = new List<string>();
        foreach (DataRow row in table.Rows)
          names.Add(row["COLUMN_NAME"].ToString());
        return names;
      }
    }

    public static bool ContainsTable<TEntity>(this DataContext context) where TEntity : class
    {
      var metaTable = context.Mapping.GetTable(typeof(TEntity));
      return context.ContainsTable(metaTable.TableNameWithoutSchema());
    }

    public static bool ContainsTable(this DataContext context, string tableName)
    {
      using (var table = context.Connection.GetSchema("Tables"))
      {
        var names = new List<string>();
        foreach (DataRow row in table.Rows)
          names.Add(row["TABLE_NAME"].ToString());
        // The name must match exactly, since List.Contains uses ordinal string equality.
        return names.Contains(tableName);
      }
    }

    public static void CreateTable(this DataContext context, System.Data.Linq.Mapping.MetaTable metaTable)
    {
      var createCommand = metaTable.GetCreateTableCommand();
      var tableName = metaTable.TableNameWithoutSchema();
      if (context.ContainsTable(tableName))
      {
        // Each trimmed line of the form "[Name] definition," yields a name and a definition
        // without the trailing comma, e.g. "[Id] INT NOT NULL," gives "Id" and "INT NOT NULL";
        // fieldNames and commands share indexes.
        var statements = createCommand.Split('\r', '\n').Select(x => x.Trim()).ToList();
        var fieldNames = new List<string>();
        var commands = new List<string>();

        foreach (var statement in statements)
        {
          var m = statement.Match("^\\[(.*)\\] (.*)$");
          if (m.Success)
          {
            fieldNames.Add(m.Groups[1].Value.Trim());
            commands.Add(m.Groups[2].Value.Trim().TrimEnd(',').Trim());
          }
        }

        foreach (var statement in statements)
        {
          // For the primary key constraint line, the bracketed names in parentheses are stripped
          // and split on commas, and each matching column gets " PRIMARY KEY" appended to its
          // definition.
          var m = statement.Match("^CONSTRAINT .* PRIMARY KEY \\((.*)\\).*$");
          if (m.Success)
          {
            var primaryKeys = m.Groups[1].Value.Replace("[", "").Replace("]", "").Split(',').Select(x => x.Trim()).ToList();
            for (var i = 0; i < fieldNames.Count; i++)
            {
              if (primaryKeys.Contains(fieldNames[i]))
                commands[i] += " PRIMARY KEY";
            }
          }
        }

        var dstFieldNames = context.GetFieldNames(tableName);
        // Only columns absent from the existing table are added; columns already present are left
        // as they are.
        foreach (var i in fieldNames.Indexes())
        {
          if (dstFieldNames.Contains(fieldNames[i]))
            continue;
          createCommand = "ALTER TABLE [{0}] ADD [{1}] {2};".FormatStr(tableName, fieldNames[i], commands[i]);
          try
          {
            Log.Add(Current.Method, createCommand, false);
            context.ExecuteCommand(createCommand);
          }
          catch (System.Exception ex)
          {
            // The failing SQL is appended to the message and the original exception kept as inner.
            throw new System.Exception(ex.Message + "\n" + createCommand, ex);
          }
        }
      }
      else
      {
        try
        {
          Log.Add(Current.Method, createCommand, false);
          context.ExecuteCommand(createCommand);
        }
        catch (System.Exception ex)
        {
          throw new System.Exception(ex.Message + "\n" + createCommand, ex);
        }
      }
    }

    public static void CreateTable<TEntity>(this DataContext context) where TEntity : class
    {
      var metaTable = context.Mapping.GetTable(typeof(TEntity));
      context.CreateTable(metaTable);
    }

    public static string GetCreateTableCommand<TEntity>(this DataContext context) where TEntity : class
    {
      var mt = context.Mapping.GetTable(typeof(TEntity));
      return mt.GetCreateTableCommand();
    }

    public static void CreateIndex<TEntity>(this DataContext context, string indexName, string fieldName) where TEntity : class, new()
    {
      var metaTable = context.Mapping.GetTable(typeof(TEntity));
      // The index name is bracketed with any ']' doubled so it stays one identifier.
      context.ExecuteCommand("CREATE INDEX [" + indexName?.Replace("]", "]]") + "] ON " + metaTable.TableName + " (" + fieldName + ")");
    }
  }
}
