using System;
using System.Collections.Generic;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using GalleVio.Enums;
using EvlaTix.KMLib.ShareConfigs;
using EvlaTix.KMLib.Work;
using Steema.TeeChart;
using Steema.TeeChart.Styles;
using Steema.TeeChart.Tools;

namespace EvlaTix.KMLib.CutResults
{
    /// <summary>A time clicked on a graph</summary>
    public class DateTimeEventArg : EventArgs
    {
        public DateTime Date { get; }

        public DateTimeEventArg(DateTime date)
        {
            Date = date;
        }
    }

    /// <summary>
    /// The cut result's trend graph: the trends of the shown path of a CutResultSeq over the cut's
    /// time, one line per visible display item (every trend of the path when none is set), with
    /// the highlighted spans as bands. A click on the plot raises GraphClick with its time.
    /// </summary>
    public class CutGraph : UserControl
    {
        readonly TChart chart = new TChart { Dock = DockStyle.Fill };
        readonly Button btnSeriesSetting = new Button { Text = "…", Width = 28, Height = 24, Anchor = AnchorStyles.Top | AnchorStyles.Right };
        static readonly Color[] Palette = { Color.Blue, Color.Red, Color.Green, Color.DarkOrange, Color.Purple, Color.Teal, Color.Brown, Color.Magenta };
        EventHandler seriesSettingClick;

        public bool EnableErrGraph { get; set; }
        public bool EnableTimeChartGraph { get; set; }
        public bool GraphConfigEnabled { get; set; }
        public LengthUnitType GraphLengthUnit { get; set; }
        public bool IsMultiEqualize { get; set; }
        public bool MaxLineEnabled { get; set; }
        /// <summary>The value the max line marks (none at 0)</summary>
        public double MaxValue { get; set; }
        /// <summary>The tool shown, -1 for all</summary>
        public int ToolNo { get; set; } = -1;
        public bool SeriesSettingConfigButtonVisible { get => btnSeriesSetting.Visible; set => btnSeriesSetting.Visible = value; }

        /// <summary>The spans drawn as bands (DrawHighLight)</summary>
        public List<IDateTimeRange> HighLights { get; } = new List<IDateTimeRange>();
        /// <summary>The trends drawn, with their colors and visibility</summary>
        public List<CutResultGraphDisplayItem> DisplayGraphItems { get; set; } = new List<CutResultGraphDisplayItem>();
        public CutResultSeq Seq { get; private set; }
        /// <summary>The chart, for reading what is drawn</summary>
        public TChart Chart => chart;

        /// <summary>The colors of HighLights' bands (yellow where none is given)</summary>
        public List<Color> HighLightsColors { get; } = new List<Color>();
        /// <summary>The first trend drawn</summary>
        public CutResultTrendInfo FirstVisibleTrendInfo => DisplayGraphItems.Where(x => x.Visible).OrderBy(x => x.OrderNumber).FirstOrDefault()?.TrendInfo;
        /// <summary>The trends drawn, with the time range shown</summary>
        public List<(CutResultGraphDisplayItem Item, IDateTimeRange Range)> GraphItemsAndRanges
        {
            get
            {
                var range = new DateTimeRange(Utils.DateTime(chart.Axes.Bottom.Minimum), Utils.DateTime(chart.Axes.Bottom.Maximum));
                return DisplayGraphItems.Where(x => x.Visible).Select(x => (x, (IDateTimeRange)range)).ToList();
            }
        }

        public event EventHandler<DateTimeEventArg> GraphClick;
        public event EventHandler ToolNoChange;
        public event EventHandler DisplayValueTypeChange;
        public event EventHandler GraphZoomScrollChange;

        public CutGraph()
        {
            chart.Legend.Visible = true;
            chart.Axes.Bottom.Labels.DateTimeFormat = "HH:mm:ss";
            chart.MouseClick += (s, e) =>
            {
                if (Seq == null || e.Button != MouseButtons.Left) { return; }
                GraphClick?.Invoke(this, new DateTimeEventArg(Utils.DateTime(chart.Axes.Bottom.CalcPosPoint(e.X))));
            };
            chart.Zoomed += (s, e) => GraphZoomScrollChange?.Invoke(this, EventArgs.Empty);
            chart.UndoneZoom += (s, e) => GraphZoomScrollChange?.Invoke(this, EventArgs.Empty);
            btnSeriesSetting.Click += (s, e) => (seriesSettingClick ?? ShowConfigForm)(this, e);
            Controls.Add(btnSeriesSetting);
            Controls.Add(chart);
            btnSeriesSetting.BringToFront();
            Resize += (s, e) => btnSeriesSetting.Left = Width - btnSeriesSetting.Width - 2;
        }

