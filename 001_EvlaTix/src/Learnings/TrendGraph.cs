using System;
using System.Collections.Generic;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using Steema.TeeChart;
using Steema.TeeChart.Styles;
using Steema.TeeChart.Tools;
using GalleVio;
using GalleVio.Ai;

namespace EvlaTix.AbnormalDetectionAiPlugin
{
    /// <summary>
    /// The wizard's graph of learning items (OK or NG): one line an item over its time in seconds (Xs, Ys), the selected items
    /// drawn thick, vertical bands (the division width, the trigger and AI spans, the program spans) and a horizontal line
    /// (a threshold). Zooming raises ScaleChanged, a click on a line selects its item and a double click raises LineDblClicked.
    /// </summary>
    internal class TrendGraph : UserControl
    {
        readonly TChart chart = new TChart { Dock = DockStyle.Fill };
        readonly ColorBand vBand = new ColorBand();
        readonly ColorBand vBand2 = new ColorBand();
        readonly ColorLine hLine = new ColorLine();
        readonly List<ColorBand> vBands = new List<ColorBand>();
        List<LearningItemForViewer> items = new List<LearningItemForViewer>();
        List<LearningItemForViewer> selectedItems = new List<LearningItemForViewer>();
        static readonly Color[] standardColors =
            { Color.Blue, Color.Red, Color.Green, Color.Orange, Color.Purple, Color.Brown, Color.Teal, Color.Magenta };

        public TrendGraph()
        {
            Controls.Add(chart);
            foreach (var band in new[] { vBand, vBand2 })
            {
                band.Axis = chart.Axes.Bottom;
                band.Active = false;
                chart.Tools.Add(band);
            }
            hLine.Axis = chart.Axes.Left;
            hLine.Active = false;
            chart.Tools.Add(hLine);
            chart.Zoomed += (s, e) => ScaleChanged(this, EventArgs.Empty);
            chart.UndoneZoom += (s, e) => ScaleChanged(this, EventArgs.Empty);
            chart.ClickSeries += (s, series, index, e) =>
            {
                if (!CanLineSelect || !(series.Tag is LearningItemForViewer item)) { return; }
                if (e.Clicks > 1) { SelectedItem = item; LineDblClicked(this, EventArgs.Empty); return; }
                SelectedItems = CanMultiSelect && (ModifierKeys & Keys.Control) != 0
                    ? (selectedItems.Contains(item) ? selectedItems.Where(x => x != item) : selectedItems.Append(item)).ToList()
                    : new List<LearningItemForViewer> { item };
                Draw(false);
            };
        }

        public bool CanLineSelect { get; set; }

        public bool CanMultiSelect { get; set; }

        public bool XAxisTypeAuto { get; set; }

        public string HeaderText { get => chart.Header.Text; set => chart.Header.Text = value; }

        /// <summary>Whether the graph shows the OK items (else the NG items)</summary>
        public bool IsOk { get; private set; }

        public LearningItemForViewer SelectedItem
        {
            get => selectedItems.FirstOrDefault();
            set => selectedItems = value == null ? new List<LearningItemForViewer>() : new List<LearningItemForViewer> { value };
        }

        public List<LearningItemForViewer> SelectedItems
        {
            get => selectedItems.ToList();
            set => selectedItems = (value ?? new List<LearningItemForViewer>()).ToList();
        }

        public event EventHandler ScaleChanged = delegate { };

        public event EventHandler VBandDragged = delegate { };

        public event EventHandler LineDblClicked = delegate { };

        /// <summary>Sets the items the graph shows: those of the learning's OK keys, or of its NG keys</summary>
        public void Init(LearningConfig config, List<LearningItemForViewer> items, bool isOk)
        {
            IsOk = isOk;
            SetItems(items.Where(x => config.GetItemKeys(isOk).Contains(x.Key)).ToList());
        }

        public void SetItems(List<LearningItemForViewer> items)
        {
            this.items = items.ToList();
            selectedItems = selectedItems.Where(this.items.Contains).ToList();
        }

