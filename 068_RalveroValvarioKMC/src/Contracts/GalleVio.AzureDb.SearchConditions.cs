// Data contracts the server operations of MainServiceReference carry, written from their use in WebService.
using System;
using System.Collections.Generic;

namespace GalleVio.AzureDb.SearchConditions
{
    public partial class AiChatHistorySearchCondition
    {
    }
    public partial class CycleTimeAnalysisSearchCondition
    {
        public System.Collections.Generic.List<string> SelectedMcIdList { get; set; }
    }
    public partial class ExpendablePartsInfoSearchCondition
    {
    }
    public partial class KaizenConsiderResultSearchCondition
    {
    }
    public partial class McAccidentSearchCondition
    {
        public System.Collections.Generic.List<string> SelectedMcIdList { get; set; } = new System.Collections.Generic.List<string>();
    }
    public partial class McIndicatorInfoSearchCondition
    {
        public System.Collections.Generic.List<string> SelectedMcIdList { get; set; }
        /// <summary>An empty machine list stands for every machine</summary>
        public bool McIdEmptyIsAllMc { get; set; }
    }
    public partial class RemoteDesktopHistorySearchCondition
    {
        public System.Collections.Generic.List<string> McIds { get; set; }
    }
    public partial class StandardCuttingConditionSearchArgs
    {
    }
    public partial class VibrationAnalysisDataSearchCondition
    {
        public System.Collections.Generic.List<string> SelectedMcIdList { get; set; }
    }
}
