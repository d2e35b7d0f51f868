/*
 * Routes validation and data fetching to the condition object that matches a message type, and
 * copies the filters shared by several condition kinds between the form's controls and the current
 * search condition. Each CtlToConfig method reads controls into the object returned by
 * GetCurrentCondition, and its ConfigToCtl partner writes the same fields back. Each pair returns
 * without effect when the current condition lacks the matching interface, so every pair can be
 * called whatever message type is active. The Load handler passes tool and material lists from
 * Program.DbManager to the column definitions and then, when DoneInitCondition is set, runs
 * InitForConfigCopied once.
 */
using Ralvero.Common;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib;
using EvlaTix.KMV.Controls;
using EvlaTix.KMV.DataSources;
using EvlaTix.KMVL.DataColumns;
using GalleVio;
using GalleVio.AzureDb;
using GalleVio.AzureDb.SearchConditions;
using GalleVio.AzureDb.SearchConditions.Plugin;
using GalleVio.WcfClass;
using System;
using System.Collections;
using System.Collections.Generic;
using System.Diagnostics;
using System.Linq;
using System.Windows.Forms;

namespace EvlaTix.KMV.Forms
{
    public partial class HistoryDataSearchConditionEditor
        : ConfigCtlBase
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
        // Uses CurrentMessageType, not a parameter, to pick which condition member to validate.
        // MachineIndicatorData maps to the McIndicatorData member, and a message type with no case
        // here reaches the closing Exception() call, so each new message type needs a case both
        // here and in GetData.
        public override void ValidateConfig() =>
            CurrentMessageType.Switch()
                .Case(MessageType.CuttingCondition, () => CuttingCondition.Validate())
                .Case(MessageType.Alarm, () => Alarm.Validate())
                .Case(MessageType.Aggregate, () => Aggregate.Validate())
                .Case(MessageType.ProcessEnd, () => ProcessEnd.Validate())
                .Case(MessageType.MeasStartEnd, () => MeasStartEnd.Validate())
                .Case(MessageType.ProcessPause, () => ProcessPause.Validate())
                .Case(MessageType.ProcessStop, () => ProcessStop.Validate())
                .Case(MessageType.McPowerOnOff, () => McPowerOnOff.Validate())
                .Case(MessageType.LatestCuttingCondition, () => LatestCuttingCondition.Validate())
                .Case(MessageType.Welding, () => Welding.Validate())
                .Case(MessageType.LatestWelding, () => LatestWelding.Validate())
                .Case(MessageType.CuttingChipsChange, () => CuttingChipsChange.Validate())
                .Case(MessageType.ProductionVolume, () => ProductionVolume.Validate())
                .Case(MessageType.AiAlarm, () => AiAlarm.Validate())
                .Case(MessageType.ProcessStart, () => ProcessStart.Validate())
                .Case(MessageType.ToolingList, () => ToolingList.Validate())
                .Case(MessageType.AnonymousCuttingCondition, () => AnonymousCuttingCondition.Validate())
                .Case(MessageType.Photo, () => Photo.Validate())
                .Case(MessageType.Hob, () => Hob.Validate())
                .Case(MessageType.ProcessRecord, () => ProcessRecord.Validate())
                .Case(MessageType.MachineIndicatorData, () => McIndicatorData.Validate())
                .Case(MessageType.ConsumableChange, () => ConsumableChange.Validate())
                .Case(MessageType.CraneInspection, () => CraneInspection.Validate())
                .Case(MessageType.ImageJudge, () => ImageJudge.Validate())
                .Exception();

        #region SearchCondition

        // Copies the title checkbox into Enabled and the selected numbers into Info. Info is
        // replaced even when the box is unchecked, so the selection is kept for the next time the
        // filter is turned on.
        private void SetSearchConditionInfo(SearchConditionInfo<List<int>> cond, CheckableItemSelectCtrl ctrl)
        {
            cond.Enabled = ctrl.TitleChecked;
            cond.Info = ctrl.GetSelectedNos();
        }

        // Sets the checkbox before the selection, in the reverse direction from
        // SetSearchConditionInfo, so the two helpers round-trip the same pair of values.
        private void SetSearchConditionCtrl(SearchConditionInfo<List<int>> cond, CheckableItemSelectCtrl ctrl)
        {
            ctrl.TitleChecked = cond.Enabled;
            ctrl.SetSelectedNos(cond.Info);
        }

