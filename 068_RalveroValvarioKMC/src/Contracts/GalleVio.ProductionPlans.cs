// Data contracts the server operations of MainServiceReference carry, written from their use in WebService
// and in the production plan plug-in (084): the plans (GalleVio.AzureDb.ProductionPlan) of one machine over a
// range of whole weeks, and the day sums the plug-in's grid and graphs show.
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Linq;
using System.Runtime.Serialization;
using Ralvero.Common;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using GalleVio.AzureDb;

namespace GalleVio.ProductionPlans
{
    /// <summary>The plans of one machine over the range of the search config, with the day sums of all plans</summary>
    public partial class ProductionPlanList : IDateProductionPlanItemList
    {
        public ProductionPlanSearchConfig Config { get; set; } = new ProductionPlanSearchConfig();
        public List<ProductionPlan> Items { get; set; } = new List<ProductionPlan>();
        public ProductionPlanItem Sum { get; set; } = new ProductionPlanItem();
        public SortedList<DateTime, ProductionPlanItem> Sums { get; set; } = new SortedList<DateTime, ProductionPlanItem>();

        SortedList<DateTime, ProductionPlanItem> IDateProductionPlanItemList.Items => Sums;

        public string McId => Config.McId;
        /// <summary>Plans of a machine are loaded</summary>
        public bool Valid => !string.IsNullOrEmpty(Config.McId);

        public ProductionPlan this[int index] => Items[index];
        public ProductionPlan this[string id] => Items.FirstOrDefault(x => x.Id == id);

        public ProductionPlanItem GetSum(DateTime date) => Sums.ValueOrDefault(date) ?? AddSum(date);

        public ProductionPlanItem AddSum(DateTime date)
        {
            var item = new ProductionPlanItem();
            Sums[date] = item;
            return item;
        }

        public void Clear()
        {
            Config = new ProductionPlanSearchConfig();
            Items.Clear();
            Sums.Clear();
            Sum = new ProductionPlanItem();
        }

        public void CopyFrom(ProductionPlanList src)
        {
            var copy = src.CloneByDataContractSerializer();
            Config = copy.Config ?? new ProductionPlanSearchConfig();
            Items = copy.Items ?? new List<ProductionPlan>();
            Sum = copy.Sum ?? new ProductionPlanItem();
            Sums = copy.Sums ?? new SortedList<DateTime, ProductionPlanItem>();
        }

        /// <summary>Every plan gets the days of the range; the day sums and the total are recomputed</summary>
        public void Validate()
        {
            var dates = Config.GetDates();
            foreach (var plan in Items)
                plan.Validate(dates);
            var comments = Sums.ToDictionary(x => x.Key, x => x.Value.Comment);
            Sums = new SortedList<DateTime, ProductionPlanItem>();
            foreach (var date in dates)
                Sums[date] = ProductionPlanItem.SumOf(Items.Select(x => x[date]).Where(x => x != null), comments.ValueOrDefault(date));
            Sum = ProductionPlanItem.SumOf(Sums.Values, Sum.Comment);
        }

        /// <summary>True when nothing was changed since src, or when the user agrees to drop the changes</summary>
        public bool ConfirmCancel(ProductionPlanList src)
        {
            if (new DataContractSerializer(typeof(ProductionPlanList)).GetText(this) == new DataContractSerializer(typeof(ProductionPlanList)).GetText(src))
                return true;
            return MsgBox.Show("The plans were changed. Discard the changes?", "", MsgBoxButtons.OKCancel).IsOk();
        }
    }

    /// <summary>The machine and the range of whole weeks whose plans are edited</summary>
    public partial class ProductionPlanSearchConfig : ConfigBase
    {
        public System.DateTime DateMax { get; set; }
        public System.DateTime DateMin { get; set; }
        public string McId { get; set; } = "";

        public List<DateTime> GetDates()
        {
            var dates = new List<DateTime>();
            for (var date = DateMin.Date; date <= DateMax.Date && dates.Count < 1000; date = date.AddDays(1))
                dates.Add(date);
            return dates;
        }

        public int DayCount => GetDates().Count;

        public override void Validate()
        {
            McId = McId ?? "";
            if (DateMax < DateMin)
                DateMax = DateMin;
        }

        private IniFlow<ProductionPlanSearchConfig> Flow
        {
            get
            {
                var flow = new IniFlow<ProductionPlanSearchConfig>(this);
                flow.Add(x => x.McId, "");
                flow.Add(x => x.DateMin, default(DateTime));
                flow.Add(x => x.DateMax, default(DateTime));
                return flow;
            }
        }
        protected override bool ReadInner(IniBase ini) => Flow.Read(ini);
        protected override bool WriteInner(IniBase ini, bool all) => Flow.Write(ini, all);
    }
}

namespace GalleVio.ServiceArgses
{
    public partial class BeginEditingProductionPlanResult
    {
        /// <summary>Another session holds the plans of this machine</summary>
        public bool IsErrorByLocked { get; set; }
        public GalleVio.ProductionPlans.ProductionPlanList Plans { get; set; }
        public RemoteSessionId SessionId { get; set; }
    }
}
