/*
 * Search condition for cutting data. Besides the date span, sort and MC-ID filter, each filter
 * pairs an enable flag with the values to match, and the option conditions below wrap a list or a
 * RangeDouble in SearchConditionInfo. It inherits only IMcIdSelectableCondition and redeclares
 * FromDate, ToDate, Acending and SortColumn, so an implementation is not an IDateRangeCondition or
 * an ISortableCondition unless it lists them too.
 */
using GalleVio.WcfClass;
using System;
using System.Collections.Generic;

namespace GalleVio.AzureDb.SearchConditions.Plugin {
    public interface ICuttingConditionSearchCondition: IMcIdSelectableCondition {
        DateTime FromDate { get; set; }
        DateTime ToDate { get; set; }
        bool Acending { get; set; }
        string SortColumn { get; set; }
        bool ToolNameFilterEnabled { get; set; }
        List<string> SelectedToolNameList { get; set; }
        bool ToolNoFilterEnabled { get; set; }
        List<int> SelectedToolNoList { get; set; }
        bool ToolTypeFileterEnabled { get; set; }
        List<string> SelectedToolTypeList { get; set; }
        bool LubricationPresenceFilterEnabled { get; set; }
        List<bool> SelectedLubricationPresenceList { get; set; }
        bool MaterialFilterEnabled { get; set; }
        List<string> SelectedMaterialList { get; set; }
        /// <summary>
        /// Materials come in two lists, SelectedMaterialList and SelectedMaterialRawList, with the
        /// single MaterialFilterEnabled flag above for both.
        /// </summary>
        List<string> SelectedMaterialRawList { get; set; }
        bool HeatTreatmentSymbolFilterEnabled { get; set; }
        List<string> SelectedHeatTreatmentSymbolList { get; set; }
        bool ToolDiameterFilterEnabled { get; set; }
        /// <summary>
        /// The diameter filter is a plain From/To pair of doubles, not a RangeDouble like the
        /// option conditions below.
        /// </summary>
        double ToolDiameterFrom { get; set; }
        double ToolDiameterTo { get; set; }
        //工具マネジメントの条件を追加
        bool ToolIdFilterEnabled { get; set; }
        List<string> SelectedToolIdList { get; set; }
        bool CuttingRoughnessFilterEnabled { get; set; }
        List<int> SelectedCuttingRoughnessList { get; set; }
        //選択肢条件
        SearchConditionInfo<List<string>> G9697 { get; set; }
        SearchConditionInfo<RangeDouble> ModalS { get; set; }
        SearchConditionInfo<RangeDouble> SRpm { get; set; }
        SearchConditionInfo<RangeDouble> SMPerMin { get; set; }
        SearchConditionInfo<List<string>> G9495 { get; set; }
        SearchConditionInfo<RangeDouble> ModalF { get; set; }
        SearchConditionInfo<RangeDouble> FMmMin { get; set; }
        SearchConditionInfo<RangeDouble> FMmRev { get; set; }
        //工具マネジメントの条件を追加
        SearchConditionInfo<List<int>> SelectedMajorCategoryList { get; set; }
        SearchConditionInfo<List<int>> SelectedMinorCategoryList { get; set; }
        SearchConditionInfo<List<int>> SelectedToolMaterialList { get; set; }
        SearchConditionInfo<List<int>> ToolManufactures { get; set; }
        SearchConditionInfo<List<int>> ToolHeadType { get; set; }
        SearchConditionInfo<List<string>> MtType { get; set; }
        SearchConditionInfo<List<int>> McType { get; set; }
        SearchConditionInfo<List<string>> ModalG { get; set; }
    }
}