        private void CtlToConfigForICuttingConditionSearchCondition()
        {
            // The pattern match both tests the type and binds config. A condition of any other
            // kind makes this method do nothing instead of failing.
            if (!(GetCurrentCondition() is ICuttingConditionSearchCondition config)) return;

            SetSearchConditionInfo(
                config.SelectedMajorCategoryList, selectToolMajorTypeCtrl);
            SetSearchConditionInfo(
                config.SelectedMinorCategoryList, selectToolMinorTypeCtrl);
            SetSearchConditionInfo(
                config.ToolManufactures, selectToolMakerCtrl);
            SetSearchConditionInfo(
                config.SelectedToolMaterialList, selectToolMaterialCtrl);
            SetSearchConditionInfo(
                config.ToolHeadType, selectHeadTypeCtrl);

            // G-code group selections are stored as strings from the selected items, unlike the
            // tool filters above, which store numeric selection numbers.
            config.G9697.Enabled = ctrlG9697.TitleChecked;
            config.G9697.Info = ctrlG9697.GetSelectedItems<string>();

            config.ModalS.Enabled = sCtrlModalS.TitleChecked;
            // Min is taken from Item1 and Max from Item2, each converted with ToDbl. ConfigToCtl
            // reads them back as Info.Min and Info.Max, so both methods must keep this pairing.
            config.ModalS.Info = new RangeDouble(
                sCtrlModalS.GetValue().Item1.ToDbl(),
                sCtrlModalS.GetValue().Item2.ToDbl());
            config.SRpm.Enabled = sCtrlSRpm.TitleChecked;
            config.SRpm.Info = new RangeDouble(
                sCtrlSRpm.GetValue().Item1.ToDbl(),
                sCtrlSRpm.GetValue().Item2.ToDbl());
            config.SMPerMin.Enabled = sCtrlSMPerMin.TitleChecked;
            config.SMPerMin.Info = new RangeDouble(
                sCtrlSMPerMin.GetValue().Item1.ToDbl(),
                sCtrlSMPerMin.GetValue().Item2.ToDbl());

            // Same pattern as G9697. The enabled flag and the selected strings are copied
            // independently, so a disabled filter still keeps its items.
            config.G9495.Enabled = ctrlG9495.TitleChecked;
            config.G9495.Info = ctrlG9495.GetSelectedItems<string>();

            config.ModalF.Enabled = sCtrlModalF.TitleChecked;
            config.ModalF.Info = new RangeDouble(
                sCtrlModalF.GetValue().Item1.ToDbl(),
                sCtrlModalF.GetValue().Item2.ToDbl());
            config.FMmMin.Enabled = sCtrlFMmMin.TitleChecked;
            config.FMmMin.Info = new RangeDouble(
                sCtrlFMmMin.GetValue().Item1.ToDbl(),
                sCtrlFMmMin.GetValue().Item2.ToDbl());
            config.FMmRev.Enabled = sCtrlFMmRev.TitleChecked;
            config.FMmRev.Info = new RangeDouble(
                sCtrlFMmRev.GetValue().Item1.ToDbl(),
                sCtrlFMmRev.GetValue().Item2.ToDbl());

            // The equipment type is stored as strings straight from EqTypeCtrl, while McType goes
            // through the numeric helper. These two fields use different value types.
            config.MtType.Enabled = EqTypeCtrl.TitleChecked;
            config.MtType.Info = EqTypeCtrl.GetSelectedItems<string>();
            SetSearchConditionInfo(config.McType, McTypeCtrl);

            // ModalG takes all the items from GetItems, not just the selected ones, and
            // ConfigToCtl restores them with SetItems.
            config.ModalG.Enabled = chkModalGCodeSelect.TitleChecked;
            config.ModalG.Info = chkModalGCodeSelect.GetItems();
        }

