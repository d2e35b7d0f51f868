using System;
using System.Collections.Generic;
using System.Drawing;
using System.Linq;
using System.Runtime.Serialization;
using Ralvero.Common.Data;

namespace GalleVio.AzureDb
{
    /// <summary>
    /// A production plan as the plan editor holds it: its days (one item a date) and their sum,
    /// the minutes a piece takes, and the progress shown from them.
    /// </summary>
    public partial class ProductionPlan : IDateProductionPlanItemList
    {
        /// <summary>The process minutes are measured by the machine (not typed in)</summary>
        public const string AutoIntensityMode = "Auto";

        public SortedList<DateTime, ProductionPlanItem> Items { get; set; } = new SortedList<DateTime, ProductionPlanItem>();
        public ProductionPlanItem Sum { get; set; } = new ProductionPlanItem();

        [IgnoreDataMember]
        public string AutoProcessMinuteStr { get => AutoProcessMinute; set => AutoProcessMinute = value ?? ""; }
        [IgnoreDataMember]
        public string StopInPrgMinuteStr { get => StopInPrgMinute; set => StopInPrgMinute = value ?? ""; }

        public List<string> IntensityModes => new List<string> { AutoIntensityMode, "Manual" };
        public bool IsKomMicsIntensityMode => IntensityMode == AutoIntensityMode;
        public bool AutoProcessMinuteEditable => !IsKomMicsIntensityMode;
        public bool StopInPrgMinuteEditable => !IsKomMicsIntensityMode;
        /// <summary>Minutes a piece takes: the automatic run and the stops inside the program</summary>
        public string RealProcessMinuteStr => (AutoProcessMinute.ToDbl() + StopInPrgMinute.ToDbl()).ToString("0.#");
        public string DisplayName => $"{Id} {PartsName} {ProcessName}";
        /// <summary>Corrected finished pieces in percent of the planned ones</summary>
        public string ProgressStr => Sum.PlanCount == 0 ? "" : $"{Sum.CorrectedFinishCount * 100 / Sum.PlanCount}%";
        public Color ProgressColor => Sum.PlanCount > 0 && Sum.CorrectedFinishCount >= Sum.PlanCount ? Color.LightGreen : Color.Empty;
        /// <summary>The andon's colour of a progress (percent): green when done, yellow from half, else orange</summary>
        public static Color GetProgressColor(double progress) => progress >= 100 ? Color.LightGreen : progress >= 50 ? Color.Gold : Color.Orange;

        public ProductionPlanItem this[DateTime date] => Items.ValueOrDefault(date);

        public ProductionPlanItem Add(DateTime date)
        {
            var item = new ProductionPlanItem { Date = date, McId = McId, PlanId = Id };
            Items[date] = item;
            return item;
        }

        public void ClearAutoProcessAndStopInPrgMinute()
        {
            AutoProcessMinute = "";
            StopInPrgMinute = "";
        }

        public void CopyFrom(ProductionPlan src)
        {
            var copy = src.CloneByDataContractSerializer();
            foreach (var p in typeof(ProductionPlan).GetProperties().Where(x => x.CanWrite && x.GetIndexParameters().Length == 0))
                p.SetValue(this, p.GetValue(copy));
        }

        /// <summary>Each date gets an item; the sum, the plan's counts and an automatic expiration date follow the days</summary>
        public void Validate(IEnumerable<DateTime> dates)
        {
            foreach (var date in dates.Where(x => !Items.ContainsKey(x)).ToList())
                Add(date);
            Sum = ProductionPlanItem.SumOf(Items.Values, Sum.Comment);
            PlanCount = Sum.PlanCount;
            CorrectedFinishCount = Sum.CorrectedFinishCount;
            NgCount = Sum.NgCount;
            if (AutoExpirationDate)
                ExpirationDate = DeliveryDate;
        }
    }

    public partial class ProductionPlanItem
    {
        public int CorrectedFinishCount => FinishCount + CorrectCount;
        public double RemainingMinute => Math.Max(0, PlanMinute - FinishMinute);
        public double OverMinute => Math.Max(0, FinishMinute - PlanMinute);
        public string PlanMinuteStr => PlanMinute.ToString("0.#");
        public string FinishMinuteStr => FinishMinute.ToString("0.#");
        public Color NgCountColor => NgCount > 0 ? Color.LightPink : Color.Empty;
        /// <summary>The finished (and corrected) count in percent of the planned one; none without a plan</summary>
        public double? Progress => PlanCount == 0 ? null : CorrectedFinishCount * 100d / PlanCount;
        public Color ProgressColor => ProductionPlan.GetProgressColor(Progress ?? 0);
        /// <summary>The count still to make (negative when more were made)</summary>
        public int RemainingCount => PlanCount - CorrectedFinishCount;
        /// <summary>"finished / planned"</summary>
        public string CountStr => $"{CorrectedFinishCount} / {PlanCount}";

        public static ProductionPlanItem SumOf(IEnumerable<ProductionPlanItem> items, string comment = "")
        {
            var sum = new ProductionPlanItem { Comment = comment ?? "" };
            foreach (var item in items)
            {
                sum.PlanCount += item.PlanCount;
                sum.FinishCount += item.FinishCount;
                sum.NgCount += item.NgCount;
                sum.CorrectCount += item.CorrectCount;
                sum.PlanMinute += item.PlanMinute;
                sum.FinishMinute += item.FinishMinute;
            }
            return sum;
        }
    }

    public static class IDateProductionPlanItemListMixIn
    {
        /// <summary>The running totals of the days, from the first date on</summary>
        public static SortedList<DateTime, ProductionPlanItem> CreateAllAccumulationItems(this IDateProductionPlanItemList list)
        {
            var result = new SortedList<DateTime, ProductionPlanItem>();
            foreach (var date in list.Items.Keys)
                result[date] = ProductionPlanItem.SumOf(list.Items.Where(x => x.Key <= date).Select(x => x.Value));
            return result;
        }
    }
}
