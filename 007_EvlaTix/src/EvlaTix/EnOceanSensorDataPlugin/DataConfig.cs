using System;
using System.Collections.Generic;
using System.Linq;
using Ralvero.Common.Data;
using EvlaTix.KMLib.Enums;
using EvlaTix.KMLib.ShareConfigs;

namespace EvlaTix.EnOceanSensorDataPlugin
{
    /// <summary>What the graph shows of the range: the days' sum, their average, or every day apart</summary>
    public enum GraphType
    {
        Total,
        Average,
        AllDays,
    }

    /// <summary>How one sensor trend is drawn</summary>
    public class GraphItemConfig
    {
        public CutResultTrendType TrendType { get; set; }

        public bool Visible { get; set; }

        public GraphItemConfig Clone() => (GraphItemConfig)MemberwiseClone();
    }

    /// <summary>
    /// The sensor data screen's settings: the machine, the days (DateFrom to DateTo, at most MaxDay) and the
    /// trends shown; also the screen's share file (plug-in id 9444FB28-…).
    /// </summary>
    public class DataConfig : DataShareConfigBase
    {
        public const string ShareConfigGuid = "9444FB28-DF4C-465F-948E-8FBDA101C774";

        protected override string DefaultPluginGuid => ShareConfigGuid;

        public override string FileNameHeader => "EnOceanSensorData";

        public string McId { get; set; } = "";

        public DateTime DateFrom { get; set; } = DateTime.Today;

        public DateTime DateTo { get; set; } = DateTime.Today;

        /// <summary>The most days one reading covers</summary>
        public int MaxDay => 31;

        public bool DateIsValid => DateFrom <= DateTo && (DateTo - DateFrom).Days < MaxDay;

        /// <summary>Each trend's drawing, for every trend</summary>
        public Dictionary<CutResultTrendType, GraphItemConfig> Graph { get; } =
            EnumMixIn.GetAll<CutResultTrendType>().Distinct().ToDictionary(x => x, x => new GraphItemConfig { TrendType = x });

        /// <summary>The trends shown, as written to the file</summary>
        string VisibleTrends
        {
            get => Graph.Values.Where(x => x.Visible).Select(x => x.TrendType.ToString()).JoinStr(",");
            set
            {
                var names = new HashSet<string>((value ?? "").Split(','));
                foreach (var item in Graph.Values) item.Visible = names.Contains(item.TrendType.ToString());
            }
        }

        IniFlow<DataConfig> Flow
        {
            get
            {
                var flow = new IniFlow<DataConfig>(this);
                flow.Add(x => x.McId, "");
                flow.Add(x => x.DateFrom, DateTime.Today, false);
                flow.Add(x => x.DateTo, DateTime.Today, false);
                flow.AddSetGet<string>(x => VisibleTrends = x, () => VisibleTrends, nameof(VisibleTrends), "");
                return flow;
            }
        }

        /// <summary>The days count whole</summary>
        public override void Validate()
        {
            DateFrom = DateFrom.Date;
            DateTo = DateTo.Date;
        }

        protected override bool ReadInner(IniBase ini) => base.ReadInner(ini) && Flow.Read(ini);

        protected override bool WriteInner(IniBase ini, bool all)
        {
            McIds = new List<string> { McId };
            return base.WriteInner(ini, all) && Flow.Write(ini, all);
        }
    }
}
