using System;
using System.Collections.Generic;
using System.Data.Linq.Mapping;
using System.Drawing;
using System.Linq;
using System.Management;
using System.Reflection;
using System.Text;

namespace Ralvero.Common.Data
{
    /// <summary>Mean and standard deviations of a list of values</summary>
    public class Statistics : List<double>
    {
        public Statistics() { }
        public Statistics(IEnumerable<double> values) : base(values) { }
        public Statistics(IEnumerable<int> values) : base(values.Select(x => (double)x)) { }

        public double Ave => Count == 0 ? double.NaN : this.Average();
        public double Max => Count == 0 ? double.NaN : Enumerable.Max(this);
        /// <summary>Population standard deviation (divided by n)</summary>
        public double Sdp => Count == 0 ? double.NaN : Math.Sqrt(this.Sum(x => (x - Ave) * (x - Ave)) / Count);
        /// <summary>Sample standard deviation (divided by n - 1)</summary>
        public double Sd => Count < 2 ? double.NaN : Math.Sqrt(this.Sum(x => (x - Ave) * (x - Ave)) / (Count - 1));
        public double SigmaMin(double sigma) => Ave - sigma * Sd;
        public double SigmaMax(double sigma) => Ave + sigma * Sd;
    }

    /// <summary>An equality comparer from a function (hash codes all alike, so any function is honoured)</summary>
    public class LambdaEqualityComparer<T> : IEqualityComparer<T>
    {
        private Func<T, T, bool> Comparer { get; }
        public LambdaEqualityComparer(Func<T, T, bool> comparer) { Comparer = comparer; }
        public bool Equals(T x, T y) => Comparer(x, y);
        public int GetHashCode(T obj) => 0;
    }

    /// <summary>Getter and setter delegates of a type's properties, made once per name</summary>
    public static class PropertyCache<T>
    {
        private static readonly Dictionary<string, Delegate> Getters = new Dictionary<string, Delegate>();
        private static readonly Dictionary<string, Delegate> Setters = new Dictionary<string, Delegate>();

        /// <summary>A Func&lt;T, TProp&gt; reading the property, null when it has no public getter</summary>
        public static Delegate GetGetter(string name)
        {
            lock (Getters) return Getters.GetOrAdd(name, _ =>
            {
                var prop = typeof(T).GetProperty(name);
                var get = prop?.GetGetMethod();
                return get == null ? null : Delegate.CreateDelegate(typeof(Func<,>).MakeGenericType(typeof(T), prop.PropertyType), get);
            });
        }

        /// <summary>An Action&lt;T, TProp&gt; writing the property, null when it has no public setter</summary>
        public static Delegate GetSetter(string name)
        {
            lock (Setters) return Setters.GetOrAdd(name, _ =>
            {
                var prop = typeof(T).GetProperty(name);
                var set = prop?.GetSetMethod();
                return set == null ? null : Delegate.CreateDelegate(typeof(System.Action<,>).MakeGenericType(typeof(T), prop.PropertyType), set);
            });
        }
    }

    /// <summary>Facts about this PC, from WMI where it answers ("" where it doesn't, as under Mono)</summary>
    public static class SystemInfo
    {
        private static string Wmi(string cls, string prop)
        {
            try
            {
                using (var searcher = new ManagementObjectSearcher($"SELECT {prop} FROM {cls}"))
                    foreach (ManagementObject obj in searcher.Get())
                        return obj[prop]?.ToString() ?? "";
            }
            catch (Exception) { }
            return "";
        }

        public static string BoardName => Wmi("Win32_BaseBoard", "Product");
        public static string CpuName => Wmi("Win32_Processor", "Name");
        public static string GpuName => Wmi("Win32_VideoController", "Name");
        public static string PcOsVersion => Wmi("Win32_OperatingSystem", "Caption").IsNullOrEmpty() ? Environment.OSVersion.VersionString : Wmi("Win32_OperatingSystem", "Caption");
        public static string PcOsVersionNo => Environment.OSVersion.Version.ToString();
        /// <summary>Bytes of memory in all</summary>
        public static long TotalPhysicalMemorySize => long.TryParse(Wmi("Win32_ComputerSystem", "TotalPhysicalMemory"), out var v) ? v : 0;
        /// <summary>Bytes of memory free (WMI gives kilobytes)</summary>
        public static long FreePhysicalMemorySize => long.TryParse(Wmi("Win32_OperatingSystem", "FreePhysicalMemory"), out var v) ? v * 1024 : 0;
    }

