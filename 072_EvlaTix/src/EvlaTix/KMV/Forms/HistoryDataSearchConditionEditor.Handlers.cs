/*
 * Event handlers and the config/control sync for a history-data search editor, where one control
 * serves many search-condition types. The selection buttons each open a picker, store the result
 * in a Selected… field and report a change through OnCtlChange. The message-type combo sets
 * CurrentMessageType, and ConfigToCtl and CtlToConfig use that value to pick which per-type object
 * to call. Both then run the same shared condition transfers. ConfigToCtl also redraws the
 * "selected count" labels and shows each detail panel only while its checkbox is ticked. The two
 * Check…Enabled methods fill lookup dictionaries, keyed per result row, for quality data and 3D
 * data.
 */
using Ralvero.Common;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Forms;
using EvlaTix.KMLib.Km3D;
using EvlaTix.KMV.DataSources;
using GalleVio.AzureDb;
using GalleVio.AzureDb.SearchConditions;
using GalleVio.KaizenApps;
using GalleVio.SqlServerModel;
using System.Windows.Forms;
using System.Collections.Generic;
using System.Linq;
using System;

using MessageType = GalleVio.AzureDb.MessageType;


namespace EvlaTix.KMV.Forms
{
    public partial class HistoryDataSearchConditionEditor : Ralvero.Common.UI.ConfigCtlBase, IHistoryDataSearchConditionEditor<ImageJudgeSearchCondition>, IHistoryDataSearchConditionEditor<AggregateSearchCondition>, IHistoryDataSearchConditionEditor<CraneInspectionSearchCondition>, IHistoryDataSearchConditionEditor<HobSearchCondition>, IHistoryDataSearchConditionEditor<ConsumableChangeSearchCondition>, IHistoryDataSearchConditionEditor<ProcessRecordSearchCondition>, IHistoryDataSearchConditionEditor<McIndicatorDataSearchCondition>, IHistoryDataSearchConditionEditor<PhotoSearchCondition>, IHistoryDataSearchConditionEditor<AiAlarmSearchCondition>, IHistoryDataSearchConditionEditor<AlarmSearchCondition>, IHistoryDataSearchConditionEditor<AnonymousCuttingConditionSearchCondition>, IHistoryDataSearchConditionEditor<CuttingChipsChangeSearchCondition>, IHistoryDataSearchConditionEditor<CuttingConditionSearchCondition>, IHistoryDataSearchConditionEditor<LatestCuttingConditionSearchCondition>, IHistoryDataSearchConditionEditor<LatestWeldingConditionSearchCondition>, IHistoryDataSearchConditionEditor<McPowerOnOffSearchCondition>, IHistoryDataSearchConditionEditor<MeasStartEndSearchCondition>, IHistoryDataSearchConditionEditor<ProcessEndSearchCondition>, IHistoryDataSearchConditionEditor<ProcessPauseSearchCondition>, IHistoryDataSearchConditionEditor<ProcessStartSearchCondition>, IHistoryDataSearchConditionEditor<ProcessStopSearchCondition>, IHistoryDataSearchConditionEditor<ProductionVolumeSearchCondition>, IHistoryDataSearchConditionEditor<ToolingListSearchCondition>, IHistoryDataSearchConditionEditor<WeldingConditionSearchCondition>
    {
        // Opens a multi-select list of pause reasons, leaving out None, sorted ascending and
        // preloaded with the current SelectedPauseFactors.
        private void btnPauseFactor_Click(Object sender, EventArgs e)
        {
            var form = new KmListSelectForm<PauseReasons>()
            {
                MultiSelect = true,
                Values = PauseReasonsMixin.GetAllwithoutNone(),
                ValueNameSelector = item => item.Name()
            };
            form.SetSelectedValues(SelectedPauseFactors);
            form.Size = new System.Drawing.Size { Width = 500, Height = 600 };
            form.SortOrder = SortOrder.Ascending;
            form.ShowDialogAndDispose(this);
            // An empty result leaves the previous SelectedPauseFactors as they were, so this
            // dialog can add or replace choices but cannot clear them all.
            if (form.GetSelectedValues().Count > 0)
            {
                SelectedPauseFactors = form.GetSelectedValues();
            }
            // Runs even when nothing was chosen. The flag is the DoCtlToConfig value that
            // configCtl_Change also forwards.
            OnCtlChange(true);
        }

