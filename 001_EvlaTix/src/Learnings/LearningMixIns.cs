using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using GalleVio;
using GalleVio.AzureDb;
using Ralvero.Common;
using Ralvero.Common.Data;

namespace EvlaTix.AbnormalDetectionAiPlugin
{
    /// <summary>The small helpers the learning wizard's pages and search call</summary>
    internal static class LearningMixIns
    {
        /// <summary>«Enabled» / «Disabled»</summary>
        public static string ToEnableStr(this bool enabled) => ViewerPlugin.ResStr.Get(nameof(LearningMixIns), enabled ? 1 : 2);

        /// <summary>Whether the machine's process ends carry a feed override (machining centers)</summary>
        public static bool SpeedOverrideSupport(this MachineMajorType type) => type.IsMc();

        /// <summary>The object's public properties for the log, each named "prefix.Name"</summary>
        public static KeyValueList<string, string> GetDumpKeyValueList(this object obj, string keyPrefix)
        {
            var list = new KeyValueList<string, string>();
            foreach (var p in obj.GetType().GetProperties().Where(x => x.GetIndexParameters().Length == 0))
            {
                list.Add($"{keyPrefix}.{p.Name}", $"{p.GetValue(obj)}");
            }
            return list;
        }

        public static string ReadAllText(this FileInfo file) => File.ReadAllText(file.FullName);

        /// <summary>The format filled with the arguments</summary>
        public static string Fmt(this string format, params object[] args) => format.FormatStr(args);

        /// <summary>The process ends left after those with no span (no start, or an end before the start)</summary>
        public static List<ProcessEnd> RemoveInvalidProcessEnd(this List<ProcessEnd> ends)
        {
            ends.RemoveAll(x => x.StartDate == default(System.DateTime) || x.EndDate < x.StartDate);
            return ends;
        }

        /// <summary>The file the user picks, starting at this one; null when cancelled</summary>
        public static FileInfo SelectReadFile(this FileInfo file, IWin32Window owner, string ext)
        {
            var path = Utils.SelectReadFile(owner, ext, file.FullName, true);
            return path.IsNullOrEmpty() ? null : new FileInfo(path);
        }

        public static string ToString(this float value, string format, string textIfNaN) => ((double)value).ToString(format, textIfNaN);

        public static T ValidateValue<T>(this ICollection<T> items, T value) => ListValidateMixIn.ValidateValue(items.ToList(), value);

        /// <summary>Every step-th item from the first</summary>
        public static IEnumerable<T> Interval<T>(this IEnumerable<T> items, int step) => items.Where((x, i) => i % System.Math.Max(1, step) == 0);

        /// <summary>The items in lists of count (the last one shorter)</summary>
        public static IEnumerable<List<T>> Buffer<T>(this IEnumerable<T> items, int count) =>
            items.Select((x, i) => (x, i)).GroupBy(x => x.i / count).Select(g => g.Select(x => x.x).ToList());

        /// <summary>The value; a null one cancels what the user began</summary>
        public static T IfNullThenCancel<T>(this T value) where T : class
        {
            if (value == null) { Ralvero.Common.Data.Err.Common.SetCancel(); Ralvero.Common.Data.Err.Common.ThrowException(); }
            return value;
        }

        public static IEnumerable<float> ToFloats(this IEnumerable<int> items) => items.Select(x => (float)x);
    }

    /// <summary>Reads a CSV file a row at a time (its cells split as Csv splits them)</summary>
    internal class CsvStreamReader : StreamReader, IEnumerable<List<string>>
    {
        public CsvStreamReader(string path) : base(path, SJis.Encoding) { }

        public new List<string> ReadLine()
        {
            var csv = new Csv();
            csv.FromStrings(new[] { base.ReadLine() });
            return csv.FirstOrDefault() ?? new List<string>();
        }

        public IEnumerator<List<string>> GetEnumerator()
        {
            while (!EndOfStream) { yield return ReadLine(); }
        }

        System.Collections.IEnumerator System.Collections.IEnumerable.GetEnumerator() => GetEnumerator();
    }
}
