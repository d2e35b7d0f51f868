/*
 * Prepares the history-data search condition editor for display and shows its current selections
 * on demand. Init localizes fixed captions by control name, walks the control tree for the
 * remaining placeholder captions, then fills the check lists. When the message types include the
 * latest cutting condition, Init takes a shorter path with other caption keys and fewer lists.
 * InitForConfigCopied rebuilds the message-type combo, may reset a date range, and then signals a
 * change. Label handlers list a Selected* collection in a message box, and RefreshSelectedMcInfos
 * rebuilds SelectedMcInfos from a condition's stored machine ids.
 */
using Ralvero.Common.Data;
using System;
using System.Linq;
using System.Collections.Generic;
using System.Windows.Forms;
using Ralvero.Common.UI;
using GalleVio;
using EvlaTix.KMLib;
using GalleVio.AzureDb;
using GalleVio.AzureDb.SearchConditions;
using GalleVio.SqlServerModel;
using GalleVio.KaizenApps;
using Ralvero.Common;
using EvlaTix.KMLib.ToolRelated;

namespace EvlaTix.KMV.Forms
{
    public partial class HistoryDataSearchConditionEditor : ConfigCtlBase
        , IHistoryDataSearchConditionEditor<ImageJudgeSearchCondition>
        , IHistoryDataSearchConditionEditor<AggregateSearchCondition>
        , IHistoryDataSearchConditionEditor<CraneInspectionSearchCondition>
        , IHistoryDataSearchConditionEditor<HobSearchCondition>
        , IHistoryDataSearchConditionEditor<ConsumableChangeSearchCondition>
        , IHistoryDataSearchConditionEditor<ProcessRecordSearchCondition>
        , IHistoryDataSearchConditionEditor<McIndicatorDataSearchCondition>
        , IHistoryDataSearchConditionEditor<PhotoSearchCondition>
        , IHistoryDataSearchConditionEditor<AiAlarmSearchCondition>
        , IHistoryDataSearchConditionEditor<AlarmSearchCondition>
        , IHistoryDataSearchConditionEditor<AnonymousCuttingConditionSearchCondition>
        , IHistoryDataSearchConditionEditor<CuttingChipsChangeSearchCondition>
        , IHistoryDataSearchConditionEditor<CuttingConditionSearchCondition>
        , IHistoryDataSearchConditionEditor<LatestCuttingConditionSearchCondition>
        , IHistoryDataSearchConditionEditor<LatestWeldingConditionSearchCondition>
        , IHistoryDataSearchConditionEditor<McPowerOnOffSearchCondition>
        , IHistoryDataSearchConditionEditor<MeasStartEndSearchCondition>
        , IHistoryDataSearchConditionEditor<ProcessEndSearchCondition>
        , IHistoryDataSearchConditionEditor<ProcessPauseSearchCondition>
        , IHistoryDataSearchConditionEditor<ProcessStartSearchCondition>
        , IHistoryDataSearchConditionEditor<ProcessStopSearchCondition>
        , IHistoryDataSearchConditionEditor<ProductionVolumeSearchCondition>
        , IHistoryDataSearchConditionEditor<ToolingListSearchCondition>
        , IHistoryDataSearchConditionEditor<WeldingConditionSearchCondition>