        /// <summary>Sets the cut drawn</summary>
        public void Init(CutResultSeq seq)
        {
            Seq = seq;
        }

        /// <summary>Draws from the given items (the list itself is kept, not a copy)</summary>
        public void OverwriteDisplayGraphItemsReference(List<CutResultGraphDisplayItem> items)
        {
            DisplayGraphItems = items;
        }

        /// <summary>What the series setting button does instead of the graph's own settings dialog</summary>
        public void SetSeriesSettingClick(EventHandler handler)
        {
            seriesSettingClick = handler;
        }

        /// <summary>Tells the controls drawn beside the graph that its range or trends changed</summary>
        public void NotifyChangeToAttachedControls()
        {
            GraphZoomScrollChange?.Invoke(this, EventArgs.Empty);
        }

        /// <summary>Draws the visible trends; resetZoom: the whole cut is shown again</summary>
        public void Draw(bool resetZoom)
        {
            chart.Series.Clear();
            if (Seq == null) { return; }
            var result = Seq.Result;
            var path = result.PathResults.ElementAtOrDefault(Seq.PathIndex);
            if (path == null) { return; }
            var interval = result.TrendInterval > 0 ? result.TrendInterval : 100;
            if (DisplayGraphItems.Count == 0)
            {
                // Without display items, every trend of the path is shown
                DisplayGraphItems.AddRange(path.ListTrends.Keys.Select((x, i) => new CutResultGraphDisplayItem { TrendInfo = x, Color = Palette[i % Palette.Length], OrderNumber = i }));
            }
            foreach (var item in DisplayGraphItems.Where(x => x.Visible).OrderBy(x => x.OrderNumber))
            {
                if (path.ListTrends.TryGetValue(item.TrendInfo, out var values).Not()) { continue; }
                var line = new Line { Title = item.TrendInfo.NameWithUnit, Color = item.Color };
                for (int i = 0; i < values.Count; i++)
                {
                    if (double.IsNaN(values[i])) { continue; }
                    line.Add(result.BeginDate.AddMilliseconds(i * interval), values[i]);
                }
                chart.Series.Add(line);
            }
            if (resetZoom)
            {
                chart.Axes.Bottom.Automatic = true;
            }
            DrawMax();
            DrawHighLight();
        }

        /// <summary>Draws another line over the trends (one of the same title replaced): each value at its minutes from the cut's begin</summary>
        public void AddExtraLineGraph(List<double> minutes, List<float> values, Color color, string title)
        {
            foreach (var old in chart.Series.Cast<Series>().Where(x => x.Title == title).ToList())
            {
                chart.Series.Remove(old);
            }
            if (Seq == null) { return; }
            var line = new Line { Title = title, Color = color };
            for (int i = 0; i < Math.Min(minutes.Count, values.Count); i++)
            {
                line.Add(Seq.Result.BeginDate.AddMinutes(minutes[i]), values[i]);
            }
            chart.Series.Add(line);
            chart.Invalidate();
        }

        /// <summary>Draws the high-speed samples read for the cut's target path (PathResult.HighSamplingResult) instead of its trends, over the measured span</summary>
        public void DrawHighSamplingGraph()
        {
            chart.Series.Clear();
            var hs = Seq?.Result?.TargetPathResult?.HighSamplingResult;
            if (hs == null) { return; }
            var dates = hs.GetDates(hs.Info.TrendInterval);
            foreach (var (info, i) in hs.CutResultTrendInfos.Select((x, i) => (x, i)))
            {
                var line = new Line { Title = info.NameWithUnit, Color = Palette[i % Palette.Length] };
                var values = hs.GetTrends(info);
                for (int s = 0; s < values.Count; s++)
                {
                    if (float.IsNaN(values[s]).Not()) { line.Add(dates[s], values[s]); }
                }
                chart.Series.Add(line);
            }
            chart.Axes.Bottom.Automatic = true;
            chart.Invalidate();
        }

