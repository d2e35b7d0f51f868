using System;
using System.Collections.Generic;
using System.Globalization;
using System.IO;
using System.Linq;
using Ralvero.Common;
using Ralvero.Common.Data;
using EvlaTix.KMLib.Enums;
using EvlaTix.KMLib.Mc;
using EvlaTix.KMLib.Operation;
using EvlaTix.KMLib.ToolRelated;

namespace EvlaTix.KMLib.Work
{
    /// <summary>
    /// Where the server keeps a cut's recording: one folder per machine and cut start,
    /// "CutResults/{mcId}/{yyyyMMdd}/{yyyyMMdd_HHmmss}/", holding
    /// General.ini (the cut, its main program, each path's program blocks as [Path{p}\Span{i}] and tools as [Path{p}\Tool{i}]),
    /// Path{p}.csv (each path's trends: a header of trend keys, then one line of values per sample, a list trend's values split by ';'),
    /// Prg/{p}_{program}.txt (program texts), Tools.ini (the machine's tool data), Fft/{kind}.csv (FFT data), and the quality
    /// data Quality.xlsx.
    /// </summary>
    public static class CutResultFile
    {
        public const string GeneralFileName = "General.ini";
        public const string ToolsFileName = "Tools.ini";
        public const string QualityDataFileName = "Quality.xlsx";

        public static string GetRootDir(string mcId, DateTime beginDate) => $"CutResults/{mcId}/{beginDate:yyyyMMdd}/{beginDate:yyyyMMdd_HHmmss}";

        public static string GetGeneralPath(string mcId, DateTime beginDate) => GetRootDir(mcId, beginDate) + "/" + GeneralFileName;

        public static string GetTrendPath(string mcId, DateTime beginDate, int pathIndex) => GetRootDir(mcId, beginDate) + $"/Path{pathIndex}.csv";

        /// <summary>The cut's FFT csv file of the kind (FftCsv, FftCsv2)</summary>
        public static string GetFftCsvPath(string mcId, DateTime beginDate, CutResultTrendType type) => GetRootDir(mcId, beginDate) + $"/Fft/{type}.csv";

        public static string GetPrgPath(string mcId, DateTime beginDate, int pathIndex, string prgName) => GetRootDir(mcId, beginDate) + $"/Prg/{pathIndex}_{prgName}.txt";

        /// <summary>The server path of the cut's quality data; "" when the server has none</summary>
        public static string GetQualityDataPath(string mcId, DateTime beginDate)
        {
            var path = GetRootDir(mcId, beginDate) + "/" + QualityDataFileName;
            return FileCache.Default.GetFile(path) == null ? "" : path;
        }
    }

    /// <summary>
    /// Reads the recording of the cut that began at the given time (see CutResultFile) into a
    /// CutResult, through the file cache (from the server when not here yet).
    /// </summary>
    public class CutResultFileReader : IDisposable
    {
        public DateTime ProcessBeginDate { get; }
        readonly FileCache cache;
        /// <summary>Why the last read failed</summary>
        public string LastErrMsg { get; private set; } = "";

        public CutResultFileReader(DateTime processBeginDate) : this(processBeginDate, FileCache.Default)
        {
        }

        public CutResultFileReader(DateTime processBeginDate, FileCache cache)
        {
            ProcessBeginDate = processBeginDate;
            this.cache = cache;
        }

        public void Dispose()
        {
        }

        /// <summary>
        /// Reads the cut's general part only: its times, path count, main program and part.
        /// checkPath: a target path that the recording does not hold fails the read.
        /// </summary>
        public bool ReadGeneralOnly(ICutResult result, string mcId, bool checkPath = false) => Read(result, mcId, checkPath, false);

        /// <summary>Reads all of the cut: the general part, each path's program blocks and trends, the programs, the tools, its high-speed sampling measurements and whether it holds FFT data</summary>
        public bool ReadAll(ICutResult result, string mcId, bool checkPath = false) => Read(result, mcId, checkPath, true);