        private void btnPcName_Click(Object sender, EventArgs e)
        {
            // Passed by ref so that SelectItems can assign a new list to the field itself. C#
            // allows this only because SelectedPcNames is a field or local, not a property. The
            // checkbox caption is passed to SelectItems as its first argument.
            SelectItems(chkPcName.Text, ref SelectedPcNames);
        }

        private void btnSelectMaterial_Click(Object sender, EventArgs e)
        {
            // The picker starts from the current SelectedMaterials and offers the list from
            // GetWorkMaterialList(true), grouped by WorkMaterialCategorys.
            var args = new WorkMaterialSelectArgs()
            {
                SelectedMaterialList = SelectedMaterials,
                SelectItems = Program.DbManager.GetWorkMaterialList(true),
                Categories = Program.DbManager.WorkMaterialCategorys
            };

            var materials = WorkMaterialFunc.SelectWorkMaterials(this, args);
            // As with the pause factors, an empty result keeps the old selection. A non-empty
            // result is copied into a new List.
            if (materials.Count > 0)
            {
                SelectedMaterials = materials.ToList();
            }
            OnCtlChange(true);
        }

        private void btnToolID_Click(Object sender, EventArgs e)
        {
            // Same SelectItems pattern as the PC-name button, here for tool IDs.
            SelectItems(chkToolId.Text, ref SelectedToolIds);
        }

        private void btnTorchName_Click(Object sender, EventArgs e)
        {
            SelectItems(chkTorchName.Text, ref SelectedTorchNames);
        }

        private void btnWeldingPowerSupply_Click(Object sender, EventArgs e)
        {
            // The ref argument lets SelectItems replace the welding power supply list in place.
            SelectItems(chkWeldingPowerSupply.Text, ref SelectedWeldingPowerSupplys);
        }

        private void btnWireName_Click(Object sender, EventArgs e)
        {
            SelectItems(chkWireName.Text, ref SelectedWireNames);
        }

        private void btnWorkID_Click(Object sender, EventArgs e)
        {
            SelectItems(chkWorkId.Text, ref SelectedWorkIds);
        }

        private void btnWorkPartsName_Click(Object sender, EventArgs e)
        {
            SelectItems(chkWorkPartsName.Text, ref SelectedWorkPartsNames);
        }

        // Handles both the first selection and later user changes. _initFlag separates the two
        // cases.
        private void cboMessageType_SelectedIndexChanged(Object sender, EventArgs e)
        {
            var type = cboMessageType.SelectedItem<MessageType>();
            // After the first call, choosing the type that is already current returns at once, so
            // no change is raised and visibility is not rebuilt.
            if (_initFlag)
            {
                if (CurrentMessageType == type)
                {
                    return;
                }
                // Called while CurrentMessageType still holds the previous type, so any
                // CtlToConfig this triggers goes to the old type's object.
                OnCtlChange(true);
            }

            // From here on, every selection that reaches this point is treated as a later user
            // change.
            _initFlag = true;
            CurrentMessageType = cboMessageType.SelectedItem<MessageType>();
            // Shows only the condition controls that apply to the new type. OnCtlChange(false)
            // then reports the change without asking for a control-to-config transfer.
            SetConditionVisibility(CurrentMessageType);
            OnCtlChange(false);
        }

        // Builds one (McId, StartDate) key for each row and asks the service which keys have
        // quality data. With no rows, IsExistQualityDatas is left as it was.
        private void CheckQualityDataEnabled(List<ProcessEndColumns> cols)
        {
            var keys = cols.Select(x => new QualityDataKey(x.McId, x.StartDate)).ToList();
            var origKeys = keys.RemoveOverlap();
            if (keys.Any())
            {
                IsExistQualityDatas = new Dictionary<QualityDataKey, bool>();
                // Pre-fills the dictionary with false for each key from RemoveOverlap. If the
                // service call throws, that all-false map stays in place.
                IsExistQualityDatas.Initialize(origKeys, _ => false);
                try
                {
                    IsExistQualityDatas = Program.Service.SearchQualityDataExists(keys);
                }
                catch (Exception ex)
                {
                    // The error is passed to Program.SetErr and not rethrown, so the caller goes
                    // on with the all-false map.
                    Program.SetErr(ex);
                }
            }
        }

