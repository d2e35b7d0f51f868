/*
 * A search-condition editor that keeps one condition object per history-data type, each through
 * its own explicit interface implementation. The date range, sort column and machine panel
 * controls are shared by every type, so which interface the caller goes through decides which
 * Config they fill. ConfigToCtl pushes a Config into the controls and CtlToConfig reads the
 * controls back into it. GetData passes only that Config to a Program.Service search with paging,
 * so CtlToConfig has to run first for edits to count. It returns the rows mapped to column
 * objects, the total count and the service message.
 */
using GalleVio;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Controls;
using EvlaTix.KMV.Controls;
using GalleVio.Ai;
using System;
using System.Collections;
using System.Collections.Generic;
using System.Linq;
using Ralvero.Common.Data;
using EvlaTix.KMV.DataSources;
using Ralvero.Common.UI;
using GalleVio.AzureDb;
using GalleVio.AzureDb.SearchConditions;
using GalleVio.SqlServerModel;
using System.Windows.Forms;

namespace EvlaTix.KMV.Forms {
    public partial class HistoryDataSearchConditionEditor : ConfigCtlBase,
        IHistoryDataSearchConditionEditor<ImageJudgeSearchCondition>,
        IHistoryDataSearchConditionEditor<AggregateSearchCondition>,
        IHistoryDataSearchConditionEditor<CraneInspectionSearchCondition>,
        IHistoryDataSearchConditionEditor<HobSearchCondition>,
        IHistoryDataSearchConditionEditor<ConsumableChangeSearchCondition>,
        IHistoryDataSearchConditionEditor<ProcessRecordSearchCondition>,
        IHistoryDataSearchConditionEditor<McIndicatorDataSearchCondition>,
        IHistoryDataSearchConditionEditor<PhotoSearchCondition>,
        IHistoryDataSearchConditionEditor<AiAlarmSearchCondition>,
        IHistoryDataSearchConditionEditor<AlarmSearchCondition>,
        IHistoryDataSearchConditionEditor<AnonymousCuttingConditionSearchCondition>,
        IHistoryDataSearchConditionEditor<CuttingChipsChangeSearchCondition>,
        IHistoryDataSearchConditionEditor<CuttingConditionSearchCondition>,
        IHistoryDataSearchConditionEditor<LatestCuttingConditionSearchCondition>,
        IHistoryDataSearchConditionEditor<LatestWeldingConditionSearchCondition>,
        IHistoryDataSearchConditionEditor<McPowerOnOffSearchCondition>,
        IHistoryDataSearchConditionEditor<MeasStartEndSearchCondition>,
        IHistoryDataSearchConditionEditor<ProcessEndSearchCondition>,
        IHistoryDataSearchConditionEditor<ProcessPauseSearchCondition>,
        IHistoryDataSearchConditionEditor<ProcessStartSearchCondition>,
        IHistoryDataSearchConditionEditor<ProcessStopSearchCondition>,
        IHistoryDataSearchConditionEditor<ProductionVolumeSearchCondition>,
        IHistoryDataSearchConditionEditor<ToolingListSearchCondition>,
        IHistoryDataSearchConditionEditor<WeldingConditionSearchCondition>
     {
        #region AiAlarm
        // The AI alarm condition's own loading of the controls (without it the editor's ConfigToCtl comes back here)
        void IHistoryDataSearchConditionEditor<AiAlarmSearchCondition>.ConfigToCtl() {
            var config = AiAlarm.Config;
            dateRangeCtrl.SetValue(config.FromDate, config.ToDate);
            this.SetSortColumn<AiAlarmColumns>(config.SortColumn, config.Acending);
            pnlLearningResultNameSelect.TitleChecked = config.LearningResultNameFilterEnabled;
            // Shows the chosen learning result names as one comma-joined label; a null list shows
            // an empty label.
            lblLearningResultNameSelect.Text = config.SelectedLearningResultNameList?.JoinStr(", ") ?? "";
            pnlMcSearch.TitleChecked = config.McIdFilterEnabled;
            RefreshSelectedMcInfos(config);
            chkWorkId.Checked = config.WorkIdFilterEnabled;
            // ToList gives the editor its own copy, so later edits to SelectedWorkIds do not
            // change the list held in the config; a null list becomes an empty one.
            SelectedWorkIds = config.SelectedWorkIdList?.ToList() ?? new List<string>();
            workPartsNoSelectCtrl.TitleChecked = config.WorkPartsNoFilterEnabled;
            workPartsNoSelectCtrl.SetItems(config.SelectedWorkPartsNoList);
            chkWorkPartsName.Checked = config.WorkPartsNameFilterEnabled;
            SelectedWorkPartsNames = config.SelectedWorkPartsNameList?.ToList() ?? new List<string>();
            processNameSelectCtrl.TitleChecked = config.ProcessNameFilterEnabled;
            processNameSelectCtrl.SetItems(config.SelectedProcessNameList);
            toolNoSelectCtrl.TitleChecked = config.ToolNoFilterEnabled;
            // Tool numbers are stored as ints but the select control holds strings, so each is
            // formatted as text; CtlToConfig parses them back with ToInt.
            toolNoSelectCtrl.SetItems(config.SelectedToolNoList?.Select(x => $"{x}"));
            chkMainProgram.Checked = config.MainProgramFilterEnabled;
            SelectedMainPrograms = config.SelectedMainProgramList?.ToList() ?? new List<string>();
            aiAlarmResultPanel.TitleChecked = config.ResultEnabled;
            // A null list gives null != 1, which is true. So true stands for "all result types",
            // and only a one-element list gives false. Example: SelectedResultList = [Ok] has
            // Count 1, so Value is false, and CtlToConfig writes back List.New(Ok).
            aiAlarmResultBool.Value = config.SelectedResultList?.Count != 1;
        }
        void IHistoryDataSearchConditionEditor<AiAlarmSearchCondition>.CtlToConfig() {
            var config = AiAlarm.Config;
            {
                var (f, t) = dateRangeCtrl.GetValue();
                config.FromDate = f;
                config.ToDate = t;
            }
            config.SortColumn = sortColumnCtrl.PropertyName;
            config.Acending = sortColumnCtrl.Ascending;

            // The learning result picker sets the machine list together with the name. So
            // switching off the name filter also unticks the machine panel, and this has to happen
            // before McIdFilterEnabled is read from pnlMcSearch below.
            if (config.LearningResultNameFilterEnabled && !pnlLearningResultNameSelect.TitleChecked) {
                pnlMcSearch.TitleChecked = false;
            }
            config.LearningResultNameFilterEnabled = pnlLearningResultNameSelect.TitleChecked;
            // With the filter off, the stored names are dropped so the search does not narrow by
            // them.
            if (!config.LearningResultNameFilterEnabled) {
                config.SelectedLearningResultNameList = null;
            }

            config.McIdFilterEnabled = pnlMcSearch.TitleChecked;
            // The machine list is read whether or not the machine filter is enabled.
            config.SelectedMcIdList = GetSelectedMcIds();

            config.WorkIdFilterEnabled = this.chkWorkId.Checked;
            // The pattern from here on is that a disabled filter stores null instead of the list
            // the user last picked.
            config.SelectedWorkIdList = config.WorkIdFilterEnabled ? this.SelectedWorkIds.ToList() : null;

            config.WorkPartsNoFilterEnabled = workPartsNoSelectCtrl.TitleChecked;
            config.SelectedWorkPartsNoList = config.WorkPartsNoFilterEnabled ? workPartsNoSelectCtrl.GetItems() : null;

            config.WorkPartsNameFilterEnabled = chkWorkPartsName.Checked;
            config.SelectedWorkPartsNameList = config.WorkPartsNameFilterEnabled ? this.SelectedWorkPartsNames.ToList() : null;

            config.ProcessNameFilterEnabled = processNameSelectCtrl.TitleChecked;
            config.SelectedProcessNameList = config.ProcessNameFilterEnabled ? processNameSelectCtrl.GetItems() : null;

            config.ToolNoFilterEnabled = toolNoSelectCtrl.TitleChecked;
            // Each tool number string is converted back to an int.
            config.SelectedToolNoList = toolNoSelectCtrl.GetItems().Select(x => x.ToInt()).ToList();

            config.MainProgramFilterEnabled = chkMainProgram.Checked;
            config.SelectedMainProgramList = config.MainProgramFilterEnabled ? this.SelectedMainPrograms.ToList() : null;

            config.ResultEnabled = aiAlarmResultPanel.TitleChecked;
            // True selects every AI alarm result type. False narrows to Ok only, which mirrors the
            // Count != 1 test in ConfigToCtl.
            config.SelectedResultList = aiAlarmResultBool.Value ? AiAlarmResultTypeMixIn.GetAll() : List.New(AiAlarmResultType.Ok);
        }
        (IList, int, string) IHistoryDataSearchConditionEditor<AiAlarmSearchCondition>.GetData(int offset, int limit, bool forGrid) {
            // The service takes limit before offset, the reverse of this method's parameters.
            var res = Program.Service.SearchDwhAiAlarm(AiAlarm.Config, limit, offset);
            var list = res.ResultList.Select(s => s.ToColumns()).ToList();
            return (list, res.Count, res.Message);
        }
        // Only turns on the panels AI alarm conditions use; none are hidden here.
        void IHistoryDataSearchConditionEditor<AiAlarmSearchCondition>.SetConditionVisibility() {
            pnlWorkId.Visible = true;
            workPartsNoSelectCtrl.Visible = true;
            pnlWorkPartsName.Visible = true;
            processNameSelectCtrl.Visible = true;
            toolNoSelectCtrl.Visible = true;
            pnlMainProgram.Visible = true;
            pnlLearningResultNameSelect.Visible = true;
            aiAlarmResultPanel.Visible = true;
        }
        void IHistoryDataSearchConditionEditor<AiAlarmSearchCondition>.Reset() {
            // Clears the config in place. The controls keep showing the old values until
            // ConfigToCtl runs again.
            AiAlarm.Config.Clear();
        }
        // No checks are made on AI alarm conditions before a search.
        void IHistoryDataSearchConditionEditor<AiAlarmSearchCondition>.Validate() {
            //do nothing
        }

        private void btnLearningResultNameSelect_Click(object sender, EventArgs e) {
            var config = AiAlarm.Config;
            // The picker opens on the first stored machine and learning result name; if either
            // list is null or empty it gets null for that default.
            var defaultMc = config.SelectedMcIdList?.FirstOrDefault();
            var defaultLearn = config.SelectedLearningResultNameList?.FirstOrDefault();
            var res = LearningResultInfoMixIn.Select(ParentForm, defaultMc, defaultLearn, null, true);
            // A null result is treated as cancel: the config and controls stay unchanged.
            if (res == null) {
                return;
            }
            // A pick replaces both lists with a single entry each, so one learning result and its
            // own machine are selected together.
            config.SelectedLearningResultNameList = new List<string> { res.DisplayName };
            config.SelectedMcIdList = new List<string> { res.Mc.McId };
            RefreshSelectedMcInfos(config);
            // Done only after the config and machine display are updated, so listeners see the new
            // selection.
            OnCtlChange(true);
        }
        #endregion

        #region Alarm
        // Aggregate rows over the alarm search's date range, filled by RefreshAggregateForAlarm on
        // each Alarm GetData call.
        public List<Aggregate> AggregateForAlarm { get; private set; }
        // Views this editor through the alarm interface so its explicitly implemented members can
        // be reached.
        private IHistoryDataSearchConditionEditor<AlarmSearchCondition> Alarm => this;

        // One condition object for the life of the editor; Reset clears it rather than replacing
        // it.
        AlarmSearchCondition IHistoryDataSearchConditionEditor<AlarmSearchCondition>.Config { get; }
        = new AlarmSearchCondition();

        MessageType IHistoryDataSearchConditionEditor<AlarmSearchCondition>.Type => MessageType.Alarm;

        void IHistoryDataSearchConditionEditor<AlarmSearchCondition>.ConfigToCtl() {
            var config = Alarm.Config;
            dateRangeCtrl.SetValue(config.FromDate, config.ToDate);
            this.SetSortColumn<AlarmColumns>(config.SortColumn, config.Acending);

            pnlMcSearch.TitleChecked = config.McIdFilterEnabled;
            RefreshSelectedMcInfos(config);

            chkAlarmNo.Checked = config.AlarmNoFilterEnabled;
            // A null or empty stored list gives a fresh empty list, so SelectedAlarmNos is not
            // left null.
            if (!config.SelectedAlarmNoList.IsNullOrEmpty()) {
                SelectedAlarmNos = config.SelectedAlarmNoList.ToList();
            }
            else {
                SelectedAlarmNos = new List<string>();
            }

            chkAlarmContent.Checked = config.AlarmContentFilterEnabled;
            if (!config.SelectedAlarmContentList.IsNullOrEmpty()) {
                SelectedAlarmContents = config.SelectedAlarmContentList.ToList();
            }
            else {
                SelectedAlarmContents = new List<string>();
            }

            chkAlmAbnormality.TitleChecked = config.AbnormalityFilterEnabled;
            // The abnormality choices are bool values chosen through the check list.
            chkAlmAbnormality.SelectItems(config.SelectedAbnormalityList);
        }
        void IHistoryDataSearchConditionEditor<AlarmSearchCondition>.CtlToConfig() {
            var config = Alarm.Config;
            {
                var (f, t) = dateRangeCtrl.GetValue();
                config.FromDate = f;
                config.ToDate = t;
            }
            config.SortColumn = sortColumnCtrl.PropertyName;
            config.Acending = sortColumnCtrl.Ascending;

            config.McIdFilterEnabled = pnlMcSearch.TitleChecked;
            config.SelectedMcIdList = GetSelectedMcIds();

            config.AlarmNoFilterEnabled = chkAlarmNo.Checked;
            // Disabled alarm number and content filters store null, as in the other types.
            config.SelectedAlarmNoList = config.AlarmNoFilterEnabled ? SelectedAlarmNos.ToList() : null;
            config.AlarmContentFilterEnabled = chkAlarmContent.Checked;
            config.SelectedAlarmContentList = config.AlarmContentFilterEnabled ? SelectedAlarmContents.ToList() : null;

            config.AbnormalityFilterEnabled = chkAlmAbnormality.TitleChecked;
            // Unlike the other filters, a disabled abnormality filter stores an empty list rather
            // than null.
            config.SelectedAbnormalityList = config.AbnormalityFilterEnabled ? chkAlmAbnormality.GetSelectedItems<bool>() : new List<bool>();
        }
        (IList, int, string) IHistoryDataSearchConditionEditor<AlarmSearchCondition>.GetData(int offset, int limit, bool forGrid) {
            var res = Program.Service.SearchDwhAlarm(Alarm.Config, limit, offset);
            // Runs after the alarm search on every page request, so the aggregates follow the
            // config used for that search.
            RefreshAggregateForAlarm();
            var list = res.ResultList.Select(s => s.ToColumns()).ToList();
            return (list, res.Count, res.Message);
        }
        private void RefreshAggregateForAlarm() {
            // Aggregates are fetched only when the condition names a single machine that
            // IsFullAccessMcId accepts. Any other case gets an empty list.
            if (Alarm.Config.IsSingleMc() && IsFullAccessMcId(Alarm.Config.SelectedMcIdList.FirstOrDefault())) {
                var cond = new AggregateSearchCondition();
                // Clear runs first so the fields set below are not reset by it.
                cond.Clear();
                cond.FromDate = Alarm.Config.FromDate;
                cond.ToDate = Alarm.Config.ToDate;
                cond.McIdFilterEnabled = true;
                cond.SelectedMcIdList.CopyFrom(Alarm.Config.SelectedMcIdList);
                // Validate is called on the built condition before the service search.
                cond.Validate();
                // int.MaxValue as limit with offset 0 asks for every aggregate row in the range in
                // one call.
                AggregateForAlarm = Program.Service.SearchDwhAggregate(cond, int.MaxValue, 0).ResultList;
                // Keeps one row per AggregateFrom value. Example: three rows sharing one
                // AggregateFrom and two with another become two rows.
                AggregateForAlarm = AggregateForAlarm.Distinct((x, y) => x.AggregateFrom == y.AggregateFrom).ToList();
            }
            else {
                AggregateForAlarm = new List<Aggregate>();
            }
        }
        // Only adds the alarm number, alarm content and abnormality panels; nothing is hidden
        // here.
        void IHistoryDataSearchConditionEditor<AlarmSearchCondition>.SetConditionVisibility() {
            pnlAlarmNo.Visible = true;
            pnlAlarmContent.Visible = true;
            this.chkAlmAbnormality.Visible = true;
        }

        void IHistoryDataSearchConditionEditor<AlarmSearchCondition>.Reset() {
            Alarm.Config.Clear();
        }
        // No checks are made on alarm conditions before a search.
        void IHistoryDataSearchConditionEditor<AlarmSearchCondition>.Validate() {
            //do nothing
        }
        #endregion

        #region  anonymous cutting condition
        // Views this editor through the anonymous cutting condition interface so its explicit
        // members can be reached.
        private IHistoryDataSearchConditionEditor<AnonymousCuttingConditionSearchCondition> AnonymousCuttingCondition => this;
        AnonymousCuttingConditionSearchCondition IHistoryDataSearchConditionEditor<AnonymousCuttingConditionSearchCondition>.Config { get; }
            = new AnonymousCuttingConditionSearchCondition();

        // Tags this condition type with MessageType.AnonymousCuttingCondition.
        MessageType IHistoryDataSearchConditionEditor<AnonymousCuttingConditionSearchCondition>.Type => MessageType.AnonymousCuttingCondition;

        void IHistoryDataSearchConditionEditor<AnonymousCuttingConditionSearchCondition>.ConfigToCtl() {
            var config = AnonymousCuttingCondition.Config;
            dateRangeCtrl.SetValue(config.FromDate, config.ToDate);
            // Sorting uses the CuttingCondition2Columns set.
            this.SetSortColumn<CuttingCondition2Columns>(config.SortColumn, config.Acending);
            pnlMcSearch.TitleChecked = config.McIdFilterEnabled;
            RefreshSelectedMcInfos(config);

            toolSelectCtrl.TitleChecked = config.ToolNameFilterEnabled;
            toolSelectCtrl.SetItems(config.SelectedToolNameList);
            toolNoSelectCtrl.TitleChecked = config.ToolNoFilterEnabled;
            // Tool numbers are formatted as text for the string-based select control.
            toolNoSelectCtrl.SetItems(config.SelectedToolNoList?.Select(x => $"{x}"));
            toolTypeSelectCtrl.TitleChecked = config.ToolTypeFileterEnabled;
            SetToolTypes(config.SelectedToolTypeList);
            checkLubricationSelect.Checked = config.LubricationPresenceFilterEnabled;
            lubricationChecks.SelectItems(config.SelectedLubricationPresenceList);

            checkMaterialSelect.Checked = config.MaterialFilterEnabled;
            // The stored material codes are matched against the material list from the database,
            // so the selection can hold full WorkMaterial objects.
            var materials = Program.DbManager.GetWorkMaterialList(false);
            if (!config.SelectedMaterialRawList.IsNullOrEmpty()) {
                // Codes with no matching MaterialCode are dropped, and each remaining code maps to
                // the first match. Example: stored ["A", "Z"] with only "A" in the database gives
                // one selected material.
                SelectedMaterials = config.SelectedMaterialRawList
                    .Where(x => materials.Any(y => y.MaterialCode.Equals(x)))
                    .Select(x => materials.FirstOrDefault(y => y.MaterialCode.Equals(x)))
                    .ToList();
            }
            else {
                // A null or empty stored list gives an empty selection instead of null.
                SelectedMaterials = new List<WorkMaterial>();
            }
            checkHeatTreatmentSelect.Checked = config.HeatTreatmentSymbolFilterEnabled;
            heatTreatmentChecks.SelectItems(config.SelectedHeatTreatmentSymbolList);
            DiaRangeCtrl.TitleChecked = config.ToolDiameterFilterEnabled;
            DiaRangeCtrl.SetValue(config.ToolDiameterFrom, config.ToolDiameterTo, DoubleRange);
            chkToolId.Checked = config.ToolIdFilterEnabled;
            // A null tool id list becomes an empty list; otherwise the editor gets its own copy.
            SelectedToolIds = config.SelectedToolIdList?.ToList() ?? new List<string>();
            chkCuttingRoughness.Checked = config.CuttingRoughnessFilterEnabled;
            cuttingRoughnessChecks.SelectItems(config.SelectedCuttingRoughnessList);
        }
        #endregion 
    }
}