        bool Read(ICutResult result, string mcId, bool checkPath, bool all)
        {
            try
            {
                var generalPath = cache.GetFile(CutResultFile.GetGeneralPath(mcId, ProcessBeginDate));
                if (generalPath == null)
                {
                    return Fail($"No cut result of {mcId} at {ProcessBeginDate:yyyy/MM/dd HH:mm:ss}");
                }
                int pathCount;
                using (var ini = new IniOnMemory(generalPath))
                {
                    ini.Section = "General";
                    result.BeginDate = ini.GetValue("BeginDate", ProcessBeginDate);
                    result.EndDate = ini.GetValue("EndDate", result.BeginDate);
                    result.TrendInterval = ini.GetValue("TrendInterval", 100d);
                    pathCount = ini.GetValue("PathCount", 1);
                    var info = result.MainPgInfo;
                    info.McInfo = result.Mc;
                    info.Date = result.BeginDate;
                    info.Name = ini.GetValue("MainPrgName", "");
                    info.MainPrgNo = ini.GetValue("MainPrgNo", 0);
                    info.ProcessName = ini.GetValue("ProcessName", "");
                    info.PartCode = ini.GetValue("PartCode", "");
                    info.PartName = ini.GetValue("PartName", "");
                    info.Material = ini.GetValue("Material", "");
                    if (checkPath && (result.TargetPathNo < 0 || result.TargetPathNo >= pathCount))
                    {
                        return Fail($"The cut result has no path {result.TargetPathNo + 1}");
                    }
                    ini.Section = "";
                    result.PathResults.Clear();
                    result.PrgCodes.Clear();
                    for (int p = 0; p < pathCount; p++)
                    {
                        var path = new PathResult { PathIndex = p, Cut = result };
                        result.PathResults.Add(path);
                        result.PrgCodes.Add(new PathPrgCodes());
                        if (all && ReadSpans(ini, path).Not())
                        {
                            return Fail($"The program blocks of path {p + 1} cannot be read");
                        }
                    }
                }
                if (all)
                {
                    for (int p = 0; p < pathCount; p++)
                    {
                        ReadTrends(mcId, result.PathResults[p]);
                        ReadPrgCodes(mcId, p, result);
                    }
                    if (result is CutResult measured)
                    {
                        measured.HighSamplingMeasInfos = HighSamplingMeasInfos.Read(cache, mcId, result.BeginDate);
                        measured.SetFftCsvEnabled(() => CutResultTrendTypeMixIn.FftCsvs.Any(x => cache.GetFile(CutResultFile.GetFftCsvPath(mcId, ProcessBeginDate, x)) != null));
                    }
                    var toolsPath = cache.GetFile(CutResultFile.GetRootDir(mcId, ProcessBeginDate) + "/" + CutResultFile.ToolsFileName);
                    if (toolsPath != null && result is CutResult cut)
                    {
                        var tools = new Tools();
                        if (tools.Read(toolsPath))
                        {
                            cut.Tools = tools;
                        }
                    }
                }
                return true;
            }
            catch (Exception ex)
            {
                return Fail(ex.Message);
            }
        }

        static bool ReadSpans(IniBase ini, PathResult path)
        {
            ini.Section = $"Path{path.PathIndex}";
            var count = ini.GetValue("SpanCount", 0);
            for (int i = 0; i < count; i++)
            {
                var span = new PrgSpan();
                if (span.ReadChild(ini, $"Span{i}").Not())
                {
                    return false;
                }
                path.PrgSpans.Add(span);
            }
            // The tools used: [Path{p}\Tool{i}] ToolNo, BeginDate, EndDate (the tool cuts over its span)
            ini.Section = $"Path{path.PathIndex}";
            var tools = ini.GetValue("ToolSpanCount", 0);
            for (int i = 0; i < tools; i++)
            {
                var tool = new ToolSpan { Path = path };
                ini.DoChild($"Tool{i}", () =>
                {
                    tool.ToolNo = ini.GetValue("ToolNo", 0);
                    tool.BeginDate = ini.GetValue("BeginDate", default(DateTime));
                    tool.EndDate = ini.GetValue("EndDate", default(DateTime));
                });
                tool.CutSpans.Add(new CutSpan { BeginDate = tool.BeginDate, EndDate = tool.EndDate });
                path.ToolSpans.Add(tool);
            }
            return true;
        }

        void ReadTrends(string mcId, PathResult path)
        {
            var file = cache.GetFile(CutResultFile.GetTrendPath(mcId, ProcessBeginDate, path.PathIndex));
            if (file == null)
            {
                return;
            }
            var lines = File.ReadAllLines(file).Where(x => x.Trim() != "").ToList();
            if (lines.Any().Not())
            {
                return;
            }
            var infos = lines[0].Split(',').Select(ParseTrendKey).ToList();
            var rows = lines.Skip(1).Select(x => x.Split(',')).ToList();
            for (int c = 0; c < infos.Count; c++)
            {
                var cells = rows.Select(x => c < x.Length ? x[c] : "").ToList();
                // A column of values split by ';' is a trend of lists (e.g. the modal G codes of each sample)
                if (cells.Any(x => x.Contains(';')))
                {
                    path.ListValueTrends[infos[c].TrendType.Value] = cells.Select(x => x.Split(';').Select(v => float.Parse(v, CultureInfo.InvariantCulture)).ToList()).ToList();
                    continue;
                }
                path.ListTrends[infos[c]] = cells.Select(x => double.TryParse(x, NumberStyles.Float, CultureInfo.InvariantCulture, out var v) ? v : double.NaN).ToList();
            }
        }