        // Mirrors CtlToConfigForICuttingConditionSearchCondition field for field. Any filter added
        // to one method must be added to the other, or it will not survive a round trip.
        private void ConfigToCtlForICuttingConditionSearchCondition()
        {
            if (!(GetCurrentCondition() is ICuttingConditionSearchCondition config)) return;

            SetSearchConditionCtrl(
                config.SelectedMajorCategoryList, selectToolMajorTypeCtrl);
            SetSearchConditionCtrl(
                config.SelectedMinorCategoryList, selectToolMinorTypeCtrl);
            SetSearchConditionCtrl(
                config.ToolManufactures, selectToolMakerCtrl);
            SetSearchConditionCtrl(
                config.SelectedToolMaterialList, selectToolMaterialCtrl);
            SetSearchConditionCtrl(
                config.ToolHeadType, selectHeadTypeCtrl);

            ctrlG9697.TitleChecked = config.G9697.Enabled;
            ctrlG9697.SelectItems(config.G9697.Info);

            sCtrlModalS.TitleChecked = config.ModalS.Enabled;
            // Every range control gets the same SpeedRange bounds together with the stored Min and
            // Max.
            sCtrlModalS.SetValue(config.ModalS.Info.Min, config.ModalS.Info.Max, SpeedRange);
            sCtrlSRpm.TitleChecked = config.SRpm.Enabled;
            sCtrlSRpm.SetValue(config.SRpm.Info.Min, config.SRpm.Info.Max, SpeedRange);
            sCtrlSMPerMin.TitleChecked = config.SMPerMin.Enabled;
            sCtrlSMPerMin.SetValue(config.SMPerMin.Info.Min, config.SMPerMin.Info.Max, SpeedRange);

            ctrlG9495.TitleChecked = config.G9495.Enabled;
            ctrlG9495.SelectItems(config.G9495.Info);

            sCtrlModalF.TitleChecked = config.ModalF.Enabled;
            sCtrlModalF.SetValue(config.ModalF.Info.Min, config.ModalF.Info.Max, SpeedRange);
            sCtrlFMmMin.TitleChecked = config.FMmMin.Enabled;
            sCtrlFMmMin.SetValue(config.FMmMin.Info.Min, config.FMmMin.Info.Max, SpeedRange);
            sCtrlFMmRev.TitleChecked = config.FMmRev.Enabled;
            sCtrlFMmRev.SetValue(config.FMmRev.Info.Min, config.FMmRev.Info.Max, SpeedRange);

            EqTypeCtrl.TitleChecked = config.MtType.Enabled;
            EqTypeCtrl.SelectItems(config.MtType.Info);
            SetSearchConditionCtrl(config.McType, McTypeCtrl);

            chkModalGCodeSelect.TitleChecked = config.ModalG.Enabled;
            chkModalGCodeSelect.SetItems(config.ModalG.Info);
        }

        private void CtlToConfigForIWorkPartsNoCondition()
        {
            // Returns silently for conditions that have no work-parts-number filter.
            if (!(GetCurrentCondition() is IWorkPartsNoCondition config)) return;

            config.WorkPartsNoFilterEnabled = workPartsNoSelectCtrl.TitleChecked;
            // Unlike the cutting filters, the list is set to null when the filter is unchecked. A
            // condition saved with the filter off carries no list, and ConfigToCtl later hands
            // that null to SetItems.
            config.SelectedWorkPartsNoList = config.WorkPartsNoFilterEnabled ?
                workPartsNoSelectCtrl.GetItems() : null;
        }

        private void ConfigToCtlForIWorkPartsNoCondition()
        {
            // Restores the checkbox first, then the list, which may be null if it was saved while
            // disabled.
            if (!(GetCurrentCondition() is IWorkPartsNoCondition config)) return;

            workPartsNoSelectCtrl.TitleChecked = config.WorkPartsNoFilterEnabled;
            workPartsNoSelectCtrl.SetItems(config.SelectedWorkPartsNoList);
        }

        private void CtlToConfigForIProcessNameCondition()
        {
            // Returns silently for conditions without a process-name filter.
            if (!(GetCurrentCondition() is IProcessNameCondition config)) return;

            config.ProcessNameFilterEnabled = processNameSelectCtrl.TitleChecked;
            // As with work-part numbers, the list is kept only while the filter is enabled and is
            // null otherwise.
            config.SelectedProcessNameList = config.ProcessNameFilterEnabled ?
                processNameSelectCtrl.GetItems() : null;
        }

        private void ConfigToCtlForIProcessNameCondition()
        {
            // Writes back the flag and list stored by CtlToConfigForIProcessNameCondition,
            // including a null list for a disabled filter.
            if (!(GetCurrentCondition() is IProcessNameCondition config)) return;
            processNameSelectCtrl.TitleChecked = config.ProcessNameFilterEnabled;
            processNameSelectCtrl.SetItems(config.SelectedProcessNameList);
        }
        #endregion

        // Builds a new Range from 0, 999999.999 and 0.001 on every access. It is shared by the six
        // speed and feed controls: ModalS, SRpm, SMPerMin, ModalF, FMmMin and FMmRev.
        private Range<double> SpeedRange => new Range<double>(
            0, 999999.999, 0.001);

