using System.Collections.Generic;
using System.Linq;
using GalleVio.SqlServerModel;

namespace GalleVio.AzureDb.SearchConditions
{
    /// <summary>
    /// Builds the WHERE conditions of the history searches. Values never enter the SQL text: each
    /// condition names parameters "@{column}_{n}", and the matching ...Parameters method gives
    /// their values to bind.
    /// </summary>
    public static class DbHelper
    {
        /// <summary>"(column LIKE @column_0 OR ...)": any value contained in the column</summary>
        public static string GenerateLikeStatement(string column, IList<string> values) =>
            Or(values.Select((_, i) => $"{column} LIKE @{column}_{i} ESCAPE '\\'"));

        /// <summary>The values of <see cref="GenerateLikeStatement"/>: each wrapped in %, its own % _ [ \ escaped</summary>
        public static Dictionary<string, object> LikeParameters(string column, IList<string> values) =>
            Params(column, values.Select(v => (object)("%" + EscapeLike(v) + "%")));

        /// <summary>Like <see cref="GenerateLikeStatement"/>, for part numbers given with * wildcards</summary>
        public static string GenerateLikeStatementForWorkPartsNo(string column, IList<string> values) =>
            GenerateLikeStatement(column, values);

        /// <summary>The values of <see cref="GenerateLikeStatementForWorkPartsNo"/>: * matches anything, the rest literally</summary>
        public static Dictionary<string, object> LikeParametersForWorkPartsNo(string column, IList<string> values) =>
            Params(column, values.Select(v => (object)EscapeLike(v).Replace("*", "%")));

        /// <summary>"column IN (@column_0, ...)"; "1 = 0" for no values</summary>
        public static string GenerateInStatement<T>(string column, IList<T> values) =>
            values.Count == 0 ? "1 = 0" : $"{column} IN ({string.Join(", ", values.Select((_, i) => $"@{column}_{i}"))})";

        public static Dictionary<string, object> InParameters<T>(string column, IList<T> values) =>
            Params(column, values.Cast<object>());

        /// <summary>
        /// The machines the user may see: for each data attribute, its machines with rows of that
        /// attribute. "1 = 0" when there are none.
        /// </summary>
        public static string CreateWhereStr(string mcIdColumn, string dataAttributeColumn, Dictionary<DataAttributeKey, List<string>> mcIds)
        {
            var terms = new List<string>();
            int a = 0, m = 0;
            foreach (var pair in mcIds.Where(x => x.Value.Count > 0))
            {
                var ids = string.Join(", ", pair.Value.Select(_ => $"@{mcIdColumn}_{m++}"));
                terms.Add($"({mcIdColumn} IN ({ids}) AND {dataAttributeColumn} = @{dataAttributeColumn}_{a++})");
            }
            return terms.Count == 0 ? "1 = 0" : Or(terms);
        }

        /// <summary>The values of <see cref="CreateWhereStr"/>, in the same order</summary>
        public static Dictionary<string, object> WhereParameters(string mcIdColumn, string dataAttributeColumn, Dictionary<DataAttributeKey, List<string>> mcIds)
        {
            var pairs = mcIds.Where(x => x.Value.Count > 0).ToList();
            var result = Params(mcIdColumn, pairs.SelectMany(x => x.Value).Cast<object>());
            foreach (var p in Params(dataAttributeColumn, pairs.Select(x => (object)x.Key.DataAttributeStr))) result.Add(p.Key, p.Value);
            return result;
        }

        private static string Or(IEnumerable<string> terms)
        {
            var list = terms.ToList();
            return list.Count == 0 ? "1 = 0" : "(" + string.Join(" OR ", list) + ")";
        }

        private static Dictionary<string, object> Params(string column, IEnumerable<object> values) =>
            values.Select((v, i) => (Name: $"@{column}_{i}", Value: v)).ToDictionary(x => x.Name, x => x.Value);

        private static string EscapeLike(string value) =>
            (value ?? "").Replace("\\", "\\\\").Replace("%", "\\%").Replace("_", "\\_").Replace("[", "\\[");
    }
}