        /// <summary>"CutForce" or "Kind_axis_address" (CutResultTrendInfo.Key), optionally followed by ":name:unit" (the recorded trend's name)</summary>
        static CutResultTrendInfo ParseTrendKey(string cell)
        {
            var named = cell.Split(':');
            var key = named[0];
            var parts = key.Trim().Split('_');
            // A kind whose own name holds '_' (Modal_F_MPM) is taken whole
            var whole = Enum.TryParse(key.Trim(), true, out CutResultTrendType type);
            var info = new CutResultTrendInfo(whole ? type : (CutResultTrendType)Enum.Parse(typeof(CutResultTrendType), parts[0], true));
            if (whole.Not() && parts.Length >= 3)
            {
                info.AddAxisIndex = int.Parse(parts[1], CultureInfo.InvariantCulture);
                info.PmcAddressIndex = int.Parse(parts[2], CultureInfo.InvariantCulture);
            }
            info.Name = named.ElementAtOrDefault(1)?.Trim() ?? "";
            info.Unit = named.ElementAtOrDefault(2)?.Trim() ?? "";
            return info;
        }

        /// <summary>Reads the cut's recording of a high-speed sampling measurement ("HighSampling/{condition id}.csv", as Path{p}.csv) into its target path</summary>
        public bool ReadHighSamplingData(CutResult result, HighSamplingMeasInfo measInfo)
        {
            var file = cache.GetFile(CutResultFile.GetRootDir(measInfo.McId, ProcessBeginDate) + $"/HighSampling/{measInfo.CondId}.csv");
            if (file == null)
            {
                return Fail($"No high sampling data {measInfo.CondId} of {measInfo.McId} at {ProcessBeginDate:yyyy/MM/dd HH:mm:ss}");
            }
            var lines = File.ReadAllLines(file).Where(x => x.Trim() != "").ToList();
            var hs = new HighSamplingResult { Info = measInfo };
            var infos = lines[0].Split(',').Select(ParseTrendKey).ToList();
            var rows = lines.Skip(1).Select(x => x.Split(',')).ToList();
            for (int c = 0; c < infos.Count; c++)
            {
                hs.Add(infos[c], rows.Select(x => c < x.Length && float.TryParse(x[c], NumberStyles.Float, CultureInfo.InvariantCulture, out var v) ? v : float.NaN).ToList());
            }
            result.TargetPathResult.HighSamplingResult = hs;
            return true;
        }

        /// <summary>
        /// Reads the cut's FFT csv files (CutResultFile.GetFftCsvPath) into its target path's list trends of their kinds:
        /// each line of a file is a row of the trend, the first the frequencies (Hz), each other one spectrum. A kind
        /// without a file gets no rows; a cut without any fails.
        /// </summary>
        public bool ReadCsvFftData(CutResult result, string mcId)
        {
            var read = false;
            foreach (var type in CutResultTrendTypeMixIn.FftCsvs)
            {
                var file = cache.GetFile(CutResultFile.GetFftCsvPath(mcId, ProcessBeginDate, type));
                result.TargetPathResult.ListValueTrends[type] = file == null ? new List<List<float>>() : File.ReadAllLines(file).Where(x => x.Trim() != "")
                    .Select(x => x.Split(',').Select(v => float.Parse(v, CultureInfo.InvariantCulture)).ToList()).ToList();
                read |= file != null;
            }
            return read || Fail($"No FFT data of {mcId} at {ProcessBeginDate:yyyy/MM/dd HH:mm:ss}");
        }

        void ReadPrgCodes(string mcId, int pathIndex, ICutResult result)
        {
            var names = result.PathResults[pathIndex].PrgSpans.Select(x => x.PrgName).Append(result.MainPgInfo.Name)
                .Where(x => x.IsNullOrEmpty().Not()).Distinct();
            foreach (var name in names)
            {
                var file = cache.GetFile(CutResultFile.GetPrgPath(mcId, ProcessBeginDate, pathIndex, name));
                if (file != null)
                {
                    result.PrgCodes[pathIndex][name] = new McPrgCode(File.ReadAllLines(file).ToList());
                }
            }
        }

        bool Fail(string msg)
        {
            LastErrMsg = msg;
            return false;
        }
    }
}
