using System.Collections.Generic;
using GalleVio.WcfClass;

namespace GalleVio.AzureDb.SearchConditions
{
    // The filters of the viewer's history searches that its condition editor fills: each an Enabled flag
    // with its values (the server uses a filter only while its flag is on).

    public partial class AlarmSearchCondition
    {
        public bool AlarmNoFilterEnabled { get; set; }
        public List<string> SelectedAlarmNoList { get; set; } = new List<string>();
        public bool AlarmContentFilterEnabled { get; set; }
        public List<string> SelectedAlarmContentList { get; set; } = new List<string>();
        public bool AbnormalityFilterEnabled { get; set; }
        public List<bool> SelectedAbnormalityList { get; set; } = new List<bool>();
        public bool WorkPartsNoFilterEnabled { get; set; }
        public List<string> SelectedWorkPartsNoList { get; set; } = new List<string>();
        public bool ProcessNameFilterEnabled { get; set; }
        public List<string> SelectedProcessNameList { get; set; } = new List<string>();
    }

    public partial class AiAlarmSearchCondition
    {
        public bool WorkIdFilterEnabled { get; set; }
        public List<string> SelectedWorkIdList { get; set; } = new List<string>();
        public bool WorkPartsNoFilterEnabled { get; set; }
        public List<string> SelectedWorkPartsNoList { get; set; } = new List<string>();
        public bool WorkPartsNameFilterEnabled { get; set; }
        public List<string> SelectedWorkPartsNameList { get; set; } = new List<string>();
        public bool ProcessNameFilterEnabled { get; set; }
        public List<string> SelectedProcessNameList { get; set; } = new List<string>();
        public bool ToolNoFilterEnabled { get; set; }
        public List<int> SelectedToolNoList { get; set; } = new List<int>();
        public bool MainProgramFilterEnabled { get; set; }
        public List<string> SelectedMainProgramList { get; set; } = new List<string>();
        public bool ResultEnabled { get; set; }
        public List<GalleVio.Ai.AiAlarmResultType> SelectedResultList { get; set; } = new List<GalleVio.Ai.AiAlarmResultType>();
    }

    public partial class CuttingChipsChangeSearchCondition
    {
        public bool PartsNameFilterEnabled { get; set; }
        public List<string> SelectedPartsNameList { get; set; } = new List<string>();
        public bool ProgramNameFilterEnabled { get; set; }
        public List<string> SelectedProgramNameList { get; set; } = new List<string>();
        public bool ToolNameFilterEnabled { get; set; }
        public List<string> SelectedToolNameList { get; set; } = new List<string>();
        public bool ToolNoFilterEnabled { get; set; }
        public List<int> SelectedToolNoList { get; set; } = new List<int>();
        public bool ToolTypeFilterEnabled { get; set; }
        public List<string> SelectedToolTypeList { get; set; } = new List<string>();
        public bool ProcessNameFilterEnabled { get; set; }
        public List<string> SelectedProcessNameList { get; set; } = new List<string>();
        public bool WorkPartsNoFilterEnabled { get; set; }
        public List<string> SelectedWorkPartsNoList { get; set; } = new List<string>();
        public SearchConditionInfo<List<int>> SelectedMajorCategoryList { get; set; } = new SearchConditionInfo<List<int>>();
        public SearchConditionInfo<List<int>> SelectedMinorCategoryList { get; set; } = new SearchConditionInfo<List<int>>();
    }

    public partial class MeasStartEndSearchCondition
    {
        public bool PcNameFilterEnabled { get; set; }
        public List<string> SelectedPcNameList { get; set; } = new List<string>();
    }

