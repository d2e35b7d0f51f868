/*
 * Gathers the inputs of one AI learning run: the learning config, the machine id, the items, the
 * search settings kept as raw bytes, process info and a few flags. It is stored through an
 * in-memory ini. Config, ProcessInfo and Items are nested configs. ColCount and GetCsvMinMaxsOfOk
 * work out column facts from the items, using the source type and the OK keys held in Config.
 */
using Ralvero.Common;
using Ralvero.Common.Data;
using System.Collections.Generic;
using System.Linq;

namespace GalleVio.Ai
{
    public class StartAiLearningArgs : ConfigBase
    {
        public LearningConfig Config { get; set; } = new LearningConfig();
        public string McId { get; set; } = "";
        public List<StartAiLearningArgsItem> Items { get; set; } = new List<StartAiLearningArgsItem>();
        public byte[] SearchConfigBytes { get; set; } = new byte[0];
        public PipeProcessInfo ProcessInfo { get; set; } = new PipeProcessInfo();
        public string ToolName { get; set; } = "";
        public string NormalizationParamFileText { get; set; } = "";
        public RemoteTaskId TaskId { get; set; }
        public bool IsContinue { get; set; } = false;
        public bool ExcludeDelay { get; set; } = true;
        public bool IsAutoCreated {get;set;} = false;
        /// <summary>
        /// Process counts Config.TrendInfos. The high sampling group takes the largest FileColCount
        /// among Items, or 0 when there are no items. A type that no case matches reaches
        /// Exception().
        /// </summary>
        public int ColCount => Config.SrcDataType.Switch().Case<int>(
            SrcDataType.Process, () => Config.TrendInfos.Count).Case(
            SrcDataType.Csv).Case(x => x.IsHighSamplingGroup(), () => Items.MaxOrDefault(x => x.FileColCount, 0)).Exception();

        public void SetSearchConfig(SearchConfig config)
        {
            // The search config goes into the flow as one byte array field.
            SearchConfigBytes = config.ToConfigBytes();
        }

        public SearchConfig GetSearchConfig()
        {
            // Each call returns a new object, so edits to it are saved only after they are passed
            // back through SetSearchConfig.
            SearchConfig config = new SearchConfig();
            config.FromConfigBytes(SearchConfigBytes);
            return config;
        }

        public List<(double, double)> GetCsvMinMaxsOfOk()
        {
            // Only items whose Key is listed in Config.OkItemKeys count toward the ranges.
            IEnumerable<StartAiLearningArgsItem> minMaxsSrc = Items.Where(x => Config.OkItemKeys.Contains(x.Key));
            List<List<(double, double)>> minMaxs = minMaxsSrc.ToList(x => x.GetCsvMinMaxs());
            if (minMaxs.IsNullOrEmpty()) return new List<(double, double)>();

            // The column count comes from the first list, so longer lists lose their extra
            // columns. Example: one item with column 0 at (1, 5) and another at (-2, 3) gives (-2,
            // 5). A column where no entry is present and passes IsValue becomes 0.
            return minMaxs.First().Count.Times(i =>
            {
                //最大値=全部の最大値の中の最大値(最小値の最大値ではない)
                double max = minMaxs.Where(x => x.ContainsIndex(i) && x[i].Item2.IsValue()).MaxOrDefault(
                    x => x[i].Item2, 0);
                //最小値=全部の最小値の中の最小値(最大値の中の最小値ではない)
                double min = minMaxs.Where(x => x.ContainsIndex(i) && x[i].Item1.IsValue()).MinOrDefault(
                    x => x[i].Item1, 0);
                return (min, max);
            });
        }

        protected override IniBase CreateIni(string path)
        {
            // Reading and writing go through an IniOnMemory built for the given path.
            return new IniOnMemory(path);
        }

        /// <summary>
        /// TaskId is not added to this flow, so it is never read or written with the rest of the
        /// settings.
        /// </summary>
        IniFlow<StartAiLearningArgs> Flow
        {
            get
            {
                IniFlow<StartAiLearningArgs> flow = new IniFlow<StartAiLearningArgs>(this);
                flow.AddConfig(Config, "Config");
                flow.Add(x => x.McId, "");
                flow.AddChildConfigList(Items, "Items");
                flow.Add(x => x.SearchConfigBytes, new byte[0]);
                flow.AddConfig(ProcessInfo, "ProcessInfo");
                flow.Add(x => x.ToolName, "");
                flow.Add(x => x.NormalizationParamFileText, "");
                flow.Add(x => x.IsContinue, false);
                flow.Add(x => x.ExcludeDelay, true);
                flow.Add(x => x.IsAutoCreated, false);

                return flow;
            }
        }

        protected override bool ReadInner(IniBase ini)
        {
            return Flow.Read(ini);
        }

        protected override bool WriteInner(IniBase ini, bool all)
        {
            return Flow.Write(ini, all);
        }
    }
}
