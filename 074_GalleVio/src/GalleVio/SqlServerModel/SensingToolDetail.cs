using System;
using System.Collections.Generic;
using System.Linq;
using Ralvero.Common.Data;

namespace GalleVio.SqlServerModel
{
    /// <summary>
    /// What a sensing-tool setting measures: the process (machine, part, process, main program and the
    /// start of the cut it was chosen from), the selected program blocks of each path, their tool and
    /// program texts, and whether the logger measures it.
    /// </summary>
    public class SensingToolDetail : ConfigBase
    {
        public string Id { get; set; } = "";
        public string McId { get; set; } = "";
        public string Name { get; set; } = "";
        public bool IsEnabled { get; set; } = true;
        public int ToolNo { get; set; } = -1;
        public string WorkPartsNo { get; set; } = "";
        public string ProcessName { get; set; } = "";
        public string MainPrgNo { get; set; } = "";
        public DateTime ProcessStartTime { get; set; }
        public List<ProgramDetail> ProgramDetails { get; set; } = new List<ProgramDetail>();
        /// <summary>The texts of the target path's programs, by program name</summary>
        public Dictionary<string, List<string>> PrgCodes { get; set; } = new Dictionary<string, List<string>>();

        IniFlow<SensingToolDetail> Flow
        {
            get
            {
                var f = new IniFlow<SensingToolDetail>(this);
                f.Add(x => x.Id, "");
                f.Add(x => x.McId, "");
                f.Add(x => x.Name, "");
                f.Add(x => x.IsEnabled, true);
                f.Add(x => x.ToolNo, -1);
                f.Add(x => x.WorkPartsNo, "");
                f.Add(x => x.ProcessName, "");
                f.Add(x => x.MainPrgNo, "");
                f.Add(x => x.ProcessStartTime, default(DateTime));
                f.AddConfigList(() => ProgramDetails, nameof(ProgramDetails));
                f.AddDictionary(() => PrgCodes, nameof(PrgCodes));
                return f;
            }
        }

        protected override bool ReadInner(IniBase ini) => Flow.Read(ini);
        protected override bool WriteInner(IniBase ini, bool all) => Flow.Write(ini, all);

        public override void Validate()
        {
            Name = Name.Trim();
        }

        /// <summary>A setting is saved only with a name</summary>
        public void ValidateAll()
        {
            Validate();
            if (Name == "")
            {
                PipeApp.ThrowException(PipeApp.ResStr.Get(nameof(SensingToolDetail), 1));
            }
        }
    }

    /// <summary>
    /// The program blocks selected on one path: the spans the user chose, and the blocks the logger
    /// watches (the chosen ones with the valid blocks run up to two seconds before them), by program.
    /// </summary>
    public partial class ProgramDetail : ConfigBase
    {
        public List<EvlaTix.KMLib.Mc.PrgSpan> SelectedSpans { get; set; } = new List<EvlaTix.KMLib.Mc.PrgSpan>();
        public string MainPrgName { get; set; } = "";
        /// <summary>The block numbers to watch, by program name</summary>
        public Dictionary<string, List<int>> VerifiedPrgRowNoSet { get; set; } = new Dictionary<string, List<int>>();

        public ProgramDetail()
        {
        }

        public ProgramDetail(List<EvlaTix.KMLib.Mc.PrgSpan> selectedSpans, List<EvlaTix.KMLib.Mc.PrgSpan> spans, string mainPrgName)
        {
            SelectedSpans = selectedSpans.ToList();
            MainPrgName = mainPrgName;
            VerifiedPrgRowNoSet = GetValidSpans(spans).GroupBy(x => x.PrgName)
                .ToDictionary(x => x.Key, x => x.Select(y => y.BlockNo).Distinct().OrderBy(y => y).ToList());
        }

        /// <summary>The spans that ran a block of a named program</summary>
        public static List<EvlaTix.KMLib.Mc.PrgSpan> GetValidSpans(List<EvlaTix.KMLib.Mc.PrgSpan> spans)
            => spans.Where(x => string.IsNullOrEmpty(x.PrgName) == false && x.BlockNo > 0).ToList();

        IniFlow<ProgramDetail> Flow
        {
            get
            {
                var f = new IniFlow<ProgramDetail>(this);
                f.AddConfigList(() => SelectedSpans, nameof(SelectedSpans));
                f.Add(x => x.MainPrgName, "");
                f.AddDictionary(() => VerifiedPrgRowNoSet, nameof(VerifiedPrgRowNoSet));
                f.Add(x => x.PrgName, "");
                f.Add(x => x.ContainsMultiPrg, false);
                f.Add(x => x.IsMainPrg, false);
                f.Add(x => x.EstimatedTime, 0.0);
                f.Add<List<int>>(x => x.PrgRowNoList, new List<int>());
                f.Add(x => x.MainRowEndFlag, false);
                f.Add(x => x.StartIsSub, false);
                f.Add(x => x.StartPrgRowNo, 0);
                f.AddConfig(ChildConfig, nameof(ChildConfig));
                return f;
            }
        }

        protected override bool ReadInner(IniBase ini) => Flow.Read(ini);
        protected override bool WriteInner(IniBase ini, bool all) => Flow.Write(ini, all);
    }
}