        /// <summary>Draws the items' lines; scaleRefresh fits the axes to them</summary>
        public void Draw(bool scaleRefresh)
        {
            chart.Series.Clear();
            foreach (var item in items)
            {
                var line = new FastLine { Title = item.Name, Color = item.Color.IsEmpty ? Color.Black : item.Color, Tag = item };
                line.LinePen.Width = selectedItems.Contains(item) ? 3 : 1;
                for (var i = 0; i < Math.Min(item.Xs.Count, item.Ys.Count); i++)
                {
                    line.Add(item.Xs[i], item.Ys[i]);
                }
                chart.Series.Add(line);
            }
            if (scaleRefresh) { chart.Axes.Bottom.Automatic = true; chart.Axes.Left.Automatic = true; }
            chart.Invalidate();
        }

        public Color GetStandardColor(int index) => standardColors[Math.Abs(index) % standardColors.Length];

        public void CopyScaleX(TrendGraph other)
        {
            chart.Axes.Bottom.SetMinMax(other.chart.Axes.Bottom.Minimum, other.chart.Axes.Bottom.Maximum);
        }

        public void CopyScaleXy(TrendGraph other)
        {
            CopyScaleX(other);
            chart.Axes.Left.SetMinMax(other.chart.Axes.Left.Minimum, other.chart.Axes.Left.Maximum);
        }

        /// <summary>Gives both graphs the Y range that holds both</summary>
        public void SynchronizeYScale(TrendGraph other)
        {
            var min = Math.Min(chart.Axes.Left.Minimum, other.chart.Axes.Left.Minimum);
            var max = Math.Max(chart.Axes.Left.Maximum, other.chart.Axes.Left.Maximum);
            chart.Axes.Left.SetMinMax(min, max);
            other.chart.Axes.Left.SetMinMax(min, max);
        }

        public double VBandStartValue => vBand.Start;

        public double VBandEndValue => vBand.End;

        public double VBand2StartValue => vBand2.Start;

        public double VBand2EndValue => vBand2.End;

        public void SetVBandValue(double start, double end) => SetBand(vBand, start, end, vBand.Brush.Color, vBand.StartLine.AllowDrag);

        public void SetVBandValue(double start, double end, Color color, bool draggable) => SetBand(vBand, start, end, color, draggable);

        public void SetVBand2Value(double start, double end, Color color, bool draggable) => SetBand(vBand2, start, end, color, draggable);

        /// <summary>Moves the band by code as a drag by the user would (VBandDragged)</summary>
        public void DragVBand(double start, double end)
        {
            SetVBandValue(start, end);
            VBandDragged(this, EventArgs.Empty);
        }

        void SetBand(ColorBand band, double start, double end, Color color, bool draggable)
        {
            band.Start = start;
            band.End = end;
            band.Brush.Color = Color.FromArgb(60, color);
            band.StartLine.AllowDrag = band.EndLine.AllowDrag = draggable;
            band.Active = true;
            chart.Invalidate();
        }

        /// <summary>Bands over the given spans (seconds from the start); bands left over are hidden</summary>
        public void SetVBandsValue(List<TimeSpanRange> ranges)
        {
            while (vBands.Count < ranges.Count)
            {
                var band = new ColorBand { Axis = chart.Axes.Bottom };
                band.Brush.Color = Color.FromArgb(40, Color.Gray);
                vBands.Add(band);
                chart.Tools.Add(band);
            }
            for (var i = 0; i < vBands.Count; i++)
            {
                vBands[i].Active = i < ranges.Count;
                if (i >= ranges.Count) { continue; }
                vBands[i].Start = ranges[i].BeginTime.TotalSeconds;
                vBands[i].End = ranges[i].EndTime.TotalSeconds;
            }
            chart.Invalidate();
        }

        public void SetHLineValue(double value, Color color)
        {
            hLine.Value = value;
            hLine.Pen.Color = color;
            hLine.Active = true;
            chart.Invalidate();
        }

        public void SetYAxisLabel(int width) => chart.Axes.Left.Labels.CustomSize = width;

        public void SetYAxisMinMax(double min, double max) => chart.Axes.Left.SetMinMax(min, max);

        public void SetYAxisTitle(string title, Color color)
        {
            chart.Axes.Left.Title.Caption = title;
            chart.Axes.Left.Title.Font.Color = color;
        }
    }
}
