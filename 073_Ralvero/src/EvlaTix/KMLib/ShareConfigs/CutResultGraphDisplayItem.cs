using System.Drawing;
using System.Linq;
using Ralvero.Common.Data;
using EvlaTix.KMLib.Enums;
using EvlaTix.KMLib.Work;

namespace EvlaTix.KMLib.ShareConfigs
{
    /// <summary>How one trend of a cut result is drawn: scale, colour, order</summary>
    public class CutResultGraphDisplayItem
    {
        public CutResultTrendInfo TrendInfo { get; set; } = new CutResultTrendInfo();
        public bool Visible { get; set; } = true;
        public bool IsAutoScale { get; set; } = true;
        public double Max { get; set; }
        public double Min { get; set; }
        public Color Color { get; set; } = Color.Blue;
        public int OrderNumber { get; set; } = int.MaxValue;

        /// <summary>Takes the display settings (not the trend) of another item</summary>
        public void CopyConfigProp(CutResultGraphDisplayItem src)
        {
            if (src == null)
            {
                return;
            }
            Visible = src.Visible;
            IsAutoScale = src.IsAutoScale;
            Max = src.Max;
            Min = src.Min;
            Color = src.Color;
            OrderNumber = src.OrderNumber;
        }

        /// <summary>A copy with the same trend and display settings</summary>
        static readonly Color[] DefaultColors = { Color.Blue, Color.Red, Color.Green, Color.Orange, Color.Purple, Color.Brown, Color.Teal, Color.Magenta };

        /// <summary>One item a trend, with the display settings of the same trend's item in src, else the default colours</summary>
        public static System.Collections.Generic.List<CutResultGraphDisplayItem> CreateGraphDisplayItems(System.Collections.Generic.List<CutResultGraphDisplayItem> src, System.Collections.Generic.List<CutResultTrendInfo> infos)
        {
            var items = infos.Select(x => new CutResultGraphDisplayItem { TrendInfo = x }).ToList();
            ApplyDefaultColor(items);
            foreach (var item in items) item.CopyConfigProp(src.FirstOrDefault(x => x.TrendInfo.Equals(item.TrendInfo)));
            return items;
        }

        /// <summary>Gives the items the default colours in turn, in their order</summary>
        public static void ApplyDefaultColor(System.Collections.Generic.List<CutResultGraphDisplayItem> items)
        {
            for (var i = 0; i < items.Count; i++)
                items[i].Color = DefaultColors[i % DefaultColors.Length];
        }

        public CutResultGraphDisplayItem Clone()
        {
            var item = new CutResultGraphDisplayItem { TrendInfo = TrendInfo };
            item.CopyConfigProp(this);
            return item;
        }

        /// <summary>Takes the display settings of a saved item</summary>
        public void CopyFromConfigItem(CutResultGraphDisplayItemConfig config)
        {
            Visible = config.Visible;
            IsAutoScale = config.IsAutoScale;
            Max = config.Max;
            Min = config.Min;
            Color = Color.FromArgb(config.ColorArgb);
            OrderNumber = config.OrderNumber;
        }
    }

    /// <summary>The saved display settings of one trend (the viewer's settings list them)</summary>
    public class CutResultGraphDisplayItemConfig : ConfigBase
    {
        public CutResultTrendType TrendType { get; set; } = CutResultTrendType.CutForce;
        public bool Visible { get; set; } = true;
        public bool IsAutoScale { get; set; } = true;
        public double Max { get; set; }
        public double Min { get; set; }
        public int ColorArgb { get; set; } = Color.Blue.ToArgb();
        public int OrderNumber { get; set; } = int.MaxValue;

        IniFlow<CutResultGraphDisplayItemConfig> Flow
        {
            get
            {
                var f = new IniFlow<CutResultGraphDisplayItemConfig>(this);
                f.Add(x => x.TrendType, CutResultTrendType.CutForce);
                f.Add(x => x.Visible, true);
                f.Add(x => x.IsAutoScale, true);
                f.Add(x => x.Max, 0d);
                f.Add(x => x.Min, 0d);
                f.Add(x => x.ColorArgb, Color.Blue.ToArgb());
                f.Add(x => x.OrderNumber, int.MaxValue);
                return f;
            }
        }

        protected override bool ReadInner(IniBase ini) => Flow.Read(ini);
        protected override bool WriteInner(IniBase ini, bool all) => Flow.Write(ini, all);
    }
}
