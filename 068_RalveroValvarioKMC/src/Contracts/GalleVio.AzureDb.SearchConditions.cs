// Data contracts the server operations of MainServiceReference carry, written from their use in WebService.
using System;
using System.Collections.Generic;

namespace GalleVio.AzureDb.SearchConditions
{
    public partial class AggregateSearchCondition
    {
        public System.Collections.Generic.List<string> SelectedMcIdList { get; set; }
    }
    public partial class AiAlarmSearchCondition
    {
        public System.Collections.Generic.List<string> SelectedMcIdList { get; set; }
    }
    public partial class AiChatHistorySearchCondition
    {
    }
    public partial class AlarmSearchCondition
    {
        public System.Collections.Generic.List<string> SelectedMcIdList { get; set; }
    }
    public partial class AnonymousCuttingConditionSearchCondition
    {
        public System.Collections.Generic.List<string> SelectedMcIdList { get; set; }
    }
    public partial class CuttingChipsChangeSearchCondition
    {
        public System.Collections.Generic.List<string> SelectedMcIdList { get; set; }
    }
    public partial class CuttingConditionSearchCondition
    {
        public System.Collections.Generic.List<string> SelectedMcIdList { get; set; }
    }
    public partial class CycleTimeAnalysisSearchCondition
    {
        public System.Collections.Generic.List<string> SelectedMcIdList { get; set; }
    }
    public partial class ExpendablePartsInfoSearchCondition
    {
    }
    public partial class HobSearchCondition
    {
        public System.Collections.Generic.List<string> SelectedMcIdList { get; set; }
    }
    public partial class KaizenConsiderResultSearchCondition
    {
    }
    public partial class McAccidentSearchCondition
    {
        public System.Collections.Generic.List<string> SelectedMcIdList { get; set; }
    }
    public partial class McIndicatorInfoSearchCondition
    {
    }
    public partial class McMaintenanceItemSearchCondition
    {
        public System.Collections.Generic.List<string> SelectedMcIdList { get; set; }
    }
    public partial class MeasStartEndSearchCondition
    {
        public System.Collections.Generic.List<string> SelectedMcIdList { get; set; }
    }
    public partial class ProcessEndSearchCondition
    {
        public System.Collections.Generic.List<string> SelectedMcIdList { get; set; }
    }
    public partial class ProcessPauseSearchCondition
    {
        public System.Collections.Generic.List<string> SelectedMcIdList { get; set; }
    }
    public partial class ProcessStartSearchCondition
    {
        public System.Collections.Generic.List<string> SelectedMcIdList { get; set; }
    }
    public partial class ProcessStopSearchCondition
    {
        public System.Collections.Generic.List<string> SelectedMcIdList { get; set; }
    }
    public partial class ProductionVolumeSearchCondition
    {
    }
    public partial class RemoteDesktopHistorySearchCondition
    {
        public System.Collections.Generic.List<string> McIds { get; set; }
    }
    public partial class StandardCuttingConditionSearchArgs
    {
    }
    public partial class ToolingListSearchCondition
    {
        public System.Collections.Generic.List<string> SelectedMcIdList { get; set; }
    }
    public partial class VibrationAnalysisDataSearchCondition
    {
        public System.Collections.Generic.List<string> SelectedMcIdList { get; set; }
    }
    public partial class WeldingConditionSearchCondition
    {
        public System.Collections.Generic.List<string> SelectedMcIdList { get; set; }
    }
}