    /// <summary>CREATE TABLE text of a LINQ-to-SQL mapped table</summary>
    public static class SqlBuilder
    {
        private static string Columns(MetaTable table, Func<string, string> quote, Func<MetaDataMember, string> typeOf)
        {
            var members = table.RowType.PersistentDataMembers;
            var cols = members.Select(m => $"{quote(m.MappedName)} {typeOf(m)}{(m.CanBeNull ? "" : " NOT NULL")}").ToList();
            var keys = members.Where(m => m.IsPrimaryKey).Select(m => quote(m.MappedName)).ToList();
            if (keys.Count > 0) cols.Add($"PRIMARY KEY ({string.Join(", ", keys)})");
            return string.Join(",\n  ", cols);
        }

        private static string SqlType(MetaDataMember m)
        {
            if (!string.IsNullOrEmpty(m.DbType)) return m.DbType.Replace(" NOT NULL", "").Replace(" NULL", "");
            var t = Nullable.GetUnderlyingType(m.Type) ?? m.Type;
            if (t == typeof(int)) return "INT";
            if (t == typeof(long)) return "BIGINT";
            if (t == typeof(short)) return "SMALLINT";
            if (t == typeof(bool)) return "BIT";
            if (t == typeof(double)) return "FLOAT";
            if (t == typeof(decimal)) return "DECIMAL(18,6)";
            if (t == typeof(DateTime)) return "DATETIME";
            if (t == typeof(Guid)) return "UNIQUEIDENTIFIER";
            if (t == typeof(byte[])) return "VARBINARY(MAX)";
            return "NVARCHAR(MAX)";
        }

        public static string GetCreateTableCommand(MetaTable table) =>
            $"CREATE TABLE {table.TableName} (\n  {Columns(table, x => "[" + x + "]", SqlType)}\n);";