    {
        public override void Init()
        {
            if (Program.IsDesignMode)
            {
                // ここに書くと、デザイナーの開発環境でエラーになるので
                return;
            }

            // Each fixed caption is looked up under its own control name, so renaming a control in
            // the designer also changes the resource key it needs.
            pnlMessageType.Text = ResStr(nameof(pnlMessageType));
            pnlMcSearch.Text = ResStr(nameof(pnlMcSearch));
            btnMcSelect.Text = ResStr(nameof(btnMcSelect));
            toolNoSelectCtrl.Text = ResStr(nameof(toolNoSelectCtrl));
            toolTypeSelectCtrl.Text = ResStr(nameof(toolTypeSelectCtrl));
            checkLubricationSelect.Text = ResStr(nameof(checkLubricationSelect));
            checkMaterialSelect.Text = ResStr(nameof(checkMaterialSelect));
            btnSelectMaterial.Text = ResStr(nameof(btnSelectMaterial));
            checkHeatTreatmentSelect.Text = ResStr(nameof(checkHeatTreatmentSelect));
            DiaRangeCtrl.Text = ResStr(nameof(DiaRangeCtrl));

            chkAlarmNo.Text = ResStr(nameof(chkAlarmNo));
            btnAlarmNo.Text = ResStr(nameof(btnAlarmNo));
            chkAlarmContent.Text = ResStr(nameof(chkAlarmContent));
            btnAlarmContent.Text = ResStr(nameof(btnAlarmContent));
            chkWorkId.Text = ResStr(nameof(chkWorkId));
            btnWorkId.Text = ResStr(nameof(btnWorkId));
            chkPcName.Text = ResStr(nameof(chkPcName));
            btnPcName.Text = ResStr(nameof(btnPcName));
            chkPauseFactor.Text = ResStr(nameof(chkPauseFactor));

            pnlAggregateUnit.Text = ResStr(nameof(pnlAggregateUnit));

            rbDaily.Text = ResStr(nameof(rbDaily));
            rbWeekly.Text = ResStr(nameof(rbWeekly));
            rbMonthly.Text = ResStr(nameof(rbMonthly));

            // The other captions still holding the designer's "||…||" text come the same way
            // (a parent before its children, so a panel's own title box follows it).
            aiAlarmResultBool.FalseText = ResStr("aiAlarmResultBool_FalseText");
            // The bool control's two state texts and the range control's unit string are not Text,
            // so the tree walk below would never reach them and they are set by explicit key.
            aiAlarmResultBool.TrueText = ResStr("aiAlarmResultBool_TrueText");
            robotBaseBRangeCtrl.UnitStr = ResStr("robotBaseBRangeCtrl_UnitStr");
            // Local recursive helper that goes depth-first through Controls and replaces only
            // texts beginning with "||". A caption set above is kept unless its looked-up text
            // itself starts with that marker.
            void SetCaptions(Control parent)
            {
                foreach (Control ctl in parent.Controls)
                {
                    if (ctl.Text.StartsWith("||")) ctl.Text = ResStr(ctl.Name);
                    // Recursion happens for every child, changed or not, so nested panels and
                    // group boxes are reached at any depth.
                    SetCaptions(ctl);
                }
            }
            SetCaptions(this);

            // In this mode the captions are set again from shared keys and the method returns
            // here. The wire diameter, wire type, gas and protruding-length lists are then left
            // unfilled.
            if (MessageTypes.Contains(MessageType.LatestCuttingCondition))
            {
                InitForLatestCuttingCondition();
                return;
            }

            // Each Lubrication.Infos entry becomes one check item built from its value and key.
            lubricationChecks.SetItems
                (Lubrication
                    .Infos.Select(x => new Nameable<object>(x.Value, x.Key))
                    .ToList());

            // Keyed by symbol, with display text "symbol name". ToDictionary throws
            // ArgumentException if two enum members return the same symbol.
            var heatTreatments = ((HeatTreatmentType[]) Enum.GetValues(typeof(HeatTreatmentType)))
                .ToDictionary(
                    x => x.Symbol(), 
                    x => x.Symbol() + " " + x.Name());
            heatTreatmentChecks.SetItems(
                    heatTreatments
                        .Select(x => new Nameable<object>(x.Value, x.Key))
                        .ToList());

            // Shared with InitForLatestCuttingCondition, so both paths fill the process-type list
            // the same way.
            SetCuttingRoughnessCheckItem();

            // Wire diameters and protruding lengths come from fixed MachineInfoKey lists, while
            // wire types and gases come from their name helpers.
            wireDiameteres.SetItems(MachineInfoKey.AllWireDiameters);
            wireTypes.SetItems(WireTypeMixIn.GetNames());
            gases.SetItems(GasMixIn.GetNames());
            protrudingLengths.SetItems(MachineInfoKey.AllProtrudingLengths);
        }

        // Loads five selector lists from the tool data held by Program.DbManager.ToolInfos. Makers
        // are keyed by Id; categories, subcategories and substrates by No; head types by their
        // integer value. Each item's text comes from GetName or Name.
        private void SetSelectToolInfoCtrlItems()
        {
            var toolInfos = Program.DbManager.ToolInfos;

            var toolMakers = KeyValueList.New(toolInfos.ToolManufacture.Select(x =>
                new KeyValuePair<int, string>(
                    x.Id,
                    x.GetName())));
            selectToolMakerCtrl.SetItems(toolMakers);

            var majorTypes = KeyValueList.New(toolInfos.ToolCategories.Select(x =>
                new KeyValuePair<int, string>(
                    x.No,
                    x.GetName())));
            selectToolMajorTypeCtrl.SetItems(majorTypes);

            var minorTypes = KeyValueList.New(toolInfos.ToolSubcategories.Select(x =>
                new KeyValuePair<int, string>(
                    x.No,
                    x.GetName())));
            selectToolMinorTypeCtrl.SetItems(minorTypes);

            var materials = KeyValueList.New(toolInfos.ToolSubstrates.Select(x =>
                new KeyValuePair<int, string>(
                    x.No,
                    x.GetName())));
            selectToolMaterialCtrl.SetItems(materials);

            // Head types come from the enum helper rather than from the database data used for the
            // four lists above.
            var headTypes = KeyValueList.New(ToolHeadTypeMixin
                .GetAll(true)
                .Select(x =>
                    new KeyValuePair<int, string>(
                        x.ToInt(),
                        x.Name()
                    )));
            selectHeadTypeCtrl.SetItems(headTypes);
        }

        private void SetCuttingRoughnessCheckItem()
        {
            // Process types are keyed by their integer enum value; a member with value 2 becomes
            // key 2 with its Name() text.
            var processTypes = ProcessTypeMixin.GetAll(true).ToDictionary(x => (int)x, x => x.Name());
            cuttingRoughnessChecks.SetItems(processTypes.Select(x => new Nameable<object>(x.Value, x.Key)).ToList());

        }

        // Uses general resource keys instead of control names; btnAlarmNo, btnAlarmContent,
        // btnWorkId and btnPcName all get the "Select" text. It repeats Init's lubrication,
        // heat-treatment and process-type lists but fills no wire, gas or protruding-length list.
        private void InitForLatestCuttingCondition()
        {
            pnlMcSearch.Text = ResStr("McSearchCondition");
            btnMcSelect.Text = ResStr("Mc");
            toolNoSelectCtrl.Text = ResStr("ToolId");
            toolTypeSelectCtrl.Text = ResStr("ToolType");
            checkLubricationSelect.Text = ResStr("LubricationSelect");
            checkMaterialSelect.Text = ResStr("CuttingMaterial");
            btnSelectMaterial.Text = ResStr("Material");
            checkHeatTreatmentSelect.Text = ResStr("HeatTreatments");
            DiaRangeCtrl.Text = ResStr("DiaRange");

            chkAlarmNo.Text = ResStr("AlarmNo");
            btnAlarmNo.Text = ResStr("Select");
            chkAlarmContent.Text = ResStr("AlarmContent");
            btnAlarmContent.Text = ResStr("Select");
            chkWorkId.Text = ResStr("WorkId");
            btnWorkId.Text = ResStr("Select");
            chkPcName.Text = ResStr("PcName");
            btnPcName.Text = ResStr("Select");
            chkPauseFactor.Text = ResStr("PauseFactor");
            pnlAggregateUnit.Text = ResStr("AggregateUnit");

            rbDaily.Text = ResStr("Daily");
            rbWeekly.Text = ResStr("Weekly");
            rbMonthly.Text = ResStr("Monthly");

            lubricationChecks.SetItems
                (Lubrication
                    .Infos.Select(x => new Nameable<object>(x.Value, x.Key))
                    .ToList());


            var heatTreatments = ((HeatTreatmentType[])Enum.GetValues(typeof(HeatTreatmentType)))
                .ToDictionary(
                    x => x.Symbol(),
                    x => x.Symbol() + " " + x.Name());
            heatTreatmentChecks.SetItems(
                    heatTreatments
                        .Select(x => new Nameable<object>(x.Value, x.Key))
                        .ToList());

            SetCuttingRoughnessCheckItem();
        }

        // The combo is rebuilt first. Dates are reset only while a pinned form is loading, and
        // OnCtlChange(false) runs afterwards in either case.
        private void InitForConfigCopied()
        {
            InitializeMessageTypeCombo();
            if (Program.MainForm.PinnedFormLoading)
            {
                // Only conditions implementing IDateRangeCondition have their dates changed; any
                // other condition passes through untouched.
                if (GetCurrentCondition() is IDateRangeCondition dateRangeCondition)
                {
                    // FromDate is midnight six days before today and ToDate is midnight today, so
                    // the range covers seven calendar days counting today.
                    dateRangeCondition.FromDate = 6.Day().Ago().Date;
                    dateRangeCondition.ToDate = DateTime.Now.Date;
                }
            }
            OnCtlChange(false);
        }

        private void InitializeMessageTypeCombo()
        {
            // Both members are set before Items.Set fills the list, and DisplayMember is set again
            // to "Name" afterwards.
            cboMessageType.DisplayMember = "Value";
            cboMessageType.ValueMember = "Key";
            // The entries come from MessageTypes, with each type's Name() as its text.
            cboMessageType.Items.Set(MessageTypes, x => x.Name());
            cboMessageType.DisplayMember = "Name";
            // Selecting index 0 needs at least one message type; on an empty MessageTypes the
            // ComboBox throws ArgumentOutOfRangeException.
            cboMessageType.SelectedIndex = 0;
        }

        // The label handlers below share one pattern: the matching Selected* collection is joined
        // with newlines and shown in a message box. The title is either a resource string or the
        // text of the related check box.
        private void labelSelectedMaterial_DoubleClick(object sender, EventArgs e)
        {
            MsgBox.Show(SelectedMaterials.Select(x => x.MaterialCode).JoinStr("\n"), ResStr("Material"));
        }

        private void labelSelectedMc_DoubleClick(object sender, EventArgs e)
        {
            // Each machine is rendered by McStr with "," as separator, one machine per line.
            MsgBox.Show(SelectedMcInfos.Select(x => x.McStr(",")).JoinStr("\n"), ResStr("Mc"));
        }

        private void lblSelectedAlarmContent_DoubleClick(object sender, EventArgs e)
        {
            MsgBox.Show(SelectedAlarmContents.JoinStr("\n"), ResStr("AlarmContent"));
        }

        private void lblSelectedAlarmNo_DoubleClick(object sender, EventArgs e)
        {
            MsgBox.Show(SelectedAlarmNos.JoinStr("\n"), ResStr("AlarmNo"));
        }

        private void lblSelectedJointLabel_Click(object sender, EventArgs e)
        {
            // The title comes from the check box caption rather than from ResStr, so it follows
            // whatever text that check box currently shows.
            MsgBox.Show(SelectedJointLabels.JoinStr("\n"), chkJointLabel.Text);
        }

        private void lblSelectedLabel_Click(object sender, EventArgs e)
        {
            MsgBox.Show(SelectedLabels.JoinStr("\n"), chkLabel.Text);
        }

        private void lblSelectedMainProgram_DoubleClick(object sender, EventArgs e)
        {
            MsgBox.Show(SelectedMainPrograms.JoinStr("\n"), ResStr("MainProgramName"));
        }

        private void lblSelectedPauseFactor_DoubleClick(object sender, EventArgs e)
        {
            // Pause factors are shown by their Name() text rather than their raw values.
            MsgBox.Show(SelectedPauseFactors.Select(x => x.Name()).JoinStr("\n"), ResStr("PauseFactor"));
        }

        private void lblSelectedPcName_DoubleClick(object sender, EventArgs e)
        {
            MsgBox.Show(SelectedPcNames.JoinStr("\n"), ResStr("PcName"));
        }

        private void lblSelectedToolId_DoubleClick(object sender, EventArgs e)
        {
            MsgBox.Show(SelectedToolIds.JoinStr("\n"), ResStr("ToolId"));
        }

        private void lblSelectedTorchName_Click(object sender, EventArgs e)
        {
            MsgBox.Show(SelectedTorchNames.JoinStr("\n"), chkTorchName.Text);
        }

        private void lblSelectedWeldingPowerSupply_Click(object sender, EventArgs e)
        {
            MsgBox.Show(SelectedWeldingPowerSupplys.JoinStr("\n"), chkWeldingPowerSupply.Text);
        }

        private void lblSelectedWireName_Click(object sender, EventArgs e)
        {
            MsgBox.Show(SelectedWireNames.JoinStr("\n"), chkWireName.Text);
        }

        private void lblSelectedWorkId_DoubleClick(object sender, EventArgs e)
        {
            MsgBox.Show(SelectedWorkIds.JoinStr("\n"), ResStr("WorkId"));
        }

        private void lblSelectedWorkPartsName_DoubleClick(object sender, EventArgs e)
        {
            MsgBox.Show(SelectedWorkPartsNames.JoinStr("\n"), ResStr("WorkPartsName"));
        }

        // Ids are resolved against Mcs, and ids not found there are dropped. A stored list of ids
        // 3 and 7, with only machine 3 in Mcs, yields one entry. ToDictionary throws if Mcs holds
        // two machines with the same McId.
        private void RefreshSelectedMcInfos(IMcIdSelectableCondition condition)
        {
            var mcDic = Mcs.ToDictionary(m => m.McId);
            // A null id list and an empty one both take the else branch and give an empty
            // SelectedMcInfos.
            if (!condition.SelectedMcIdList.IsNullOrEmpty())
            {
                //保存した条件から表示する場合はSelectedMcInfosを更新
                SelectedMcInfos = condition
                    .SelectedMcIdList
                    .Select(mcid => mcDic.ValueOrDefault(mcid))
                    .Where(x => x != null).ToList();
            }
            else
            {
                //画面が最初の開いた時は空
                SelectedMcInfos = new List<MachineInfo>();
            }
        }
    }
}
