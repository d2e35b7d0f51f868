using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using EvlaTix.KMLib.Forms;
using GalleVio;
using Ralvero.Common.Data;

namespace EvlaTix.KMLib
{
    /// <summary>The machine's run state as the history lists show it</summary>
    public static class McAutoRunModeMixin
    {
        public static string GetHistoryStr(this int? runState) => runState?.ToString() ?? "";
        public static string GetHistoryStr(int runState) => runState.ToString();
    }

    /// <summary>What the work material picker offers and has picked</summary>
    public class WorkMaterialSelectArgs
    {
        public List<WorkMaterial> SelectedMaterialList { get; set; } = new List<WorkMaterial>();
        public List<WorkMaterial> SelectItems { get; set; } = new List<WorkMaterial>();
        public List<WorkMaterialCategory> Categories { get; set; } = new List<WorkMaterialCategory>();
    }

    public static class WorkMaterialFunc
    {
        /// <summary>The work material picker: the picked materials (none when cancelled)</summary>
        public static List<WorkMaterial> SelectWorkMaterials(IWin32Window owner, WorkMaterialSelectArgs args)
        {
            using var form = new KmListSelectForm<WorkMaterial>
            {
                Values = args.SelectItems.Where(x => !string.IsNullOrEmpty(x.Name)).ToList(),
                MultiSelect = true,
                ValueNameSelector = x => x.Name,
            };
            form.SetSelectedValues(args.SelectedMaterialList ?? new List<WorkMaterial>());
            return form.ShowDialog(owner).IsOk() ? form.GetSelectedValues() : new List<WorkMaterial>();
        }

        /// <summary>The work material picker for one material: the picked one (null when cancelled or none is picked)</summary>
        public static WorkMaterial SelectWorkMaterial(IWin32Window owner, WorkMaterialSelectArgs args)
        {
            using var form = new KmListSelectForm<WorkMaterial>
            {
                Values = args.SelectItems.Where(x => !string.IsNullOrEmpty(x.Name)).ToList(),
                ValueNameSelector = x => x.Name,
            };
            form.SetSelectedValues(args.SelectedMaterialList ?? new List<WorkMaterial>());
            return form.ShowDialog(owner).IsOk() ? form.GetSelectedValues().FirstOrDefault() : null;
        }
    }
}

namespace EvlaTix.KMLib.DataSearchs
{
    public static class DataSearchTypeMixIn
    {
        /// <summary>The search's name (section "DataSearchType" of the library's string table)</summary>
        public static string Name(this DataSearchType type) => App.ResStr.Get(nameof(DataSearchType), type.ToString());

        /// <summary>Every kind of search</summary>
        public static List<DataSearchType> GetAll() => EnumMixIn.GetAll<DataSearchType>();
    }
}

namespace EvlaTix.KMLib.Helpers
{
    using GalleVio.AzureDb;
    using GalleVio.AzureDb.SearchConditions;
    using Ralvero.Common.Data;

    public static class HistoryDataSearchHelper
    {
        /// <summary>A new condition of each kind of history search, by its kind</summary>
        public static Dictionary<MessageType, ConfigBase> GetAllConditions() => new Dictionary<MessageType, ConfigBase>
        {
            { MessageType.CuttingCondition, new CuttingConditionSearchCondition() },
            { MessageType.Alarm, new AlarmSearchCondition() },
            { MessageType.Aggregate, new AggregateSearchCondition() },
            { MessageType.ProcessEnd, new ProcessEndSearchCondition() },
            { MessageType.MeasStartEnd, new MeasStartEndSearchCondition(MessageType.MeasStartEnd) },
            { MessageType.ProcessPause, new ProcessPauseSearchCondition() },
            { MessageType.McPowerOnOff, new McPowerOnOffSearchCondition() },
            { MessageType.LatestCuttingCondition, new LatestCuttingConditionSearchCondition() },
            { MessageType.WeldingCondition, new WeldingConditionSearchCondition() },
            { MessageType.LatestWeldingCondition, new LatestWeldingConditionSearchCondition() },
            { MessageType.CuttingChipsChange, new CuttingChipsChangeSearchCondition() },
            { MessageType.ProductionVolume, new ProductionVolumeSearchCondition() },
            { MessageType.ProcessStop, new ProcessStopSearchCondition() },
            { MessageType.AiAlarm, new AiAlarmSearchCondition() },
            { MessageType.ProcessStart, new ProcessStartSearchCondition() },
            { MessageType.ToolingList, new ToolingListSearchCondition() },
            { MessageType.AnonymousCuttingCondition, new AnonymousCuttingConditionSearchCondition() },
            { MessageType.Photo, new PhotoSearchCondition() },
            { MessageType.Hob, new HobSearchCondition() },
            { MessageType.ProcessRecord, new ProcessRecordSearchCondition() },
            { MessageType.McIndicatorData, new McIndicatorDataSearchCondition() },
            { MessageType.ConsumableChange, new ConsumableChangeSearchCondition() },
            { MessageType.CraneInspection, new CraneInspectionSearchCondition() },
            { MessageType.ImageJudge, new ImageJudgeSearchCondition() },
        };
    }
}
