/*
 * Implements the search-condition editor for three history types: anonymous cutting conditions,
 * cutting chips changes and cutting conditions. All three work on the same shared set of form
 * controls. Each type's explicit interface members move values between those controls and that
 * type's condition object: ConfigToCtl fills the controls, CtlToConfig reads them back, and Reset
 * puts defaults into the object. SetConditionVisibility chooses which filter panels are shown, and
 * GetData runs a paged search through Program.Service. Private properties that return this, typed
 * as one interface, let one type's members call another's; the cutting-condition editor forwards
 * every call to the latest-cutting-condition editor and shares its config object.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Linq;
using System.Windows.Forms;
using Ralvero.Common;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Controls;
using EvlaTix.KMV.Controls;
using EvlaTix.KMV.DataSources;
using EvlaTix.KMVL;
using EvlaTix.KMVL.DataColumns;
using GalleVio;
using GalleVio.AzureDb;
using GalleVio.AzureDb.SearchConditions;
using GalleVio.SqlServerModel;

namespace EvlaTix.KMV.Forms;

public partial class HistoryDataSearchConditionEditor : ConfigCtlBase, IHistoryDataSearchConditionEditor<ImageJudgeSearchCondition>,
                                                        IHistoryDataSearchConditionEditor<AggregateSearchCondition>, IHistoryDataSearchConditionEditor<CraneInspectionSearchCondition>,
                                                        IHistoryDataSearchConditionEditor<HobSearchCondition>, IHistoryDataSearchConditionEditor<ConsumableChangeSearchCondition>,
                                                        IHistoryDataSearchConditionEditor<ProcessRecordSearchCondition>, IHistoryDataSearchConditionEditor<McIndicatorDataSearchCondition>,
                                                        IHistoryDataSearchConditionEditor<PhotoSearchCondition>, IHistoryDataSearchConditionEditor<AiAlarmSearchCondition>,
                                                        IHistoryDataSearchConditionEditor<AlarmSearchCondition>, IHistoryDataSearchConditionEditor<AnonymousCuttingConditionSearchCondition>,
                                                        IHistoryDataSearchConditionEditor<CuttingChipsChangeSearchCondition>, IHistoryDataSearchConditionEditor<CuttingConditionSearchCondition>,
                                                        IHistoryDataSearchConditionEditor<LatestCuttingConditionSearchCondition>, IHistoryDataSearchConditionEditor<LatestWeldingConditionSearchCondition>,
                                                        IHistoryDataSearchConditionEditor<McPowerOnOffSearchCondition>, IHistoryDataSearchConditionEditor<MeasStartEndSearchCondition>,
                                                        IHistoryDataSearchConditionEditor<ProcessEndSearchCondition>, IHistoryDataSearchConditionEditor<ProcessPauseSearchCondition>,
                                                        IHistoryDataSearchConditionEditor<ProcessStartSearchCondition>, IHistoryDataSearchConditionEditor<ProcessStopSearchCondition>,
                                                        IHistoryDataSearchConditionEditor<ProductionVolumeSearchCondition>, IHistoryDataSearchConditionEditor<ToolingListSearchCondition>,
                                                        IHistoryDataSearchConditionEditor<WeldingConditionSearchCondition>
{
    void IHistoryDataSearchConditionEditor<AnonymousCuttingConditionSearchCondition>.CtlToConfig()
    {
        // The config is cast to CuttingConditionSearchCondition so the cutting filter fields can
        // be set on it; the cast throws InvalidCastException if the stored object is not of that
        // type.
        var config = (CuttingConditionSearchCondition)AnonymousCuttingCondition.Config;
        config.SortColumn = sortColumnCtrl.PropertyName;
        config.Acending = sortColumnCtrl.Ascending;
        config.ToolNameFilterEnabled = toolSelectCtrl.TitleChecked;
        // When a filter is off, its selection list is set to null, so the condition never carries
        // a stale selection behind a disabled flag.
        config.SelectedToolNameList = config.ToolNameFilterEnabled ? toolSelectCtrl.GetItems() : null;
        config.ToolNoFilterEnabled = toolNoSelectCtrl.TitleChecked;
        // Tool numbers are stored even when their filter is off. Each text item goes through
        // ToInt.
        config.SelectedToolNoList = toolNoSelectCtrl.GetItems().Select(x => x.ToInt()).ToList();
        config.ToolTypeFileterEnabled = toolTypeSelectCtrl.TitleChecked;
        // The regex drops everything from the first "(" onward, so the value "Drill(2 flutes)" is
        // stored as "Drill".
        config.SelectedToolTypeList = config.ToolTypeFileterEnabled
                                          ? toolTypeSelectCtrl.GetItems().Select(x => x.ReplaceByRegex(@"\(.*", "")).ToList()
                                          : null;
        config.LubricationPresenceFilterEnabled = checkLubricationSelect.Checked;
        config.SelectedLubricationPresenceList = config.LubricationPresenceFilterEnabled ? lubricationChecks.SelectedItems<bool>() : null;
        config.MaterialFilterEnabled = checkMaterialSelect.Checked;
        config.SelectedMaterialList = config.MaterialFilterEnabled
                                          ? SelectedMaterials.Select(x => x.MaterialCode).ToList()
                                          : null;
        config.SelectedMaterialRawList = SelectedMaterials.Select(x => x.MaterialCode.ToString()).ToList();
        config.HeatTreatmentSymbolFilterEnabled = checkHeatTreatmentSelect.Checked;
        config.SelectedHeatTreatmentSymbolList =
            config.HeatTreatmentSymbolFilterEnabled ? heatTreatmentChecks.SelectedItems<string>() : null;
        config.ToolDiameterFilterEnabled = DiaRangeCtrl.TitleChecked;
        // The diameter bounds are copied through ToDbl even when the diameter filter is off; only
        // ToolDiameterFilterEnabled says whether they apply.
        config.ToolDiameterFrom = DiaRangeCtrl.Min.ToDbl();
        config.ToolDiameterTo = DiaRangeCtrl.Max.ToDbl();
        config.ToolIdFilterEnabled = chkToolId.Checked;
        config.SelectedToolIdList = config.ToolIdFilterEnabled ? SelectedToolIds.ToList() : null;
        config.CuttingRoughnessFilterEnabled = chkCuttingRoughness.Checked;
        config.SelectedCuttingRoughnessList = config.CuttingRoughnessFilterEnabled ? cuttingRoughnessChecks.SelectedItems<int>() : null;
    }

    (IList, int, string) IHistoryDataSearchConditionEditor<AnonymousCuttingConditionSearchCondition>.GetData(int offset, int limit, bool forGrid)
    {
        // The search gets a new condition object filled by CopyFrom rather than the editor's own
        // config object.
        var condition = new AnonymousCuttingConditionSearchCondition();
        condition.CopyFrom(AnonymousCuttingCondition.Config);
        // The service takes limit before offset, the reverse of this method's parameters. The
        // result rows go through ToAnonymousCol and are returned with the total count and the
        // service message.
        var searchResult = Program.Service.SearchDwhAnonymousCuttingCondition(condition, limit, offset);
        return (searchResult.ResultList.Select(s => s.ToAnonymousCol()).ToList(), searchResult.Count, searchResult.Message);
    }

    void IHistoryDataSearchConditionEditor<AnonymousCuttingConditionSearchCondition>.SetConditionVisibility()
    {
        LatestCuttingCondition.SetConditionVisibility();
        // These panels are hidden after the shared visibility call, so they end up hidden whatever
        // that call sets.
        pnlMcSearch.Visible = false;
        pnlWorkPartsName.Visible = false;
    }

    void IHistoryDataSearchConditionEditor<AnonymousCuttingConditionSearchCondition>.Reset()
    {
        LatestCuttingCondition.Reset();
    }

    void IHistoryDataSearchConditionEditor<AnonymousCuttingConditionSearchCondition>.Validate()
    {
        AnonymousCuttingCondition.Config.Validate();
    }

    // Returns this typed as the chips-change interface, so the explicit implementations below can
    // reach its Config.
    private IHistoryDataSearchConditionEditor<CuttingChipsChangeSearchCondition> CuttingChipsChange => this;
    // The condition object is created once per editor and kept for the editor's lifetime; the
    // methods below change its fields in place.
    CuttingChipsChangeSearchCondition IHistoryDataSearchConditionEditor<CuttingChipsChangeSearchCondition>.Config { get; } = new CuttingChipsChangeSearchCondition();
    MessageType IHistoryDataSearchConditionEditor<CuttingChipsChangeSearchCondition>.Type => MessageType.CuttingChipsChange;

    void IHistoryDataSearchConditionEditor<CuttingChipsChangeSearchCondition>.ConfigToCtl()
    {
        var condition = CuttingChipsChange.Config;
        dateRangeCtrl.SetValue(condition.FromDate, condition.ToDate);
        this.SetSortColumn<CuttingChipsChangeColumns>(condition.SortColumn, condition.Acending);
        pnlMcSearch.TitleChecked = condition.McIdFilterEnabled;
        // The machine selection is refreshed from the condition as a whole rather than from a
        // single list.
        RefreshSelectedMcInfos(condition);

        toolSelectCtrl.TitleChecked = condition.ToolNameFilterEnabled;
        toolSelectCtrl.SetItems(condition.SelectedToolNameList);
        toolNoSelectCtrl.TitleChecked = condition.ToolNoFilterEnabled;
        // A null tool-number list passes null through to SetItems; otherwise each number is turned
        // into text for the control.
        toolNoSelectCtrl.SetItems(condition.SelectedToolNoList?.Select(x => x.ToString()));
        toolTypeSelectCtrl.TitleChecked = condition.ToolTypeFilterEnabled;
        SetToolTypes(condition.SelectedToolTypeList);
        chkWorkPartsName.Checked = condition.PartsNameFilterEnabled;
        // A null or empty list becomes a new empty list. A non-empty one is copied with ToList, so
        // editing the selection does not change the config's list.
        if(condition.SelectedPartsNameList.IsNullOrEmpty())
            SelectedWorkPartsNames = new List<string>();
        else
            SelectedWorkPartsNames = condition.SelectedPartsNameList.ToList();
        chkMainProgram.Checked = condition.ProgramNameFilterEnabled;
        if(condition.SelectedProgramNameList.IsNullOrEmpty())
            SelectedMainPrograms = new List<string>();
        else
            SelectedMainPrograms = condition.SelectedProgramNameList.ToList();
        // The major and minor category controls are filled from the lists held by the condition.
        SetSearchConditionCtrl(condition.SelectedMajorCategoryList, selectToolMajorTypeCtrl);
        SetSearchConditionCtrl(condition.SelectedMinorCategoryList, selectToolMinorTypeCtrl);
    }

    void IHistoryDataSearchConditionEditor<CuttingChipsChangeSearchCondition>.CtlToConfig()
    {
        var condition = CuttingChipsChange.Config;
        (condition.FromDate, condition.ToDate) = dateRangeCtrl.GetValue();
        condition.SortColumn = sortColumnCtrl.PropertyName;
        condition.Acending = sortColumnCtrl.Ascending;
        condition.McIdFilterEnabled = pnlMcSearch.TitleChecked;
        // The machine IDs are read even when the machine filter is off; McIdFilterEnabled alone
        // says whether they apply.
        condition.SelectedMcIdList = GetSelectedMcIds();
        condition.ToolNameFilterEnabled = toolSelectCtrl.TitleChecked;
        condition.SelectedToolNameList = condition.ToolNameFilterEnabled ? toolSelectCtrl.GetItems() : null;
        condition.ToolNoFilterEnabled = toolNoSelectCtrl.TitleChecked;
        condition.SelectedToolNoList = toolNoSelectCtrl.GetItems().Select(x => x.ToInt()).ToList();
        condition.ToolTypeFilterEnabled = toolTypeSelectCtrl.TitleChecked;
        condition.SelectedToolTypeList = condition.ToolTypeFilterEnabled
                                             ? toolTypeSelectCtrl.GetItems().Select(x => x.ReplaceByRegex(@"\(.*", "")).ToList()
                                             : null;
        condition.PartsNameFilterEnabled =chkWorkPartsName.Checked;
        // The selected parts names are copied with ToList, so the config does not hold the same
        // list object the editor keeps changing.
        condition.SelectedPartsNameList = condition.PartsNameFilterEnabled?SelectedWorkPartsNames.ToList():null;
        condition.ProgramNameFilterEnabled = chkMainProgram.Checked;
        condition.SelectedProgramNameList =
        condition.ProgramNameFilterEnabled?SelectedMainPrograms.ToList():null;
        // The config's existing category list objects are passed in together with their controls,
        // and no new lists are assigned here.
        SetSearchConditionInfo(condition.SelectedMajorCategoryList, selectToolMajorTypeCtrl);
        SetSearchConditionInfo(condition.SelectedMinorCategoryList, selectToolMinorTypeCtrl);
    }

    (IList, int, string) IHistoryDataSearchConditionEditor<CuttingChipsChangeSearchCondition>.GetData(int offset, int limit, bool forGrid)
    {
        // Unlike the other two GetData methods, this one passes the editor's own Config object
        // straight to the service without copying it.
        var searchResult = Program.Service.SearchDwhCuttingChipsChange(CuttingChipsChange.Config, limit, offset);
        return (searchResult.ResultList.Select(s => s.ToColumns()).ToList(), searchResult.Count, searchResult.Message);
    }

    // This method only turns panels on; panels hidden for other types are not hidden here.
    void IHistoryDataSearchConditionEditor<CuttingChipsChangeSearchCondition>.SetConditionVisibility()
    {
        toolSelectCtrl.Visible = true;
        toolNoSelectCtrl.Visible = true;
        pnlWorkPartsName.Visible = true;
        pnlMainProgram.Visible = true;
        selectToolMajorTypeCtrl.Visible = true;
        selectToolMinorTypeCtrl.Visible = true;
    }

    void IHistoryDataSearchConditionEditor<CuttingChipsChangeSearchCondition>.Reset()
    {
        var condition = CuttingChipsChange.Config;
        // After a reset the search covers today only (FromDate and ToDate both today), sorted by
        // "Date" in ascending order, with every listed filter off and its list null.
        condition.FromDate = DateTime.Today;
        condition.ToDate = DateTime.Today;
        condition.SortColumn = "Date";
        condition.Acending = true;
        condition.McIdFilterEnabled = false;
        condition.SelectedMcIdList = null;
        condition.ToolNameFilterEnabled = false;
        condition.SelectedToolNameList = null;
        condition.ToolTypeFilterEnabled = false;
        condition.SelectedToolTypeList = null;
        condition.ToolNoFilterEnabled = false;
        condition.SelectedToolNoList = null;
        condition.WorkPartsNoFilterEnabled = false;
        condition.SelectedWorkPartsNoList = null;
        condition.ProcessNameFilterEnabled = false;
        condition.SelectedProcessNameList = null;
        condition.PartsNameFilterEnabled = false;
        condition.SelectedPartsNameList = null;
        condition.ProgramNameFilterEnabled = false;
        condition.SelectedProgramNameList = null;
    }


    // No checks are made, so any combination of chips-change conditions is accepted.
    void IHistoryDataSearchConditionEditor<CuttingChipsChangeSearchCondition>.Validate()
    {
    }

    private IHistoryDataSearchConditionEditor<CuttingConditionSearchCondition> CuttingCondition => this;

    // The cutting-condition editor hands back the latest-cutting-condition config object. Both
    // editors therefore read and write the same instance, and a change made through one is seen by
    // the other.
    CuttingConditionSearchCondition IHistoryDataSearchConditionEditor<CuttingConditionSearchCondition>.Config => LatestCuttingCondition.Config;

    MessageType IHistoryDataSearchConditionEditor<CuttingConditionSearchCondition>.Type => MessageType.CuttingCondition;

    void IHistoryDataSearchConditionEditor<CuttingConditionSearchCondition>.ConfigToCtl()
    {
        // Filling the controls is left entirely to the latest-cutting-condition editor, because
        // both share one config.
        LatestCuttingCondition.ConfigToCtl();
    }

    void IHistoryDataSearchConditionEditor<CuttingConditionSearchCondition>.CtlToConfig()
    {
        LatestCuttingCondition.CtlToConfig();
    }

    (IList, int, string) IHistoryDataSearchConditionEditor<CuttingConditionSearchCondition>.GetData(int offset, int limit, bool forGrid)
    {
        // The shared config is copied into a new object with CopyFrom before the search. The
        // service gets limit before offset, and each row is converted with ToColumns.
        var condition = new CuttingConditionSearchCondition();
        condition.CopyFrom(CuttingCondition.Config);
        var searchResult = Program.Service.SearchDwhCuttingCondition3(condition, limit, offset);
        return (searchResult.ResultList.Select(s => s.ToColumns()).ToList(), searchResult.Count, searchResult.Message);
    }

    void IHistoryDataSearchConditionEditor<CuttingConditionSearchCondition>.SetConditionVisibility()
    {
        // The visibility, reset and validation calls below are forwarded the same way, so both
        // types show the same panels and follow the same rules.
        LatestCuttingCondition.SetConditionVisibility();
    }

    void IHistoryDataSearchConditionEditor<CuttingConditionSearchCondition>.Reset()
    {
        LatestCuttingCondition.Reset();
    }

    void IHistoryDataSearchConditionEditor<CuttingConditionSearchCondition>.Validate()
    {
        LatestCuttingCondition.Validate();
    }

    // Returns this typed as the latest-cutting-condition interface; both the cutting-condition and
    // the anonymous editors make their calls through it.
    private IHistoryDataSearchConditionEditor<LatestCuttingConditionSearchCondition> LatestCuttingCondition => this;
    // This condition object is created once and is also what CuttingCondition.Config returns.
    LatestCuttingConditionSearchCondition IHistoryDataSearchConditionEditor<LatestCuttingConditionSearchCondition>.Config { get; } = new LatestCuttingConditionSearchCondition();
    MessageType IHistoryDataSearchConditionEditor<LatestCuttingConditionSearchCondition>.Type => MessageType.LatestCuttingCondition;
}