        // Rebuilds ExistParts3DData and ExistMachine3DData for the given rows. Both dictionaries
        // are cleared first, so keys from earlier results do not carry over.
        private void Check3DDataEnabled(List<ProcessEndColumns> cols)
        {
            // Drops empty part numbers and removes duplicates with the default case-sensitive
            // string comparer, so "P1" and "p1" become two separate keys.
            var partNumList = cols.Select(x => x.WorkPartsNo).Where(x => !x.IsNullOrEmpty()).Distinct().ToList();
            ExistParts3DData.Clear();
            var parts3DDataList = Program.Service.Get3DPartsDataListByPartsNums(partNumList);
            foreach (var partsNo in partNumList)
            {
                // A part is true only if a returned entry matches its number ignoring case, passes
                // Parts3DInfo.CanDownload and has a non-empty path. For example, key "P1" with an
                // entry "p1" that has a downloadable path gives true. A null service result marks
                // every part false.
                ExistParts3DData[partsNo] = parts3DDataList == null
                    ? false
                    : parts3DDataList
                    .Where(x => Parts3DInfo.CanDownload(x.FilePath) && x.PartsNum.EqualsIgnoreCase(partsNo))
                    .Any(x => !x.FilePath.IsNullOrEmpty());
            }

            var mcIdList = cols.Select(x => x.McId).Distinct().ToList();
            var machine3DDataList = Program.Service.ReadMachine3DDatas(mcIdList);
            ExistMachine3DData.Clear();
            foreach (var id in mcIdList)
            {
                // Uses the first entry whose McId matches ignoring case. A machine counts as
                // having 3D data only if that entry has a non-empty FileName.
                var mcdata = machine3DDataList.FirstOrDefault(x => x.McId.EqualsIgnoreCase(id));
                ExistMachine3DData[id] = mcdata != null && !mcdata.FileName.IsNullOrEmpty();
            }
        }

        /// <summary>
        /// 加工条件実績の工具タイプのトグルの表示状態を制御します。
        /// </summary>
        private void SetToolTypes(List<string> toolTypes)
        {
            // Null is treated as an empty list, which leaves the toggle control with no items.
            if (toolTypes == null)
            {
                toolTypes = new List<string>();
            }


            var selectItems = new List<string>();
            foreach (var toolType in _dbToolType.Value)
            {
                // Removes everything from the first "(" to the end before comparing. For example,
                // "EndMill(10)" becomes "EndMill", but "Drill (HSS)" becomes "Drill " with its
                // trailing space and will not match "Drill".
                var value = toolType.ReplaceByRegex("\\(.*", "");
                if (toolTypes.Contains(value))
                {
                    // The full name, including any bracketed suffix, is what gets shown. Items
                    // keep the order of _dbToolType.Value.
                    selectItems.Add(toolType);
                }
            }
            toolTypeSelectCtrl.SetItems(selectItems);
        }


        #region IConfigCtl Membars
        private void basicCtl_Change(Object sender, EventArgs e)
        {
            // Passes basic control events on to the base class change handler.
            base.ctl_Change(sender, e);
        }

        private void configCtl_Change(Object sender, ConfigCtlChangeEventArgs e)
        {
            // Passes the child control's DoCtlToConfig flag on unchanged.
            OnCtlChange(e.DoCtlToConfig);
        }

        #region IConfigCtl Membars
        private void DrawCount<TValue>(Label lbl, String name, IList<TValue> items)
        {
            // Fills resource string 167 with the caption and the item count. A null list is shown
            // as 0.
            lbl.Text = ResStr(167).FormatStr(name, items?.Count ?? 0);
        }
        #endregion

