/*
 * Extension helpers for mail address collections and LINQ to SQL mapping metadata, plus a proxy
 * MetaTable. WithoutSchema removes a schema prefix or brackets from a table name and is shared by
 * MetaTable and TableAttribute. MetaTableProxy forwards every member to the wrapped MetaTable
 * except TableName, which SetTableName can replace.
 */
using System.Collections.Generic;
using System.Data.Linq.Mapping;
using System.Net.Mail;
using System.Text.RegularExpressions;

namespace Ralvero.Common.Data
{
    public static class MailAddressCollectionMixIn
    {
        public static void AddRange(this MailAddressCollection collection, IEnumerable<string> items)
        {
            // Each string goes through MailAddressCollection.Add(string), which parses it; a
            // malformed address throws part-way and leaves the earlier items added.
            foreach (var c in items)
            {
                collection.Add(c);
            }
        }
    }

    public static class MetaTableMixIn
    {
        public static string TableNameWithoutSchema(this MetaTable metaTable)
            => WithoutSchema(metaTable.TableName);

        internal static string WithoutSchema(string tableName)
        {
            // Bracketed names are tried first, so "[Users]" gives "Users". Otherwise the text
            // after the last dot is taken: "dbo.Users" gives "Users", and a name without a dot
            // matches whole.
            var match = WithoutSchema1.Match(tableName);
            if (match.Success) return match.Groups[2].Value;

            match = WithoutSchema2.Match(tableName);
            if (match.Success) return match.Groups[2].Value;

            return tableName;
        }

        private static Regex WithoutSchema1 { get; } = new("(\\[)(.*)(\\])$", RegexOptions.Compiled);
        private static Regex WithoutSchema2 { get; } = new("(\\.|^)([^\\.]*)$", RegexOptions.Compiled);

        public static string GetCreateTableCommand(this MetaTable metaTable)
            => SqlBuilder.GetCreateTableCommand(metaTable);

        public static string GetCreateTableCommandForSnowflake(this MetaTable metaTable)
            => SqlBuilder.GetCreateTableCommandForSnowflake(metaTable);
    }

    public static class TableAttributeMixIn
    {
        public static string NameWithoutSchema(this TableAttribute tableAttribute)
            => MetaTableMixIn.WithoutSchema(tableAttribute.Name);
    }

    public class MetaTableProxy : MetaTable
    {
        private MetaTable MetaTable { get; }
        private string _TableName { get; set; }
        public MetaTableProxy(MetaTable metaTable)
        {
            this.MetaTable = metaTable;
        }
        public override MetaModel Model => this.MetaTable.Model;

        /// <summary>
        /// Until SetTableName is called, or after it is called with null, the wrapped table's name
        /// is used.
        /// </summary>
        public override string TableName => this._TableName ?? this.MetaTable.TableName;
        public void SetTableName(string tableName) => this._TableName = tableName;

        public override MetaType RowType => this.MetaTable.RowType;

        public override System.Reflection.MethodInfo InsertMethod => this.MetaTable.InsertMethod;

        public override System.Reflection.MethodInfo UpdateMethod => this.MetaTable.UpdateMethod;

        public override System.Reflection.MethodInfo DeleteMethod => this.MetaTable.DeleteMethod;
    }
}
