using System.Collections.Generic;
using GalleVio.AzureDb.SearchConditions.Plugin;
using GalleVio.WcfClass;

namespace GalleVio.AzureDb.SearchConditions
{
    /// <summary>
    /// The cutting-condition history search: the filters of ICuttingConditionSearchCondition, each an
    /// Enabled flag with its values (the viewer's history search editor fills them).
    /// </summary>
    public partial class CuttingConditionSearchCondition : ICuttingConditionSearchCondition
    {
        public bool ToolNameFilterEnabled { get; set; }
        public List<string> SelectedToolNameList { get; set; } = new List<string>();
        public bool ToolNoFilterEnabled { get; set; }
        public List<int> SelectedToolNoList { get; set; } = new List<int>();
        public bool ToolTypeFileterEnabled { get; set; }
        public List<string> SelectedToolTypeList { get; set; } = new List<string>();
        public bool LubricationPresenceFilterEnabled { get; set; }
        public List<bool> SelectedLubricationPresenceList { get; set; } = new List<bool>();
        public bool MaterialFilterEnabled { get; set; }
        public List<string> SelectedMaterialList { get; set; } = new List<string>();
        public List<string> SelectedMaterialRawList { get; set; } = new List<string>();
        public bool HeatTreatmentSymbolFilterEnabled { get; set; }
        public List<string> SelectedHeatTreatmentSymbolList { get; set; } = new List<string>();
        public bool ToolDiameterFilterEnabled { get; set; }
        public double ToolDiameterFrom { get; set; }
        public double ToolDiameterTo { get; set; }
        public bool ToolIdFilterEnabled { get; set; }
        public List<string> SelectedToolIdList { get; set; } = new List<string>();
        public bool CuttingRoughnessFilterEnabled { get; set; }
        public List<int> SelectedCuttingRoughnessList { get; set; } = new List<int>();
        public SearchConditionInfo<List<string>> G9697 { get; set; } = new SearchConditionInfo<List<string>>();
        public SearchConditionInfo<RangeDouble> ModalS { get; set; } = new SearchConditionInfo<RangeDouble>();
        public SearchConditionInfo<RangeDouble> SRpm { get; set; } = new SearchConditionInfo<RangeDouble>();
        public SearchConditionInfo<RangeDouble> SMPerMin { get; set; } = new SearchConditionInfo<RangeDouble>();
        public SearchConditionInfo<List<string>> G9495 { get; set; } = new SearchConditionInfo<List<string>>();
        public SearchConditionInfo<RangeDouble> ModalF { get; set; } = new SearchConditionInfo<RangeDouble>();
        public SearchConditionInfo<RangeDouble> FMmMin { get; set; } = new SearchConditionInfo<RangeDouble>();
        public SearchConditionInfo<RangeDouble> FMmRev { get; set; } = new SearchConditionInfo<RangeDouble>();
        public SearchConditionInfo<List<int>> SelectedMajorCategoryList { get; set; } = new SearchConditionInfo<List<int>>();
        public SearchConditionInfo<List<int>> SelectedMinorCategoryList { get; set; } = new SearchConditionInfo<List<int>>();
        public SearchConditionInfo<List<int>> SelectedToolMaterialList { get; set; } = new SearchConditionInfo<List<int>>();
        public SearchConditionInfo<List<int>> ToolManufactures { get; set; } = new SearchConditionInfo<List<int>>();
        public SearchConditionInfo<List<int>> ToolHeadType { get; set; } = new SearchConditionInfo<List<int>>();
        public SearchConditionInfo<List<string>> MtType { get; set; } = new SearchConditionInfo<List<string>>();
        public SearchConditionInfo<List<int>> McType { get; set; } = new SearchConditionInfo<List<int>>();
        public SearchConditionInfo<List<string>> ModalG { get; set; } = new SearchConditionInfo<List<string>>();
    }

    /// <summary>
    /// The cutting-condition database search (the newest condition of each process): the cutting-condition
    /// filters, so the history search editor shares one object for both (it reads this one as a
    /// CuttingConditionSearchCondition).
    /// </summary>
    public class LatestCuttingConditionSearchCondition : CuttingConditionSearchCondition
    {
    }
}