        public override void ConfigToCtl()
        {
            // Only the object for the current message type is loaded. A type with no case here
            // reaches Exception(), so a new MessageType needs a case added both here and in
            // CtlToConfig.
            CurrentMessageType.Switch()
            .Case(MessageType.CuttingCondition     , () => CuttingCondition.ConfigToCtl())
            .Case(MessageType.Alarm                , () => Alarm.ConfigToCtl())
            .Case(MessageType.Aggregate            , () => Aggregate.ConfigToCtl())
            .Case(MessageType.ProcessEnd           , () => ProcessEnd.ConfigToCtl())
            .Case(MessageType.MeasStartEnd         , () => MeasStartEnd.ConfigToCtl())
            .Case(MessageType.ProcessPause         , () => ProcessPause.ConfigToCtl())
            .Case(MessageType.ProcessStop          , () => ProcessStop.ConfigToCtl())
            .Case(MessageType.McPowerOnOff         , () => McPowerOnOff.ConfigToCtl())
            .Case(MessageType.LatestCuttingCondition, () => LatestCuttingCondition.ConfigToCtl())
            .Case(MessageType.Welding              , () => Welding.ConfigToCtl())
            .Case(MessageType.LatestWelding        , () => LatestWelding.ConfigToCtl())
            .Case(MessageType.CuttingChipsChange   , () => CuttingChipsChange.ConfigToCtl())
            .Case(MessageType.ProductionVolume     , () => ProductionVolume.ConfigToCtl())
            .Case(MessageType.AiAlarm              , () => AiAlarm.ConfigToCtl())
            .Case(MessageType.ProcessStart         , () => ProcessStart.ConfigToCtl())
            .Case(MessageType.ToolingList          , () => ToolingList.ConfigToCtl())
            .Case(MessageType.AnonymousCuttingCondition, () => AnonymousCuttingCondition.ConfigToCtl())
            .Case(MessageType.Photo                , () => Photo.ConfigToCtl())
            .Case(MessageType.Hob                  , () => Hob.ConfigToCtl())
            .Case(MessageType.ProcessRecord        , () => ProcessRecord.ConfigToCtl())
            .Case(MessageType.McIndicatorData      , () => McIndicatorData.ConfigToCtl())
            .Case(MessageType.ConsumableChange     , () => ConsumableChange.ConfigToCtl())
            .Case(MessageType.CraneInspection      , () => CraneInspection.ConfigToCtl())
            .Case(MessageType.ImageJudge , () => ImageJudge.ConfigToCtl())
            .Exception();

            // These shared transfers run for every message type, after the type-specific load.
            ConfigToCtlForICuttingConditionSearchCondition();
            ConfigToCtlForIWorkPartsNoCondition();
            ConfigToCtlForIProcessNameCondition();

            // Each count label uses the caption of its checkbox or panel as the name, so the label
            // reflects the list as just loaded.
            DrawCount(labelSelectedMc, pnlMcSearch.Text, SelectedMcInfos);
            DrawCount(labelSelectedMaterial, checkMaterialSelect.Text, SelectedMaterials);
            DrawCount(lblSelectedAlarmNo, chkAlarmNo.Text, SelectedAlarmNos);
            DrawCount(lblSelectedAlarmContent, chkAlarmContent.Text, SelectedAlarmContents);
            DrawCount(lblSelectedWorkId, chkWorkId.Text, SelectedWorkIds);
            DrawCount(lblSelectedPcName, chkPcName.Text, SelectedPcNames);
            DrawCount(lblSelectedWorkPartsName, chkWorkPartsName.Text, SelectedWorkPartsNames);
            DrawCount(lblSelectedMainProgram, chkMainProgram.Text, SelectedMainPrograms);
            DrawCount(lblSelectedToolId, chkToolId.Text, SelectedToolIds);
            DrawCount(lblSelectedPauseFactor, chkPauseFactor.Text, SelectedPauseFactors);
            DrawCount(lblSelectedWeldingPowerSupply, chkWeldingPowerSupply.Text, SelectedWeldingPowerSupplys);
            DrawCount(lblSelectedWireName, chkWireName.Text, SelectedWireNames);
            DrawCount(lblSelectedTorchName, chkTorchName.Text, SelectedTorchNames);
            DrawCount(lblSelectedLabel, chkLabel.Text, SelectedLabels);
            DrawCount(lblSelectedJointLabel, chkJointLabel.Text, SelectedJointLabels);

            // Each detail panel's visibility mirrors its checkbox, so a list that is selected but
            // unchecked stays hidden.
            pnlLubricationSelect.Visible = checkLubricationSelect.Checked;
            pnlMaterialSelect.Visible = checkMaterialSelect.Checked;
            pnlHeatTreatmentSelect.Visible = checkHeatTreatmentSelect.Checked;
            pnlAlarmNoSearch.Visible = chkAlarmNo.Checked;
            pnlAlarmContentSearch.Visible = chkAlarmContent.Checked;
            pnlWorkIdSearch.Visible = chkWorkId.Checked;
            pnlPcNameSearch.Visible = chkPcName.Checked;
            pnlPauseFactorSearch.Visible = chkPauseFactor.Checked;
            pnlWorkPartsNameSearch.Visible = chkWorkPartsName.Checked;
            pnlMainProgramSearch.Visible = chkMainProgram.Checked;
            pnlToolIdSearch.Visible = chkToolId.Checked;
            pnlCuttingRoughnessSelect.Visible = chkCuttingRoughness.Checked;
            pnlWeldingPowerSupplySearch.Visible = chkWeldingPowerSupply.Checked;
            pnlWireNameSearch.Visible = chkWireName.Checked;
            pnlWireDiameterSearch.Visible = chkWireDiameter.Checked;
            pnlWireTypeSearch.Visible = chkWireType.Checked;
            pnlGasSearch.Visible = chkGas.Checked;
            pnlProtrudingLengthSearch.Visible = chkProtrudingLength.Checked;
            pnlTorchNameSearch.Visible = chkTorchName.Checked;
            pnlLabelSearch.Visible = chkLabel.Checked;
            pnlJointLabelSearch.Visible = chkJointLabel.Checked;
        }

