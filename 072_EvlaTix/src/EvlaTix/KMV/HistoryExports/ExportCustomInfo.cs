using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using Ralvero.Common.Data;
using EvlaTix.KMV.DataSources;
using EvlaTix.KMV.Enums;

namespace EvlaTix.KMV.HistoryExports
{
    /// <summary>
    /// One custom export: its kind, output file, the columns written (each on or off, with its own
    /// header) and when it was last written.
    /// </summary>
    public class ExportCustomInfo : ConfigBase
    {
        IniFlow<ExportCustomInfo> Flow { get; }

        public bool Enabled { get; set; }
        public HistoryExportType TargetType { get; set; }
        public string OutputPath { get; set; } = "";
        public DateTime OutPutTime { get; set; }
        /// <summary>The kind's columns by property name, in their order</summary>
        public Dictionary<string, ExportCustomColumnInfo> CustomColumns { get; } = new Dictionary<string, ExportCustomColumnInfo>();

        public ExportCustomInfo()
        {
            Flow = new IniFlow<ExportCustomInfo>(this);
            Flow.Add(x => x.Enabled, false);
            Flow.Add(x => x.TargetType, HistoryExportType.Alarm);
            Flow.Add(x => x.OutputPath, "");
            Flow.Add(x => x.OutPutTime, DateTime.MinValue);
            Flow.AddChildConfigDictionary(CustomColumns, "Columns");
        }

        protected override bool ReadInner(IniBase ini) => Flow.Read(ini);

        protected override bool WriteInner(IniBase ini, bool all) => Flow.Write(ini, all);

        public string DataName => TargetType.Name();
        public string OutputFileName => Path.GetFileName(ConvertRealOutputPath(OutputPath));
        public int OutColumnNum => CustomColumns.Values.Count(x => x.Out);
        /// <summary>The name of the export in messages: its kind and its file</summary>
        public string UniqueStr => $"{DataName} ({OutputFileName})";

        /// <summary>
        /// The kind's columns: all of them, each written under its own header (fullReset), or the
        /// present ones kept and the kind's new ones added.
        /// </summary>
        public void RefreshColumns(bool fullReset)
        {
            var infos = TargetType.GetGridDisplayInfos();
            var old = fullReset ? new Dictionary<string, ExportCustomColumnInfo>() : CustomColumns.ToDictionary(x => x.Key, x => x.Value);
            CustomColumns.Clear();
            foreach (var info in infos.Where(x => CustomColumns.ContainsKey(x.DisplayProperty).Not()))
                CustomColumns.Add(info.DisplayProperty, old.ValueOrDefault(info.DisplayProperty, new ExportCustomColumnInfo { Out = true, OutHeaderName = info.Header.ReplaceCRLF(" ") }));
        }

        /// <summary>Throws with its message when the export can't be kept: no file, no column, or a file another export writes</summary>
        public void CheckValidate(HistoryExportCustomConfig config, bool isEditMode)
        {
            if (OutputPath.IsNullOrWhiteSpace()) Program.ThrowException(ResStr(1));
            if (OutColumnNum <= 0) Program.ThrowException(ResStr(2));
            // The export being edited is in the list itself with its own file
            if (config.CustomInfos.Count(x => ConvertRealOutputPath(x.OutputPath) == ConvertRealOutputPath(OutputPath)) > (isEditMode ? 1 : 0)) Program.ThrowException(ResStr(3));
        }

        /// <summary>The path as the file system takes it: environment variables expanded, either separator</summary>
        public static string ConvertRealOutputPath(string path)
            => Environment.ExpandEnvironmentVariables(path ?? "").Replace('\\', Path.DirectorySeparatorChar);

        /// <summary>The columns written, with the headers they are written under</summary>
        public List<GridDisplayInfo> GetCustomGridDisplayInfos()
        {
            var infos = TargetType.GetGridDisplayInfos().ToDictionary(x => x.DisplayProperty);
            return CustomColumns.Where(x => x.Value.Out && infos.ContainsKey(x.Key)).Select(x =>
            {
                var src = infos[x.Key];
                return new GridDisplayInfo { DisplayProperty = src.DisplayProperty, Header = x.Value.OutHeaderName ?? src.Header, Width = src.Width, Format = src.Format, IsDisplay = true };
            }).ToList();
        }

        /// <summary>The columns written (property name → header), for writers outside this library</summary>
        public Dictionary<string, string> GetRemapInfos() => GetCustomGridDisplayInfos().ToDictionary(x => x.DisplayProperty, x => x.Header);

        /// <summary>The header row and one row a record, of the columns written (none when no record)</summary>
        public List<List<string>> ConvertDataFromColumnsBaseList(List<ColumnsBase> datas)
        {
            var result = new List<List<string>>();
            if (datas.Any().Not()) return result;
            var infos = GetCustomGridDisplayInfos();
            result.Add(infos.Select(x => x.Header).ToList());
            result.AddRange(datas.Select(data => infos.Select(info => data.ValueString(info)).ToList()));
            return result;
        }

        static string ResStr(int no) => Program.ResStr.Get(nameof(HistoryExportCustomConfig), no);
    }

    /// <summary>One column of a custom export: written or not, and its header</summary>
    public class ExportCustomColumnInfo : ConfigBase
    {
        IniFlow<ExportCustomColumnInfo> Flow { get; }

        public bool Out { get; set; }
        public string OutHeaderName { get; set; } = "";

        public ExportCustomColumnInfo()
        {
            Flow = new IniFlow<ExportCustomColumnInfo>(this);
            Flow.Add(x => x.Out, false);
            Flow.Add(x => x.OutHeaderName, "");
        }

        protected override bool ReadInner(IniBase ini) => Flow.Read(ini);

        protected override bool WriteInner(IniBase ini, bool all) => Flow.Write(ini, all);
    }
}
