/*
 * Extension methods that attach presentation details to each MessageType: whether it carries
 * images, which column class lays out its history grid, and which icon stands for it. ColumnsType
 * and Icon are first-match chains that end in Exception() for unlisted values. GetAllWithoutNone
 * relies on ColumnsType throwing to cut the enum down to the types that have grid columns.
 */
using System;
using System.Linq;
using Ralvero.Common;
using Ralvero.Common.Data;
using EvlaTix.KMV.Columns;
using EvlaTix.KMV.DataSources;
using EvlaTix.KMVL.DataColumns;
using GalleVio.AzureDb;
using EvlaTix.IXNEVEL.DataSources;

namespace EvlaTix.KMV.Enums {
    public static class MessageTypeMixin {
        /// <summary>
        /// Only Photo and ImageJudge return true; every other value, including None, returns false.
        /// </summary>
        public static bool CanImage(this MessageType message) {
            return message.EqualsAny(MessageType.Photo, MessageType.ImageJudge);
        }

        /// <summary>
        /// Cases are evaluated in order, so the cutting-condition group is matched before any
        /// single type. Any type not listed throws.
        /// </summary>
        /// <summary>Every kind of history that has its grid columns (the column visibility setting holds one entry each)</summary>
        public static System.Collections.Generic.List<MessageType> GetAllWithoutNone() =>
            Enum.GetValues(typeof(MessageType)).Cast<MessageType>().Where(x => x != MessageType.None).Distinct()
                .Where(x => { try { x.ColumnsType(); return true; } catch (Exception) { return false; } }).ToList();

        /// <summary>
        /// The cutting-condition group resolves to CuttingCondition2Columns and the welding group
        /// to WeldingConditionColumns, unless an earlier case catches a member first. MeasStart and
        /// MeasEnd share MeasStartEndColumns. GetAllWithoutNone keeps exactly the values for which
        /// this method doesn't throw, so adding a case here also adds that type to its list.
        /// </summary>
        public static Type ColumnsType(this MessageType message) {
            // The column types are passed as values rather than lambdas. That means every argument
            // is built on each call, which costs little because typeof is cheap.
            return message.Switch()
                .Case<Type>(x => x.IsCuttingCondition(), typeof(CuttingCondition2Columns))
                .Case(MessageType.Alarm, typeof(AlarmColumns))
                .Case(MessageType.Aggregate, typeof(AggregateColumns))
                .Case(MessageType.ProcessEnd, typeof(ProcessEndColumns))
                .Case(x => x.EqualsAny(MessageType.MeasStart, MessageType.MeasEnd), typeof(MeasStartEndColumns))
                .Case(MessageType.ProcessPause, typeof(ProcessPauseColumns))
                .Case(x => x.IsWeldingCondition(), typeof(WeldingConditionColumns))
                .Case(MessageType.CuttingChipsChange, typeof(CuttingChipsChangeColumns))
                .Case(MessageType.MfgInfo, typeof(ProductionVolumeColumns))
                .Case(MessageType.ProcessStart, typeof(ProcessStartColumns))
                .Case(MessageType.ProcessStop, typeof(ProcessStopColumns))
                .Case(MessageType.AiAlarm, typeof(AiAlarmColumns))
                .Case(MessageType.ToolingCondition, typeof(ToolingColumns))
                .Case(MessageType.AnonymousCuttingCondition, typeof(AnonymousCuttingConditionColumns))
                .Case(MessageType.Photo, typeof(PhotoColumns))
                .Case(MessageType.HobbingCondition, typeof(HobColumns))
                .Case(MessageType.ProcessRecord, typeof(ProcessRecordColumns))
                .Case(MessageType.McIndicatorData, typeof(McIndicatorDataColumns))
                .Case(MessageType.ConsumableChange, typeof(ConsumableChangeColumns))
                .Case(MessageType.CraneInspection, typeof(CraneInspectionColumns))
                .Case(MessageType.ImageJudge, typeof(ImageJudgeColumns))
                .Exception();
        }

        /// <summary>
        /// Unlike ColumnsType, this chain matches CuttingCondition and WeldingCondition as single
        /// values, so CuttingConditionDb and WeldingConditionDb get icons of their own. MeasStart
        /// and MeasEnd share OnOffIcon.
        /// </summary>
        public static System.Drawing.Icon Icon(this MessageType message) {
            // Each Properties.Resources icon in the chain is read as an argument before the first
            // case is tested, so one call touches all of these resource properties.
            return message.Switch()
                .Case<System.Drawing.Icon>(MessageType.CuttingCondition, Properties.Resources.CuttingConditionIcon)
                .Case(MessageType.Alarm, Properties.Resources.AlermIcon)
                .Case(MessageType.Aggregate, Properties.Resources.OperatingStatusIcon)
                .Case(MessageType.ProcessEnd, Properties.Resources.ProcessEndIcon)
                .Case(x => x.EqualsAny(MessageType.MeasStart, MessageType.MeasEnd), Properties.Resources.OnOffIcon)
                .Case(MessageType.ProcessPause, Properties.Resources.StopInPrgIcon)
                .Case(MessageType.CuttingConditionDb, Properties.Resources.CuttingConditionDbIcon)
                .Case(MessageType.WeldingCondition, Properties.Resources.WeldingConditionIcon)
                .Case(MessageType.WeldingConditionDb, Properties.Resources.WeldingConditionDbIcon)
                .Case(MessageType.CuttingChipsChange, Properties.Resources.chipChangeForn)
                .Case(MessageType.MfgInfo, Properties.Resources.ProductionVolumeHistoryIcon)
                .Case(MessageType.ProcessStart, Properties.Resources.ProcessStartIcon)
                .Case(MessageType.ProcessStop, Properties.Resources.ProcessStopIcon)
                .Case(MessageType.AiAlarm, Properties.Resources.AiAlarmIcon)
                .Case(MessageType.ToolingCondition, Properties.Resources.SearchToolingList1)
                .Case(MessageType.AnonymousCuttingCondition, Properties.Resources.AnonymousCuttingConditionIcon)
                .Case(MessageType.Photo, Properties.Resources.PhotoIcon)
                .Case(MessageType.HobbingCondition, Properties.Resources.GearHobbingConditionDbIcon)
                .Case(MessageType.ProcessRecord, Properties.Resources.ProcessRecordIcon)
                .Case(MessageType.McIndicatorData, Properties.Resources.IndicatorHistoryForm)
                .Case(MessageType.ConsumableChange, Properties.Resources.ConsumableChangeMenuIcon)
                .Case(MessageType.CraneInspection, Properties.Resources.CraneInspectionHistoryMenuIcon)
                .Case(MessageType.ImageJudge, Properties.Resources.ImageJudgeIcon)
                .Exception();
        }

    }
}
