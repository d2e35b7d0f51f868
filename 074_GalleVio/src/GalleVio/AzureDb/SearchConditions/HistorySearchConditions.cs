using System;
using System.Collections.Generic;

using Ralvero.Common.Data;

namespace GalleVio.AzureDb.SearchConditions
{
    /// <summary>
    /// The settings shared by the viewer's history searches (KMV.Config holds one per message type):
    /// date range, sort and machine selection, read and written like McIndicatorDataSearchCondition.
    /// </summary>
    public abstract class HistorySearchConditionBase<T> : ConfigBase, IDateRangeCondition, ISortableCondition, IMcIdSelectableCondition
        where T : HistorySearchConditionBase<T>
    {
        protected IniFlow<T> Flow { get; }
        public DateTime FromDate { set; get; } = DateTime.Today;
        public DateTime ToDate { set; get; } = DateTime.Today;
        public bool Acending { set; get; }
        public string SortColumn { set; get; }
        public bool McIdFilterEnabled { get; set; }
        public List<string> SelectedMcIdList { get; set; } = new List<string>();

        /// <summary>The public parameterless constructor the service's serializer asks of a condition's types</summary>
        public HistorySearchConditionBase() : this("StartDate")
        {
        }

        protected HistorySearchConditionBase(string sortColumn)
        {
            Flow = new IniFlow<T>((T)this);
            Flow.Add(x => x.FromDate, DateTime.Today);
            Flow.Add(x => x.ToDate, DateTime.Today);
            Flow.Add(x => x.Acending, true);
            Flow.Add(x => x.SortColumn, sortColumn);
            Flow.Add(x => x.McIdFilterEnabled, false);
            Flow.Add(x => x.SelectedMcIdList, new List<string>());
        }

        /// <summary>False when the machine filter is on with no machine selected</summary>
        public virtual bool Valid => !(McIdFilterEnabled && SelectedMcIdList.IsNullOrEmpty());

        protected override bool ReadInner(IniBase ini) => Flow.Read(ini);

        protected override bool WriteInner(IniBase ini, bool all) => Flow.Write(ini, all);

        public override void Validate()
        {
        }

        protected override string DefaultFilePath => "";
    }

    public class AggregateSearchCondition : HistorySearchConditionBase<AggregateSearchCondition> { public AggregateSearchCondition() : base("StartDate") { } }
    public class AlarmSearchCondition : HistorySearchConditionBase<AlarmSearchCondition> { public AlarmSearchCondition() : base("StartDate") { } }
    public partial class CuttingConditionSearchCondition : HistorySearchConditionBase<CuttingConditionSearchCondition> { public CuttingConditionSearchCondition() : base("StartDate") { } }
    public class WeldingConditionSearchCondition : HistorySearchConditionBase<WeldingConditionSearchCondition> { public WeldingConditionSearchCondition() : base("StartDate") { } }
    public class CuttingChipsChangeSearchCondition : HistorySearchConditionBase<CuttingChipsChangeSearchCondition> { public CuttingChipsChangeSearchCondition() : base("StartDate") { } }
    public partial class ProcessEndSearchCondition : HistorySearchConditionBase<ProcessEndSearchCondition> { public ProcessEndSearchCondition() : base("StartDate") { } }
    public class ProcessPauseSearchCondition : HistorySearchConditionBase<ProcessPauseSearchCondition> { public ProcessPauseSearchCondition() : base("StartDate") { } }
    public class ProductionVolumeSearchCondition : HistorySearchConditionBase<ProductionVolumeSearchCondition> { public ProductionVolumeSearchCondition() : base("StartDate") { } }
    public class ProcessStartSearchCondition : HistorySearchConditionBase<ProcessStartSearchCondition> { public ProcessStartSearchCondition() : base("StartDate") { } }
    public class ProcessStopSearchCondition : HistorySearchConditionBase<ProcessStopSearchCondition> { public ProcessStopSearchCondition() : base("StartDate") { } }
    public class ToolingListSearchCondition : HistorySearchConditionBase<ToolingListSearchCondition> { public ToolingListSearchCondition() : base("StartDate") { } }
    public class AnonymousCuttingConditionSearchCondition : HistorySearchConditionBase<AnonymousCuttingConditionSearchCondition> { public AnonymousCuttingConditionSearchCondition() : base("StartDate") { } }
    public class HobSearchCondition : HistorySearchConditionBase<HobSearchCondition> { public HobSearchCondition() : base("StartDate") { } }

    /// <summary>One class for the on/off and the measuring start/end searches: the message type tells them apart</summary>
    public class MeasStartEndSearchCondition : HistorySearchConditionBase<MeasStartEndSearchCondition>
    {
        public MessageType MessageType { get; set; }
        public MeasStartEndSearchCondition(MessageType messageType) : base("StartDate") => MessageType = messageType;
        public MeasStartEndSearchCondition() : this(MessageType.MeasStartEnd) { }
    }

    public class AiAlarmSearchCondition : HistorySearchConditionBase<AiAlarmSearchCondition>
    {
        public bool LearningResultNameFilterEnabled { get; set; }
        public List<string> SelectedLearningResultNameList { get; set; } = new List<string>();
        public AiAlarmSearchCondition() : base("StartDate")
        {
            Flow.Add(x => x.LearningResultNameFilterEnabled, false);
            Flow.Add(x => x.SelectedLearningResultNameList, new List<string>());
        }
        public override bool Valid => base.Valid && !(LearningResultNameFilterEnabled && SelectedLearningResultNameList.IsNullOrEmpty());
    }
}

namespace GalleVio.AzureDb
{
    using GalleVio.AzureDb.SearchConditions;

    public class ConsumableChangeSearchCondition : HistorySearchConditionBase<ConsumableChangeSearchCondition> { public ConsumableChangeSearchCondition() : base("StartDate") { } }
    public class CraneInspectionSearchCondition : HistorySearchConditionBase<CraneInspectionSearchCondition> { public CraneInspectionSearchCondition() : base("StartDate") { } }
}
