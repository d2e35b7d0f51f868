// Stand-in for the Windows Update Agent COM server (WUApiLib coclasses UpdateSession and
// UpdateCollection), which Mono cannot create. Compiled into WindowsUpdateLib (part 010), since the
// embedded WUApiLib interfaces it implements cannot cross an assembly boundary.
// The updates are the rows of a tab-separated data file, windows-updates.tsv, in the stand-in
// folder (StandInFolder.cs); a missing file is first copied from the sample beside the program.
// Its first line names the columns (Title, Type, AutoSelectOnWebSites, IsDownloaded, IsInstalled,
// RebootRequired); a download or install writes 1 into the rows' columns.
using System;
using System.Collections;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Runtime.InteropServices;
using WUApiLib;

namespace WindowsComStandIns {
    /// <summary>
    /// The data file of the updates: a header line, then one tab-separated row per update.
    /// </summary>
    static class WindowsUpdateStore {
        internal const string FileName = "windows-updates.tsv";

        internal static string FilePath {
            get {
                var path = Path.Combine(StandInFolder.Path, FileName);
                var sample = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, FileName);
                if (!File.Exists(path) && File.Exists(sample)) File.Copy(sample, path);
                return path;
            }
        }

        internal static List<Dictionary<string, string>> Load(out string[] columns) {
            var lines = File.Exists(FilePath) ? File.ReadAllLines(FilePath).Where(x => x.Trim().Length > 0).ToArray() : new string[0];
            columns = lines.Length > 0 ? lines[0].Split('\t') : new string[0];
            var names = columns;
            return lines.Skip(1).Select(line => {
                var cells = line.Split('\t');
                return names.Select((name, i) => new { name, value = i < cells.Length ? cells[i] : "" })
                    .ToDictionary(x => x.name, x => x.value, StringComparer.OrdinalIgnoreCase);
            }).ToList();
        }

        /// <summary>
        /// Sets the column to 1 in the rows of the given titles that pass the filter, and returns
        /// how many rows it set.
        /// </summary>
        internal static int Mark(IEnumerable<string> titles, string column, Func<Dictionary<string, string>, bool> filter) {
            var rows = Load(out var columns);
            var set = new HashSet<string>(titles);
            var marked = rows.Where(row => set.Contains(row["Title"]) && filter(row)).ToList();
            marked.ForEach(row => row[column] = "1");
            File.WriteAllLines(FilePath, new[] { string.Join("\t", columns) }
                .Concat(rows.Select(row => string.Join("\t", columns.Select(c => row[c])))));
            return marked.Count;
        }

        internal static bool IsSet(Dictionary<string, string> row, string column) =>
            row.TryGetValue(column, out var value) && value.Trim() == "1";
    }

    [ProgId("Microsoft.Update.Session")]
    public class UpdateSessionStandIn : UpdateSession {
        public IUpdateSearcher CreateUpdateSearcher() => new UpdateSearcherStandIn();
        public IUpdateDownloader CreateUpdateDownloader() => new UpdateDownloaderStandIn();
        public IUpdateInstaller CreateUpdateInstaller() => new UpdateInstallerStandIn();
    }

    [ProgId("Microsoft.Update.UpdateColl")]
    public class UpdateCollectionStandIn : UpdateCollection {
        readonly List<IUpdate> items = new List<IUpdate>();
        public int Count => items.Count;
        public int Add(IUpdate value) { items.Add(value); return items.Count - 1; }
        public IEnumerator GetEnumerator() => items.GetEnumerator();
        internal IEnumerable<string> Titles => items.Select(x => x.Title);
    }

    class UpdateStandIn : IUpdate {
        internal UpdateStandIn(Dictionary<string, string> row) { Title = row["Title"]; IsDownloaded = WindowsUpdateStore.IsSet(row, "IsDownloaded"); }
        public string Title { get; }
        public bool IsDownloaded { get; }
    }

    /// <summary>
    /// Keeps the rows whose columns equal every Name=Value pair of the criteria ("and" only).
    /// </summary>
    class UpdateSearcherStandIn : IUpdateSearcher {
        public ISearchResult Search(string criteria) {
            var rows = WindowsUpdateStore.Load(out var columns);
            var conditions = criteria.Split(new[] { " and " }, StringSplitOptions.RemoveEmptyEntries).Select(x => x.Split('='))
                .Select(x => new { name = x[0].Trim(), value = x[1].Trim().Trim('\'') }).ToList();
            foreach (var unknown in conditions.Where(x => !columns.Contains(x.name, StringComparer.OrdinalIgnoreCase))) {
                throw new COMException("Unknown search criterion " + unknown.name);
            }
            var updates = new UpdateCollectionStandIn();
            foreach (var row in rows.Where(row => conditions.All(x => row[x.name].Trim() == x.value))) {
                updates.Add(new UpdateStandIn(row));
            }
            return new SearchResultStandIn { Updates = updates };
        }
    }

    class SearchResultStandIn : ISearchResult {
        public UpdateCollection Updates { get; set; }
    }

    class UpdateDownloaderStandIn : IUpdateDownloader {
        public UpdateCollection Updates { get; set; }
        public IDownloadResult Download() {
            var downloaded = WindowsUpdateStore.Mark(((UpdateCollectionStandIn)Updates).Titles, "IsDownloaded", row => true);
            return new ResultStandIn { ResultCode = downloaded == 0 ? OperationResultCode.orcFailed : OperationResultCode.orcSucceeded };
        }
    }

    /// <summary>
    /// Installs the downloaded updates of the collection; a restart is required when one of
    /// them has RebootRequired=1.
    /// </summary>
    class UpdateInstallerStandIn : IUpdateInstaller {
        public UpdateCollection Updates { get; set; }
        public IInstallationResult Install() {
            var titles = ((UpdateCollectionStandIn)Updates).Titles.ToList();
            var installed = WindowsUpdateStore.Mark(titles, "IsInstalled", row => WindowsUpdateStore.IsSet(row, "IsDownloaded"));
            var reboot = WindowsUpdateStore.Load(out _).Any(row => titles.Contains(row["Title"]) && WindowsUpdateStore.IsSet(row, "IsInstalled") && WindowsUpdateStore.IsSet(row, "RebootRequired"));
            return new ResultStandIn {
                RebootRequired = reboot,
                ResultCode = installed == titles.Count ? OperationResultCode.orcSucceeded
                    : installed > 0 ? OperationResultCode.orcSucceededWithErrors : OperationResultCode.orcFailed,
            };
        }
    }

    class ResultStandIn : IDownloadResult, IInstallationResult {
        public OperationResultCode ResultCode { get; set; }
        public bool RebootRequired { get; set; }
    }
}