    public partial class ProcessPauseSearchCondition : Plugin.IProcessPauseSearchCondition
    {
        public SearchConditionInfo<List<string>> MainProgram { get; set; } = new SearchConditionInfo<List<string>>();
        public SearchConditionInfo<List<string>> ProcessName { get; set; } = new SearchConditionInfo<List<string>>();
        public SearchConditionInfo<List<string>> StopMCode { get; set; } = new SearchConditionInfo<List<string>>();
        public SearchConditionInfo<List<int>> ToolNo { get; set; } = new SearchConditionInfo<List<int>>();
        public SearchConditionInfo<List<string>> WorkId { get; set; } = new SearchConditionInfo<List<string>>();
        public SearchConditionInfo<List<string>> WorkPartsName { get; set; } = new SearchConditionInfo<List<string>>();
        public SearchConditionInfo<List<string>> WorkPartsNo { get; set; } = new SearchConditionInfo<List<string>>();
        public bool PauseFactorFilterEnabled { get; set; }
        public List<string> SelectedPauseFactorList { get; set; } = new List<string>();
    }

    public partial class ProcessStartSearchCondition
    {
        /// <summary>Only the runs of ProcessInfo (its part number, process and program)</summary>
        public bool ProcessInfoEnabled { get; set; }
        public PipeProcessInfo ProcessInfo { get; set; } = new PipeProcessInfo();
        public bool MainProgramFilterEnabled { get; set; }
        public List<string> SelectedMainProgramList { get; set; } = new List<string>();
        public bool ProcessNameFilterEnabled { get; set; }
        public List<string> SelectedProcessNameList { get; set; } = new List<string>();
        public bool WorkIdFilterEnabled { get; set; }
        public List<string> SelectedWorkIdList { get; set; } = new List<string>();
        public bool WorkPartsNameFilterEnabled { get; set; }
        public List<string> SelectedWorkPartsNameList { get; set; } = new List<string>();
        public bool WorkPartsNoFilterEnabled { get; set; }
        public List<string> SelectedWorkPartsNoList { get; set; } = new List<string>();
    }

    public partial class ProcessStopSearchCondition
    {
        public ProcessForProcessStopSearchCondition NextProcess { get; set; } = new ProcessForProcessStopSearchCondition();
        public ProcessForProcessStopSearchCondition PrevProcess { get; set; } = new ProcessForProcessStopSearchCondition();
        public ProcessForProcessStopSearchCondition TwoPrevProcess { get; set; } = new ProcessForProcessStopSearchCondition();
    }

    public partial class ProductionVolumeSearchCondition
    {
        public bool ProductionPlanIdFilterEnabled { get; set; }
        public List<string> SelectedProductionPlanIdList { get; set; } = new List<string>();
        public bool WorkIdFilterEnabled { get; set; }
        public List<string> SelectedWorkIdList { get; set; } = new List<string>();
        public bool WorkPartsNameFilterEnabled { get; set; }
        public List<string> SelectedWorkPartsNameList { get; set; } = new List<string>();
    }

    public partial class ToolingListSearchCondition
    {
        public bool ToolNameFilterEnabled { get; set; }
        public List<string> SelectedToolNameList { get; set; } = new List<string>();
        public bool ModelNoFilterEnabled { get; set; }
        public List<string> ModelNoFilterList { get; set; } = new List<string>();
        public bool HolderModelNoFilterEnabled { get; set; }
        public List<string> HolderModelNoFilterList { get; set; } = new List<string>();
        public bool ArborModelNoFilterEnabled { get; set; }
        public List<string> ArborModelNoFilterList { get; set; } = new List<string>();
        public bool UsedToolFilterEnabled { get; set; }
        public List<bool> SelectedUsedToolFilter { get; set; } = new List<bool>();
        public SearchConditionInfo<List<int>> SelectedMajorCategoryList { get; set; } = new SearchConditionInfo<List<int>>();
        public SearchConditionInfo<List<int>> SelectedMinorCategoryList { get; set; } = new SearchConditionInfo<List<int>>();
        public SearchConditionInfo<List<int>> SelectedToolMaterialList { get; set; } = new SearchConditionInfo<List<int>>();
        public SearchConditionInfo<List<int>> ToolManufactures { get; set; } = new SearchConditionInfo<List<int>>();
    }

    public static class McIdSelectableConditionMixIn
    {
        /// <summary>Whether the search is for one machine</summary>
        public static bool IsSingleMc(this IMcIdSelectableCondition condition)
            => condition.McIdFilterEnabled && condition.SelectedMcIdList?.Count == 1;
    }
}