        /// <summary>Draws each spectrum of the FFT csv data over its frequencies (Hz) instead of the trends</summary>
        public void DrawFftGraph(CsvFftData data)
        {
            chart.Series.Clear();
            foreach (var (csv, c) in data.Csvs.Select((x, c) => (x, c)))
            {
                foreach (var (spectrum, s) in csv.Spectra.Select((x, s) => (x, s)))
                {
                    var line = new Line { Title = $"FFT{c + 1} #{s + 1}", Color = Palette[(c + s) % Palette.Length] };
                    for (int f = 0; f < Math.Min(csv.Freqs.Count, spectrum.Count); f++)
                    {
                        line.Add(csv.Freqs[f], spectrum[f]);
                    }
                    chart.Series.Add(line);
                }
            }
            chart.Axes.Bottom.Automatic = true;
            chart.Invalidate();
        }

        /// <summary>Draws the max line at MaxValue (when MaxLineEnabled)</summary>
        public void DrawMax()
        {
            RemoveTools<ColorLine>();
            if (MaxLineEnabled && MaxValue > 0)
            {
                var max = new ColorLine { Axis = chart.Axes.Left, Value = MaxValue, AllowDrag = false };
                max.Pen.Color = Color.Red;
                chart.Tools.Add(max);
            }
            chart.Invalidate();
        }

        /// <summary>Draws HighLights as bands over the time axis</summary>
        public void DrawHighLight()
        {
            RemoveTools<ColorBand>();
            for (int i = 0; i < HighLights.Count; i++)
            {
                var span = HighLights[i];
                if (span == null) { continue; }
                var band = new ColorBand { Axis = chart.Axes.Bottom, Start = Utils.DateTime(span.BeginDate), End = Utils.DateTime(span.EndDate) };
                band.Brush.Color = i < HighLightsColors.Count ? HighLightsColors[i] : Color.Yellow;
                band.Brush.Transparency = 50;
                band.Pen.Visible = false;
                chart.Tools.Add(band);
            }
            chart.Invalidate();
        }

        void RemoveTools<T>() where T : Tool
        {
            for (int i = chart.Tools.Count - 1; i >= 0; i--)
            {
                if (chart.Tools[i] is T) { chart.Tools.RemoveAt(i); }
            }
        }

        void ShowConfigForm(object sender, EventArgs e)
        {
            using (var dlg = new CutGraphConfigForm { Seq = Seq })
            {
                dlg.Items.Initialize(DisplayGraphItems.Select(x => x.Clone()));
                if (dlg.ShowDialog(this) != DialogResult.OK) { return; }
                DisplayGraphItems = dlg.Items.Select(x => x.Clone()).ToList();
            }
            Draw(false);
            DisplayValueTypeChange?.Invoke(this, EventArgs.Empty);
        }
    }

    /// <summary>The cut graph's series settings: which trends are shown</summary>
    public class CutGraphConfigForm : Form
    {
        readonly CheckedListBox lst = new CheckedListBox { Dock = DockStyle.Fill, CheckOnClick = true };

        /// <summary>The display items edited (copies of the graph's)</summary>
        public List<CutResultGraphDisplayItem> Items { get; } = new List<CutResultGraphDisplayItem>();
        public CutResultSeq Seq { get; set; }

        public CutGraphConfigForm()
        {
            Text = ResStr(1);
            Size = new Size(360, 400);
            StartPosition = FormStartPosition.CenterParent;
            var pnl = new FlowLayoutPanel { Dock = DockStyle.Bottom, Height = 36, FlowDirection = FlowDirection.RightToLeft };
            var ok = new Button { Text = ResStr(2), DialogResult = DialogResult.OK };
            var cancel = new Button { Text = ResStr(3), DialogResult = DialogResult.Cancel };
            pnl.Controls.AddRange(new Control[] { cancel, ok });
            Controls.Add(lst);
            Controls.Add(pnl);
            AcceptButton = ok;
            CancelButton = cancel;
            Load += (s, e) =>
            {
                foreach (var item in Items)
                {
                    lst.Items.Add(item.TrendInfo.NameWithUnit, item.Visible);
                }
            };
            FormClosing += (s, e) =>
            {
                for (int i = 0; i < Items.Count; i++)
                {
                    Items[i].Visible = lst.GetItemChecked(i);
                }
            };
        }

        static string ResStr(int no) => App.ResStr.Get(nameof(CutGraphConfigForm), no);
    }
}
