/*
 * Each picker opens a selection dialog for one filter control of the search-condition editor and
 * returns the chosen values as a list of strings. The dialog starts from the items that control
 * currently holds. Most pickers pass the control and its Text to AnyClass.SelectItems. Tool names
 * use ToolNameSelectForm, and tool types use a KmListSelectForm filled from _dbToolType. Two
 * helpers report the earliest date of the date-range control and whether data should come from
 * blob storage.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Linq.Expressions;
using System.Drawing;
using System.Windows.Forms;

using Ralvero.Common.Data;
using GalleVio;
using GalleVio.AzureDb;
using GalleVio.AzureDb.SearchConditions;
using GalleVio.SqlServerModel;
using GalleVio.KaizenApps;
using Ralvero.Common.UI;
using EvlaTix.KMV.Controls;
using EvlaTix.KMV.DataSources;
using EvlaTix.KMV.Columns;
using EvlaTix.KMVL.DataColumns;
using EvlaTix.KMLib;
using EvlaTix.KMLL.Configs;
using EvlaTix.KMVL;
using EvlaTix.KMLib.Forms;
using Ralvero.Common;

namespace EvlaTix.KMV.Forms
{
    public partial class HistoryDataSearchConditionEditor :
        ConfigCtlBase,
        IHistoryDataSearchConditionEditor<AggregateSearchCondition>,
        IHistoryDataSearchConditionEditor<AiAlarmSearchCondition>,
        IHistoryDataSearchConditionEditor<AlarmSearchCondition>,
        IHistoryDataSearchConditionEditor<AnonymousCuttingConditionSearchCondition>,
        IHistoryDataSearchConditionEditor<CraneInspectionSearchCondition>,
        IHistoryDataSearchConditionEditor<CuttingChipsChangeSearchCondition>,
        IHistoryDataSearchConditionEditor<CuttingConditionSearchCondition>,
        IHistoryDataSearchConditionEditor<ConsumableChangeSearchCondition>,
        IHistoryDataSearchConditionEditor<HobSearchCondition>,
        IHistoryDataSearchConditionEditor<ImageJudgeSearchCondition>,
        IHistoryDataSearchConditionEditor<LatestCuttingConditionSearchCondition>,
        IHistoryDataSearchConditionEditor<LatestWeldingConditionSearchCondition>,
        IHistoryDataSearchConditionEditor<McIndicatorDataSearchCondition>,
        IHistoryDataSearchConditionEditor<McPowerOnOffSearchCondition>,
        IHistoryDataSearchConditionEditor<MeasStartEndSearchCondition>,
        IHistoryDataSearchConditionEditor<PhotoSearchCondition>,
        IHistoryDataSearchConditionEditor<ProcessEndSearchCondition>,
        IHistoryDataSearchConditionEditor<ProcessPauseSearchCondition>,
        IHistoryDataSearchConditionEditor<ProcessRecordSearchCondition>,
        IHistoryDataSearchConditionEditor<ProcessStartSearchCondition>,
        IHistoryDataSearchConditionEditor<ProcessStopSearchCondition>,
        IHistoryDataSearchConditionEditor<ProductionVolumeSearchCondition>,
        IHistoryDataSearchConditionEditor<ToolingListSearchCondition>,
        IHistoryDataSearchConditionEditor<WeldingConditionSearchCondition>
    {
        List<string> ToolNameSelect()
        {
            // Hands the current tool-name items to ToolNameSelectForm, whose returned list becomes
            // the new selection.
            return ToolNameSelectForm.Show(this, toolSelectCtrl.GetItems());
        }

        List<string> ToolNoSelect()
        {
            // Tool numbers are held as strings in the control but converted to ints for the
            // selection call. For example, the items "12" and "7" are passed as 12 and 7, and a
            // picked 12 comes back as "12".
            var items = toolNoSelectCtrl.GetItems()
                .Select(x => x.ToInt())
                .ToList();

            return AnyClass.SelectItems(this, toolNoSelectCtrl.Text, items)
                .Select(x => x.ToString())
                .ToList();
        }

        List<string> ModalGCodeSelect()
        {
            // The current G-code items and the control's Text go straight to the shared selection
            // call, with no conversion.
            var items = chkModalGCodeSelect.GetItems();
            var ans = AnyClass.SelectItems(this, chkModalGCodeSelect.Text, items);
            return ans.ToList();
        }

        List<string> StopMCodeSelect()
        {
            // Uses the same pattern as the modal G-code picker, but reads the stop M-code control.
            var items = chkStopMCodeSelect.GetItems();
            var ans = AnyClass.SelectItems(this, chkStopMCodeSelect.Text, items);
            return ans.ToList();
        }
        List<string> ToolTypeSelect()
        {
            // Unlike the other pickers, this one offers every tool type from _dbToolType.Value
            // rather than only the control's current items, and allows several to be chosen.
            var form = new KmListSelectForm<string>()
            {
                MultiSelect = true,
                Values = _dbToolType.Value
            };
            // Pre-selects the types already in the control, so reopening the dialog shows the
            // earlier choice.
            form.SetSelectedValues(toolTypeSelectCtrl.GetItems());
            form.Size = new Size(500, 600);
            form.SortOrder = SortOrder.Ascending;
            form.ShowDialogAndDispose(this);
            // An empty selection yields null rather than an empty list, so callers of this picker
            // must handle null.
            if (form.GetSelectedValues().Count <= 0) return null;

            return form.GetSelectedValues();
        }

        DateTime PreservedDataStartDate()
        {
            // The lower bound of the date-range control is used as the start date of preserved
            // data.
            return dateRangeCtrl.Min;
        }

        bool NeedReadFromBlob()
        {
            // Blob storage is read only when the editor sits on a form other than the main one.
            return IsPlacedOnNonMainForm;
        }

        List<string> ProcessTypeSelect()
        {
            // Process names, production plan IDs, camera names, data names and image-judge config
            // names all follow one pattern: the control's Text and current items are passed to
            // AnyClass.SelectItems.
            return AnyClass.SelectItems(this, processNameSelectCtrl.Text, processNameSelectCtrl.GetItems());
        }

        List<string> ProductionPlanIdSelect()
        {
            return AnyClass.SelectItems(this, productionPlanIdSelectCtrl.Text, productionPlanIdSelectCtrl.GetItems());
        }

        List<string> CameraSelect()
        {
            return AnyClass.SelectItems(this, cameraNameSelectCtrl.Text, cameraNameSelectCtrl.GetItems());
        }

        List<string> DataNameSelect()
        {
            return AnyClass.SelectItems(this, DataNameSelectCtrl.Text, DataNameSelectCtrl.GetItems());

        }

        List<string> ImageJudgeConfigSelect()
        {
            return AnyClass.SelectItems(this, imageJudgeConfigNameSelectCtrl.Text, imageJudgeConfigNameSelectCtrl.GetItems());
        }

        // The private tool pickers use the same pattern, each reading its own tool control.
        private List<string> ToolMandelNoSelect()
        {
            return AnyClass.SelectItems(this, ctrlToolModelNoSelect.Text, ctrlToolModelNoSelect.GetItems());
        }

        private List<string> ToolHolderNoSelect()
        {
            return AnyClass.SelectItems(this, ctrlToolHolderNoSelect.Text, ctrlToolHolderNoSelect.GetItems());
        }

        private List<string> ToolArborNoSelect()
        {
            return AnyClass.SelectItems(this, ctrlToolArborNoSelect.Text, ctrlToolArborNoSelect.GetItems());
        }

        private List<string> ConsumableChangeSelect()
        {
            // Consumable names use the same selection call, fed from the consumable name control.
            return AnyClass.SelectItems(this, consumableNameSelectCtrl.Text, consumableNameSelectCtrl.GetItems());

        }
    }
}