        /// <summary>The same for Snowflake: quoted names and its type names</summary>
        public static string GetCreateTableCommandForSnowflake(MetaTable table) =>
            $"CREATE TABLE {table.TableName.Replace("[", "\"").Replace("]", "\"")} (\n  {Columns(table, x => "\"" + x + "\"", m => SqlType(m).Replace("NVARCHAR(MAX)", "VARCHAR").Replace("VARBINARY(MAX)", "BINARY").Replace("UNIQUEIDENTIFIER", "VARCHAR(36)").Replace("DATETIME", "TIMESTAMP_NTZ").Replace("BIT", "BOOLEAN"))}\n);";
    }

    /// <summary>Rows of comma-separated text; a cell may be quoted ("a,b", "" for a quote)</summary>
    public class Csv : List<List<string>>
    {
        public Encoding Encoding { get; set; } = SJis.Encoding;
        /// <summary>Remove: a quote left inside a read cell is dropped as well</summary>
        public CsvBracketMode BracketMode { get; set; }

        /// <summary>A new empty row, added at the end</summary>
        public new List<string> Add()
        {
            var row = new List<string>();
            base.Add(row);
            return row;
        }

        /// <summary>A new row of the cells' texts, added at the end</summary>
        public List<string> Add(string cell, params object[] cells)
        {
            var row = Add();
            row.Add(cell);
            row.AddRange(cells.Select(x => Convert.ToString(x, System.Globalization.CultureInfo.InvariantCulture)));
            return row;
        }

        /// <summary>Adds the rows at the end</summary>
        public void AddMany(params List<string>[] rows) => AddRange(rows);

        public string Get(int row, int col, string defaultValue) =>
            row >= 0 && row < Count && col >= 0 && col < this[row].Count ? this[row][col] : defaultValue;

        public bool Read(string path)
        {
            try
            {
                FromStrings(System.IO.File.ReadAllLines(path, Encoding));
                return true;
            }
            catch (Exception ex)
            {
                Err.Common.SetErr(ex);
                return false;
            }
        }

        public bool Read(System.IO.FileInfo file) => Read(file.FullName);

        /// <summary>Writes the rows; append adds them to the end of an existing file</summary>
        public bool Write(string path, bool append = false)
        {
            try
            {
                var lines = ToStrings();
                if (append) System.IO.File.AppendAllLines(path, lines, Encoding);
                else System.IO.File.WriteAllLines(path, lines, Encoding);
                return true;
            }
            catch (Exception ex)
            {
                Err.Common.SetErr(ex);
                return false;
            }
        }

        public List<string> ToStrings() => this.Select(row => string.Join(",", row.Select(Quote))).ToList();

        private static string Quote(string cell) =>
            cell != null && (cell.Contains(",") || cell.Contains("\"") || cell.Contains("\n")) ? "\"" + cell.Replace("\"", "\"\"") + "\"" : cell ?? "";

        /// <summary>Replaces the rows by those of the lines (a quoted cell may run over lines)</summary>
        public void FromStrings(IEnumerable<string> lines)
        {
            Clear();
            List<string> row = null;
            var cell = new StringBuilder();
            var quoted = false;
            foreach (var line in lines)
            {
                if (!quoted) row = Add(); else cell.Append('\n');
                for (var i = 0; i < line.Length; i++)
                {
                    var c = line[i];
                    if (quoted)
                    {
                        if (c == '"' && i + 1 < line.Length && line[i + 1] == '"') { cell.Append('"'); i++; }
                        else if (c == '"') quoted = false;
                        else cell.Append(c);
                    }
                    else if (c == '"') quoted = true;
                    else if (c == ',') { row.Add(cell.ToString()); cell.Clear(); }
                    else cell.Append(c);
                }
                if (!quoted) { row.Add(cell.ToString()); cell.Clear(); }
            }
            if (quoted && row != null) row.Add(cell.ToString());
            if (BracketMode == CsvBracketMode.Remove)
                foreach (var r in this) for (var i = 0; i < r.Count; i++) r[i] = r[i].Replace("\"", "");
        }
    }

    /// <summary>How the quotes of a read CSV's cells are taken</summary>
    public enum CsvBracketMode
    {
        /// <summary>A quoted cell may hold commas and doubled quotes, which stand for one quote</summary>
        Allow,
        /// <summary>As Allow, and the quotes left in the cells are dropped</summary>
        Remove,
    }

    /// <summary>Short way to make a key/value pair</summary>
    public static class KeyValuePair
    {
        public static KeyValuePair<TKey, TValue> New<TKey, TValue>(TKey key, TValue value) => new KeyValuePair<TKey, TValue>(key, value);
    }

    /// <summary>More extensions of sequences</summary>
    public static class IEnumerableMixIn
    {
        public static void ForEach<T>(this IList<T> items, System.Action<int, T> action)
        {
            for (var i = 0; i < items.Count; i++) action(i, items[i]);
        }

        public static TimeSpan Sum<T>(this IEnumerable<T> items, Func<T, TimeSpan> selector) =>
            items.Aggregate(TimeSpan.Zero, (sum, x) => sum + selector(x));

        /// <summary>Binary search by a comparer that gives 0 for the item sought; the index or -1</summary>
        public static int BinarySearch<T>(this IList<T> items, Func<T, int> compare)
        {
            int lo = 0, hi = items.Count - 1;
            while (lo <= hi)
            {
                var mid = (lo + hi) / 2;
                var c = compare(items[mid]);
                if (c == 0) return mid;
                if (c < 0) lo = mid + 1; else hi = mid - 1;
            }
            return -1;
        }
    }

    public static class ColorHtmlMixIn
    {
        /// <summary>"#RRGGBB"</summary>
        public static string ToHtml(this Color color) => ColorTranslator.ToHtml(Color.FromArgb(color.R, color.G, color.B));
    }
}
