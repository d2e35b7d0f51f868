using System.Collections.Generic;
using System.Linq;
using Ralvero.Common.Data;

namespace GalleVio.SqlServerModel
{
    /// <summary>
    /// The measuring detail of one selected path of a high-speed sampling setting: whether it is used, where the
    /// measuring starts and ends, and the programs whose blocks start and end it.
    /// </summary>
    public class ProgramDetailChildConfig : ConfigBase
    {
        public bool IsEnabled { get; set; }
        public HighSpeedingSamplingMeasStartType StartType { get; set; }
        public HighSpeedingSamplingMeasEndType EndType { get; set; }
        /// <summary>The measuring time [s] (with a program-out end, the longest time)</summary>
        public int EndTime { get; set; } = 1;
        /// <summary>The longest time [s] of a program-out end; 0 or less for none</summary>
        public int LimitTimeForPgOut { get; set; }
        public bool NonTargetIsEnd { get; set; }
        public List<DetailMeasPrgInfo> PrgInfos { get; set; } = new List<DetailMeasPrgInfo>();

        IniFlow<ProgramDetailChildConfig> Flow
        {
            get
            {
                var f = new IniFlow<ProgramDetailChildConfig>(this);
                f.Add(x => x.IsEnabled, false);
                f.Add(x => x.StartType, HighSpeedingSamplingMeasStartType.BeforeStartRow);
                f.Add(x => x.EndType, HighSpeedingSamplingMeasEndType.Time);
                f.Add(x => x.EndTime, 1);
                f.Add(x => x.LimitTimeForPgOut, 0);
                f.Add(x => x.NonTargetIsEnd, false);
                f.AddConfigList(() => PrgInfos, nameof(PrgInfos));
                return f;
            }
        }

        protected override bool ReadInner(IniBase ini) => Flow.Read(ini);
        protected override bool WriteInner(IniBase ini, bool all) => Flow.Write(ini, all);

        /// <summary>Whether nothing was changed from a new config</summary>
        public bool IsDefault() => Equals(new ProgramDetailChildConfig());

        public override void Validate()
        {
            if (EndTime < 1) EndTime = 1;
            PrgInfos.ForEach(x => x.Validate());
        }
    }

    /// <summary>A program measured by a path's detail: its preparation, start and end blocks</summary>
    public class DetailMeasPrgInfo : ConfigBase
    {
        public string PrgName { get; set; } = "";
        public bool MeasEnabled { get; set; }
        public bool IsMainPg { get; set; }
        public int MeasPreparationBlock { get; set; } = 1;
        public int StartBlock { get; set; } = 1;
        public int EndBlock { get; set; } = 1;

        IniFlow<DetailMeasPrgInfo> Flow
        {
            get
            {
                var f = new IniFlow<DetailMeasPrgInfo>(this);
                f.Add(x => x.PrgName, "");
                f.Add(x => x.MeasEnabled, false);
                f.Add(x => x.IsMainPg, false);
                f.Add(x => x.MeasPreparationBlock, 1);
                f.Add(x => x.StartBlock, 1);
                f.Add(x => x.EndBlock, 1);
                return f;
            }
        }

        protected override bool ReadInner(IniBase ini) => Flow.Read(ini);
        protected override bool WriteInner(IniBase ini, bool all) => Flow.Write(ini, all);

        /// <summary>The end block is not before the start block, nor the start block before the preparation one</summary>
        public override void Validate()
        {
            StartBlock = System.Math.Max(StartBlock, 1);
            MeasPreparationBlock = System.Math.Min(System.Math.Max(MeasPreparationBlock, 1), StartBlock);
            EndBlock = System.Math.Max(EndBlock, StartBlock);
        }
    }

    public partial class ProgramDetail
    {
        /// <summary>The measuring detail of this path (high-speed sampling)</summary>
        public ProgramDetailChildConfig ChildConfig { get; set; } = new ProgramDetailChildConfig();

        /// <summary>Whether the spans ran more than one program</summary>
        public static bool ContainsMultiplePrg(List<EvlaTix.KMLib.Mc.PrgSpan> spans) =>
            spans.Select(x => x.PrgName).Distinct().Count() > 1;
    }
}
