using System;
using Ralvero.Common.Data;

namespace EvlaTix.KMLib.TimeBasedMaintenances
{
    /// <summary>The months the maintenance table shows (whole months, the end not before the begin)</summary>
    public class InspectionDisplayCondition : ConfigBase
    {
        public DateTime FromMonth { get; set; } = DateTime.Today.ToFirstDayOfMonth();
        public DateTime ToMonth { get; set; } = DateTime.Today.ToFirstDayOfMonth();

        IniFlow<InspectionDisplayCondition> Flow
        {
            get
            {
                var flow = new IniFlow<InspectionDisplayCondition>(this);
                flow.Add(x => x.FromMonth, DateTime.Today.ToFirstDayOfMonth());
                flow.Add(x => x.ToMonth, DateTime.Today.ToFirstDayOfMonth());
                return flow;
            }
        }

        protected override bool ReadInner(IniBase ini) => Flow.Read(ini);

        protected override bool WriteInner(IniBase ini, bool all) => Flow.Write(ini, all);

        public void Set(InspectionDisplayCondition condition) => CopyFrom(condition);

        public override void Validate()
        {
            FromMonth = FromMonth.ToFirstDayOfMonth();
            ToMonth = ToMonth.ToFirstDayOfMonth().ToOver(FromMonth);
        }
    }
}
