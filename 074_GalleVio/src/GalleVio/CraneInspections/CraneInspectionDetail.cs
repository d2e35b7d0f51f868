using System;
using System.Collections.Generic;
using Ralvero.Common.Data;

namespace GalleVio.CraneInspections
{
    /// <summary>
    /// The results of one crane inspection, one item per inspection point
    /// (stored as the inspection's DetailsByte).
    /// </summary>
    public class CraneInspectionDetail : ConfigBase
    {
        public List<CraneInspectionItem> Items { get; set; } = new List<CraneInspectionItem>();

        private IniFlow<CraneInspectionDetail> Flow
        {
            get
            {
                var flow = new IniFlow<CraneInspectionDetail>(this);
                flow.AddConfigList(() => Items, "Item");
                return flow;
            }
        }

        protected override bool ReadInner(IniBase ini) => Flow.Read(ini);

        protected override bool WriteInner(IniBase ini, bool all) => Flow.Write(ini, all);
    }

    /// <summary>
    /// The result at one inspection point: judge, defect found, action, who acts and when.
    /// </summary>
    public class CraneInspectionItem : ConfigBase
    {
        /// <summary>Id of the inspection point (a <see cref="CraneInspectionItemInfo"/>)</summary>
        public string Id { get; set; } = "";
        public CraneInspectionJudge Judge { get; set; } = CraneInspectionJudge.None;
        public string Defect { get; set; } = "";
        public string Action { get; set; } = "";
        public string Person { get; set; } = "";
        public DateTime ScheduledDate { get; set; }
        public DateTime CompletedDate { get; set; }

        /// <summary>The inspection point's texts</summary>
        public CraneInspectionItemInfo Info => CraneInspectionItemInfo.Get(Id);

        private IniFlow<CraneInspectionItem> Flow
        {
            get
            {
                var flow = new IniFlow<CraneInspectionItem>(this);
                flow.Add(x => x.Id, "");
                flow.Add(x => x.Judge, CraneInspectionJudge.None);
                flow.Add(x => x.Defect, "");
                flow.Add(x => x.Action, "");
                flow.Add(x => x.Person, "");
                flow.Add(x => x.ScheduledDate, "ScheduledDate", default(DateTime));
                flow.Add(x => x.CompletedDate, "CompletedDate", default(DateTime));
                return flow;
            }
        }

        protected override bool ReadInner(IniBase ini) => Flow.Read(ini);

        protected override bool WriteInner(IniBase ini, bool all) => Flow.Write(ini, all);
    }
}