        // Unlike ValidateConfig, this dispatches on the msgType argument, so a caller can fetch
        // rows for a type other than the one being edited. The offset, limit and forGrid values
        // pass unchanged to the chosen member, and its (IList, int, string) tuple is returned as
        // is.
        public (IList, int, string) GetData(MessageType msgType, int offset, int limit, bool forGrid) =>
            msgType.Switch<(IList, int, string)>()
                .Case<(IList, int, string)>(MessageType.CuttingCondition, () => CuttingCondition.GetData(offset, limit, forGrid))
                .Case<(IList, int, string)>(MessageType.Alarm, () => Alarm.GetData(offset, limit, forGrid))
                .Case<(IList, int, string)>(MessageType.Aggregate, () => Aggregate.GetData(offset, limit, forGrid))
                .Case<(IList, int, string)>(MessageType.ProcessEnd, () => ProcessEnd.GetData(offset, limit, forGrid))
                .Case<(IList, int, string)>(MessageType.MeasStartEnd, () => MeasStartEnd.GetData(offset, limit, forGrid))
                .Case<(IList, int, string)>(MessageType.ProcessPause, () => ProcessPause.GetData(offset, limit, forGrid))
                .Case<(IList, int, string)>(MessageType.ProcessStop, () => ProcessStop.GetData(offset, limit, forGrid))
                .Case<(IList, int, string)>(MessageType.McPowerOnOff, () => McPowerOnOff.GetData(offset, limit, forGrid))
                .Case<(IList, int, string)>(MessageType.LatestCuttingCondition, () => LatestCuttingCondition.GetData(offset, limit, forGrid))
                .Case<(IList, int, string)>(MessageType.Welding, () => Welding.GetData(offset, limit, forGrid))
                .Case<(IList, int, string)>(MessageType.LatestWelding, () => LatestWelding.GetData(offset, limit, forGrid))
                .Case<(IList, int, string)>(MessageType.CuttingChipsChange, () => CuttingChipsChange.GetData(offset, limit, forGrid))
                .Case<(IList, int, string)>(MessageType.ProductionVolume, () => ProductionVolume.GetData(offset, limit, forGrid))
                .Case<(IList, int, string)>(MessageType.AiAlarm, () => AiAlarm.GetData(offset, limit, forGrid))
                .Case<(IList, int, string)>(MessageType.ProcessStart, () => ProcessStart.GetData(offset, limit, forGrid))
                .Case<(IList, int, string)>(MessageType.ToolingList, () => ToolingList.GetData(offset, limit, forGrid))
                .Case<(IList, int, string)>(MessageType.AnonymousCuttingCondition, () => AnonymousCuttingCondition.GetData(offset, limit, forGrid))
                .Case<(IList, int, string)>(MessageType.Photo, () => Photo.GetData(offset, limit, forGrid))
                .Case<(IList, int, string)>(MessageType.Hob, () => Hob.GetData(offset, limit, forGrid))
                .Case<(IList, int, string)>(MessageType.ProcessRecord, () => ProcessRecord.GetData(offset, limit, forGrid))
                .Case<(IList, int, string)>(MessageType.MachineIndicatorData, () => McIndicatorData.GetData(offset, limit, forGrid))
                .Case<(IList, int, string)>(MessageType.ConsumableChange, () => ConsumableChange.GetData(offset, limit, forGrid))
                .Case<(IList, int, string)>(MessageType.CraneInspection, () => CraneInspection.GetData(offset, limit, forGrid))
                .Case<(IList, int, string)>(MessageType.ImageJudge, () => ImageJudge.GetData(offset, limit, forGrid))
                .Exception();

        // Gives a new empty list, never null, when the machine panel is unchecked. Otherwise it
        // gives one McId per entry in SelectedMcInfos, in order and with duplicates kept.
        private List<string> GetSelectedMcIds() => pnlMcSearch.TitleChecked ?
            SelectedMcInfos.Select(mcInfo => mcInfo.McId).ToList() :
            new List<string>();

        // The column definitions are filled before the process controls and the
        // copied-configuration step, so InitForConfigCopied runs with tool and material data
        // already in place.
        private void HistoryDataSearchConditionEditor_Load(object sender, EventArgs e)
        {
            // Stops here in design mode, so the designer never touches Program.DbManager.
            if (Program.IsDesignMode) return;
            // The same ToolInfos value from DbManager is given to five column classes.
            // GetWorkMaterialList is called once, with false, for the cutting-condition columns
            // only.
            CuttingCondition2Columns.ToolInfos = Program.DbManager.ToolInfos;
            CuttingCondition2Columns.WorkMaterials = Program.DbManager.GetWorkMaterialList(false);
            CuttingChipsChangeColumns.ToolInfos = Program.DbManager.ToolInfos;
            ToolingColumns.ToolInfos = Program.DbManager.ToolInfos;
            PhotoColumns.ToolInfos = Program.DbManager.ToolInfos;
            ImageJudgeColumns.ToolInfos = Program.DbManager.ToolInfos;

            // Passes this editor's IsPlacedOnNonMainForm value to the next, previous and
            // two-previous process controls, so all three match their host.
            nextProcessCtrl.IsPlacedOnNonMainForm = IsPlacedOnNonMainForm;
            prevProcessCtrl.IsPlacedOnNonMainForm = IsPlacedOnNonMainForm;
            twoPrevProcessCtrl.IsPlacedOnNonMainForm = IsPlacedOnNonMainForm;

            // The flag is cleared right after InitForConfigCopied, so a later Load event does not
            // run the copy initialisation again.
            if (DoneInitCondition)
            {
                InitForConfigCopied();
                DoneInitCondition = false;
            }
        }
    }
}