        public override void CtlToConfig()
        {
            // Saves only the object for the current message type, using the same cases as
            // ConfigToCtl. An unmatched type reaches Exception().
            CurrentMessageType.Switch()
                .Case(MessageType.CuttingCondition, () => CuttingCondition.CtlToConfig())
                .Case(MessageType.Alarm, () => Alarm.CtlToConfig())
                .Case(MessageType.Aggregate, () => Aggregate.CtlToConfig())
                .Case(MessageType.ProcessEnd, () => ProcessEnd.CtlToConfig())
                .Case(MessageType.MeasStartEnd, () => MeasStartEnd.CtlToConfig())
                .Case(MessageType.ProcessPause, () => ProcessPause.CtlToConfig())
                .Case(MessageType.ProcessStop, () => ProcessStop.CtlToConfig())
                .Case(MessageType.McPowerOnOff, () => McPowerOnOff.CtlToConfig())
                .Case(MessageType.LatestCuttingCondition, () => LatestCuttingCondition.CtlToConfig())
                .Case(MessageType.Welding, () => Welding.CtlToConfig())
                .Case(MessageType.LatestWelding, () => LatestWelding.CtlToConfig())
                .Case(MessageType.CuttingChipsChange, () => CuttingChipsChange.CtlToConfig())
                .Case(MessageType.ProductionVolume, () => ProductionVolume.CtlToConfig())
                .Case(MessageType.AiAlarm, () => AiAlarm.CtlToConfig())
                .Case(MessageType.ProcessStart, () => ProcessStart.CtlToConfig())
                .Case(MessageType.ToolingList, () => ToolingList.CtlToConfig())
                .Case(MessageType.AnonymousCuttingCondition, () => AnonymousCuttingCondition.CtlToConfig())
                .Case(MessageType.Photo, () => Photo.CtlToConfig())
                .Case(MessageType.Hob, () => Hob.CtlToConfig())
                .Case(MessageType.ProcessRecord, () => ProcessRecord.CtlToConfig())
                .Case(MessageType.McIndicatorData, () => McIndicatorData.CtlToConfig())
                .Case(MessageType.ConsumableChange, () => ConsumableChange.CtlToConfig())
                .Case(MessageType.CraneInspection, () => CraneInspection.CtlToConfig())
                .Case(MessageType.ImageJudge, () => ImageJudge.CtlToConfig())
                .Exception();
            // The shared interface conditions are written after the type-specific save, in the
            // same order as ConfigToCtl loads them.
            CtlToConfigForICuttingConditionSearchCondition();
            CtlToConfigForIWorkPartsNoCondition();
            CtlToConfigForIProcessNameCondition();
        }
        #endregion
    }
}
