using System;
using System.Collections.Generic;

using Ralvero.Common.Data;

namespace GalleVio.AzureDb.SearchConditions
{
    /// <summary>
    /// The settings shared by the viewer's history searches (KMV.Config holds one per message type):
    /// date range, sort and machine selection, read and written like McIndicatorDataSearchCondition.
    /// </summary>
    public abstract class HistorySearchConditionBase<T> : ConfigBase, IHistoryExportCondition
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
        public override bool Valid => !(McIdFilterEnabled && SelectedMcIdList.IsNullOrEmpty());

        protected override bool ReadInner(IniBase ini) => Flow.Read(ini);

        protected override bool WriteInner(IniBase ini, bool all) => Flow.Write(ini, all);

        public override void Validate()
        {
        }

        protected override string DefaultFilePath => "";

        /// <summary>The records begun in the period (ToDate's whole day) on the machines the user may see</summary>
        public IList<string> GetWheres(Dictionary<SqlServerModel.DataAttributeKey, List<string>> mcIds)
            => new List<string> { "StartDate >= @FromDate", "StartDate < DATEADD(day, 1, @ToDate)", DbHelper.CreateWhereStr("McId", "DataAttributeStr", mcIds) };
    }

    public partial class AggregateSearchCondition : HistorySearchConditionBase<AggregateSearchCondition> { public AggregateSearchCondition() : base("StartDate") { } }
    public partial class AggregateSearchCondition : Plugin.IAggregateSearchCondition { public AggregateType SelectedAggregateType { get; set; } = AggregateType.Daily; }
    public partial class AlarmSearchCondition : HistorySearchConditionBase<AlarmSearchCondition>, Plugin.IAlarmSearchCondition { public AlarmSearchCondition() : base("StartDate") { } }
    public partial class CuttingConditionSearchCondition : HistorySearchConditionBase<CuttingConditionSearchCondition> { public CuttingConditionSearchCondition() : base("StartDate") { } }
    public class WeldingConditionSearchCondition : HistorySearchConditionBase<WeldingConditionSearchCondition> { public WeldingConditionSearchCondition() : base("StartDate") { } }
    public partial class CuttingChipsChangeSearchCondition : HistorySearchConditionBase<CuttingChipsChangeSearchCondition> { public CuttingChipsChangeSearchCondition() : base("StartDate") { } }
    public partial class ProcessEndSearchCondition : HistorySearchConditionBase<ProcessEndSearchCondition> { public ProcessEndSearchCondition() : base("StartDate") { } }
    public partial class ProcessPauseSearchCondition : HistorySearchConditionBase<ProcessPauseSearchCondition> { public ProcessPauseSearchCondition() : base("StartDate") { } }
    public partial class ProductionVolumeSearchCondition : HistorySearchConditionBase<ProductionVolumeSearchCondition> { public ProductionVolumeSearchCondition() : base("StartDate") { } }
    public partial class ProcessStartSearchCondition : HistorySearchConditionBase<ProcessStartSearchCondition> { public ProcessStartSearchCondition() : base("StartDate") { } }
    public partial class ProcessStopSearchCondition : HistorySearchConditionBase<ProcessStopSearchCondition> { public ProcessStopSearchCondition() : base("StartDate") { } }
    public partial class ToolingListSearchCondition : HistorySearchConditionBase<ToolingListSearchCondition> { public ToolingListSearchCondition() : base("StartDate") { } }
    /// <summary>The cutting conditions of other companies' machines, anonymized: the cutting-condition filters</summary>
    public partial class AnonymousCuttingConditionSearchCondition : CuttingConditionSearchCondition { }
    public class HobSearchCondition : HistorySearchConditionBase<HobSearchCondition>
    {
        public HobSearchCondition() : base("StartDate") { }
        public bool WorkPartsNoFilterEnabled { get; set; }
        public List<string> SelectedWorkPartsNoList { get; set; } = new List<string>();
    }

    /// <summary>One class for the on/off and the measuring start/end searches: the message type tells them apart</summary>
    public partial class MeasStartEndSearchCondition : HistorySearchConditionBase<MeasStartEndSearchCondition>
    {
        public MessageType MessageType { get; set; }
        public MeasStartEndSearchCondition(MessageType messageType) : base("StartDate") => MessageType = messageType;
        public MeasStartEndSearchCondition() : this(MessageType.MeasStartEnd) { }
    }

    public partial class AiAlarmSearchCondition : HistorySearchConditionBase<AiAlarmSearchCondition>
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

namespace GalleVio.AzureDb.SearchConditions
{
    /// <summary>The last welding conditions of each machine (the welding condition search's filters)</summary>
    public class LatestWeldingConditionSearchCondition : WeldingConditionSearchCondition { }

    /// <summary>The machines' power on/off history: the measuring start/end search of that message type</summary>
    public class McPowerOnOffSearchCondition : MeasStartEndSearchCondition { public McPowerOnOffSearchCondition() : base(MessageType.McPowerOnOff) { } }

    /// <summary>The process before or after a stop that the process stop search matches (each list used when enabled)</summary>
    public class ProcessForProcessStopSearchCondition
    {
        public bool MainPrgNoEnabled { get; set; }
        public List<string> MainPrgNos { get; set; }
        public bool WorkPartsNameEnabled { get; set; }
        public List<string> WorkPartsNames { get; set; }
        public bool WorkPartsNoEnabled { get; set; }
        public List<string> WorkPartsNos { get; set; }
        public bool ProcessNameEnabled { get; set; }
        public List<string> ProcessNames { get; set; }
        public bool WorkIdEnabled { get; set; }
        public List<string> WorkIds { get; set; }
    }
}
