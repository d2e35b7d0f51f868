/*
 * Draws a man-machine chart for a ManMachineSeq. Each machine index gets a man bar column just
 * left of its integer x position and a machine bar column just right of it, plus a waiting line
 * across both. DrawGraph rebuilds every series and the per-machine legend lists in _legends
 * whenever the page becomes visible or the simple/detail switch changes. The Load handler must run
 * first, since it creates _x2Axis and fixes the axis limits and hooks that DrawGraph, UpdateAxes
 * and the hover callbacks rely on. Excel export renders the full-width chart and a stacked legend
 * of all machines to bitmaps, then redraws the page.
 */
using EvlaTix.KMLib;
using EvlaTix.KMLib.Controls;
using EvlaTix.KMLib.Forms;
using EvlaTix.ViewerPluginBase;
using Ralvero.Common.UI;
using Ralvero.Common.Data;
using Steema.TeeChart;
using Steema.TeeChart.Styles;
using Steema.TeeChart.Tools;
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;

namespace EvlaTix.WorkerLinkagePlugin
{
    /// <summary>
    /// 人機稼働グラフのページ
    /// </summary>
    public partial class ManMachineChartPage : KmNavigationPage
    {
        /// <summary>
        /// グラフの余白の比率
        /// </summary>
        private readonly double _graphSpace = 0.2;

        /// <summary>
        /// バーの幅
        /// </summary>
        private double BarWidth { get { return (1 - _graphSpace) / 2; } }

        /// <summary>
        /// グラフの表記のリストのリスト
        /// </summary>
        private readonly List<List<Series>> _legends = new List<List<Series>>();

        /// <summary>
        /// 作業者稼働のシーケンス
        /// </summary>
        private readonly ManMachineSeq _seq;

        /// <summary>
        /// X2軸
        /// </summary>
        private Axis _x2Axis;

        /// <summary>
        /// 稼働数の表示
        /// </summary>
        private readonly Annotation _nCountLabel = new Annotation();

        /// <summary>
        /// 最近の凡例のインデックス
        /// </summary>
        private int _latestLegendIndex;

        /// <summary>
        /// 前のボタンの有効性
        /// </summary>
        public override bool CanUsePrevButton { get { return true; } }

        /// <summary>
        /// 次のボタンの有効性
        /// </summary>
        public override bool CanUseNextButton { get { return false; } }

        /// <summary>
        /// 作業者稼働のグラフのページ
        /// </summary>
        /// <param name="seq"></param>
        public ManMachineChartPage(ManMachineSeq seq)
        {
            // Only designer texts are set before the design-mode return; at runtime the captions
            // below replace the designer's fixed strings with resource strings.
            InitializeComponent();
            if (Program.IsDesignMode) return;

            Gui.Init(this);
            _seq = seq;

            bolUseSimple.FalseText = ResStr(7);
            bolUseSimple.TrueText = ResStr(8);
            btnExcelOut.Text = ResStr(9);
        }

        /// <summary>
        /// ページが開くときの描画
        /// </summary>
        protected override void DrawInner()
        {
        }

        /// <summary>
        /// 作業者稼働のグラフを描画する
        /// </summary>
        private void DrawGraph()
        {
            // Picks the data set from the switch, so the whole chart is rebuilt from scratch on
            // each toggle rather than hiding series.
            var graphData = bolUseSimple.Value ? _seq.SimpleGraphData : _seq.DetailGraphData;
            graph.Series.Clear();
            // One legend list per machine entry, indexed the same as graphData, so _legends[i]
            // always matches machine i.
            _legends.Initialize(graphData.Select((x, _) => new List<Series>()));

            {
                FastLine manLine, mcLineSeries;
                #region 人のみのラインを表示する
                {
                    // Two invisible points per machine at i−BarWidth/2 and i+BarWidth/2; with
                    // BarWidth 0.4, machine 1 gives 0.8 and 1.2. They only carry the man/machine
                    // column captions on the bottom axis, alternating by even/odd point index.
                    var list = graphData.SelectMany((e, i) => { double j = i; return new[] { j - BarWidth / 2, j + BarWidth / 2 }; }).ToList();
                    var labels = new StringList();
                    labels.AddRange(list.Select((_, i) => i.IsEven() ? ResStr(2) : ResStr(3)).ToArray());
                    // Zero y values and a transparent colour keep these label-carrier series from
                    // drawing anything visible.
                    manLine = graph.AddLineSeries(list, new double[list.Count], Color.Transparent);
                    manLine.Labels = labels;
                }
                #endregion
                #region 機械のみのラインを表示する
                {
                    // One point per machine at its integer index, so machine names sit centred on
                    // the second horizontal axis above the bars.
                    var list = graphData.Select((_, i) => i).ToList();
                    var labels = new StringList();
                    labels.AddRange(graphData.Select(x => x.McName).ToArray());
                    mcLineSeries = graph.AddLineSeries(list, new double[list.Count], Color.Transparent);
                    mcLineSeries.Labels = labels;
                    // _x2Axis is null until the Load handler runs, so DrawGraph must not run
                    // before Load.
                    mcLineSeries.CustomHorizAxis = _x2Axis;
                }
                #endregion
                #region 初期設定
                foreach (var series in new[] { manLine, mcLineSeries })
                {
                    series.Color = Color.Transparent;
                    series.AutoRepaint = false;
                    series.Marks.Visible = false;
                    // Empty titles keep these carriers out of hover text and out of the legend
                    // filtering below.
                    series.Title = "";
                }
                #endregion
            }

            {
                void TimingChart(int mcIndex, TimeSpan duration)
                {
                    // With BarWidth 0.4 the offset is 1.04, so machine 2's waiting line spans x
                    // 1.48 to 2.52 and overhangs both bar columns slightly.
                    var offset = BarWidth * 2 * 1.3;
                    var xAxis = mcIndex;
                    var x1 = xAxis - offset / 2;
                    var x2 = xAxis + offset / 2;
                    var barTop = duration.TotalMinutes;
                    // A horizontal line at the duration in minutes; it is not added to _legends,
                    // so it never appears in the side legend.
                    var shape = graph.AddShape(x1, barTop, x2, barTop, OperationType.Waiting.GraphColor(), ShapeStyles.Line);
                    shape.Pen.Width = 3;
                    shape.Pen.Color = OperationType.Waiting.GraphColor();
                    shape.Title = ResStr(4).FormatStr(duration.ToHHMMSS(false));
                }

                void DrawBar(int mcIndex, bool isMcChart, ManMachineGraphItem graphItem)
                {
                    // Man-side bars occupy [i−BarWidth, i] and machine-side bars occupy [i,
                    // i+BarWidth], so the two columns meet at the machine's integer position.
                    double x1, x2;
                    if (isMcChart)
                    {
                        x1 = mcIndex;
                        x2 = x1 + BarWidth;
                    }
                    else
                    {
                        x1 = mcIndex - BarWidth;
                        x2 = x1 + BarWidth;
                    }

                    // Each time span of the item becomes its own rectangle from Start to End in
                    // minutes; the Tag lets the hover text find the item again.
                    graphItem.Items.ForEach((i, item) =>
                    {
                        var series = graph.AddShape(x1, item.Start.TotalMinutes, x2, item.End.TotalMinutes, graphItem.Color, ShapeStyles.Rectangle);
                        series.Pen.Color = Color.Transparent;
                        series.Title = graphItem.Legend;
                        series.Tag = graphItem;

                        //凡例に追加
                        _legends[mcIndex].Add(series);
                    });
                }

                //作業開始までの時間
                graphData.ForEach((i, data) => TimingChart(i, data.Duration));

                // Man, Multi and Unknown items all go to the left column; only Process items go to
                // the right column.
                graphData.ForEach((i, data) => data.Man.ForEach(x => DrawBar(i, false, x)));
                graphData.ForEach((i, data) => data.Multi.ForEach(x => DrawBar(i, false, x)));
                graphData.ForEach((i, data) => data.Process.ForEach(x => DrawBar(i, true, x)));
                graphData.ForEach((i, data) => data.Unknown.ForEach(x => DrawBar(i, false, x)));
            }

            #region 稼働数を表示する
            // Drops untitled shapes, keeps the first shape for each Title and Color pair, then
            // reverses so the legend lists kinds in the reverse of drawing order.
            foreach (var index in _legends.Indexes())
            {
                _legends[index] = _legends[index].Where(x => !x.Title.IsNullOrWhiteSpace()).Distinct(x => new { x.Title, x.Color }).Reverse().ToList();
                _legends[index].ForEach(x => x.ShowInLegend = true);
            }

            // First throws when no machine has any titled bar, so at least one titled item must
            // exist in the selected data.
            var maxTitle = _legends.SelectMany(x => x).Select(x => x.Title).OrderByDescending(x => x.Length).First();
            // Widens the legend panel to fit the longest title plus 20 px of room for the colour
            // mark.
            pnlLegend.Size = new Size(legendView.Font.PreferredSize(maxTitle).Width + 20, pnlLegend.Size.Height);

            _nCountLabel.Text = string.Format("N = {0}", _seq.AllResult.MultiWorks.Count);
            #endregion
            #region グラフの更新
            // Called with true so the visible x range is recomputed from the current chart width
            // after the rebuild.
            UpdateAxes(true);
            graph.Refresh();
            // Resets to the first machine so the legend always matches machine 0 after a redraw;
            // this also restores the state the export loop leaves behind.
            _latestLegendIndex = 0;
            UpdateLegend(_latestLegendIndex);
            #endregion
        }

        /// <summary>
        /// 軸を更新する
        /// </summary>
        private void UpdateAxes(bool changeBarWidth)
        {
            #region X軸の表示を一定にする
            if (changeBarWidth)
            {
                // The maximum grows with chart width so each machine keeps a similar pixel width:
                // 800 px gives a maximum of 2.0 before panning. Scrolling passes false so panning keeps the
                // visible range.
                const int div = 400;
                double step = graph.Size.Width.ToDbl() / div;
                graph.XAxis.Maximum = step + graph.XAxis.Minimum + BarWidth + _graphSpace;
            }
            #endregion

            // Only the maximum is copied here; both minimums were set to the same value in Load,
            // which keeps machine names lined up over their bars.
            _x2Axis.Maximum = graph.XAxis.Maximum;
        }

        /// <summary>
        /// ポジションの表示文を作成し、
        /// 凡例の表示を決める
        /// </summary>
        /// <param name="pt"></param>
        /// <returns></returns>
        private string CreatePosStrAndLegend(Point pt)
        {
            // Uses the first series, the man-label carrier on the bottom axis, to turn the
            // pointer's pixel x into an axis value.
            var x = graph.Series[0].XScreenToValue(pt.X);
            // Rounds to the nearest integer and takes the nearest valid machine index; for example
            // x 1.6 rounds to 2.
            var mcIndex = _legends.Indexes().ToList().GetNearestIndex(x.Round(0).ToInt());
            // Rebuilds the legend only when the hovered machine changes, not on every mouse move.
            if (mcIndex != _latestLegendIndex)
            {
                _latestLegendIndex = mcIndex;
                UpdateLegend(_latestLegendIndex);
            }

            var hitSeries = graph.GetHitSeries(pt.X, pt.Y);
            var graphItem = hitSeries?.TagOrDefault<ManMachineGraphItem>();
            // Bars show their legend text and duration; the waiting line falls back to its
            // preformatted title; empty space gives an empty string.
            return graphItem != null
                ? graphItem.Legend + " : " + graphItem.Duration.ToHHMMSS(false)
                : hitSeries?.Title ?? "";
        }

        /// <summary>
        /// 凡例を更新する
        /// </summary>
        private void UpdateLegend(int mcIndex)
        {
            // Takes the caption from SimpleGraphData whichever mode is shown, so that list must
            // have at least as many entries as _legends.
            lblLegend.Text = _seq.SimpleGraphData[mcIndex].McName;
            legendView.SetItems(_legends[mcIndex]);
        }

        /// <summary>
        /// 位置のラベルの位置
        /// </summary>
        /// <returns></returns>
        private Point CreatePosLabelLocation(Point pt, Size size)
        {
            // Starts 20 px right and below the pointer, then shifts back by any overflow; with the
            // pointer at x 590, a label 80 wide and a chart 600 wide, X becomes 610, overflow is
            // 90, and X ends at 520.
            var result = pt.GetOffset(20, 20);

            if (result.X + size.Width > graph.Width)
            {
                int diff = result.X + size.Width - graph.Width;
                result = new Point(result.X - diff, result.Y);
            }
            if (result.Y + size.Height > graph.Height)
            {
                int diff = result.Y + size.Height - graph.Height;
                result = new Point(result.X, result.Y - diff);
            }
            return result;
        }

        private void ManMachineChartPage_Load(object sender, EventArgs e)
        {
            #region X2軸を追加する
            {
                // This second horizontal axis exists only to show machine names; its pen is hidden
                // so no extra axis line appears.
                _x2Axis = graph.AddAxis();
                TChartExMixIn.Init(_x2Axis);

                _x2Axis.Horizontal = true;
                _x2Axis.AxisPen.Color = Color.Transparent;
                _x2Axis.AxisPen.Visible = false;

                _x2Axis.RelativePosition = (-28);
            }
            #endregion
            #region X軸の設定
            foreach (var axis in List.New(new[] { graph.XAxis, _x2Axis }))
            {
                axis.Title.Text = "";
                axis.Title.Font.Size = 12;
                axis.Labels.Font.Size = 12;
                axis.Labels.Separation = 1;
                axis.Labels.Style = AxisLabelStyle.Text;

                axis.Grid.Visible = false;
                axis.Ticks.Visible = false;
                axis.MinorTicks.Visible = false;

                axis.Labels.CustomSize = 56;

                // With BarWidth 0.4 and spacing 0.2 both axes start at −0.6, so the first
                // machine's left bar has 0.2 of free space before it.
                axis.Minimum = -(BarWidth + _graphSpace);
                axis.SetLimitMin(axis.Minimum);
                // For three machines the pan limit is 2.6, mirroring the left margin after the
                // last machine.
                axis.SetLimitMax(_seq.Mcs.Count - 1 + BarWidth + _graphSpace);
            }
            #endregion
            #region Y軸の設定
            {
                graph.YAxis.Title.Text = ResStr(1);
                graph.YAxis.Title.Font.Size = 12;
                graph.YAxis.Labels.Font.Size = 12;
                graph.YAxis.Minimum = 0;
                graph.YAxis.AutomaticMaximum = true;
                graph.YAxis.MaximumOffset = 50;
                // The y axis is in minutes, starts at zero and gets an automatic maximum with a 50
                // px top margin.
                graph.YAxis.Increment = 1;

                graph.YAxis.SetLimitMin(0);
            }
            #endregion
            #region その他の設定
            {
                graph.Legend.Visible = false;
                // Right-button panning moves along the machine axis, and zooming is restricted to
                // the vertical direction so the pixel-based x range in UpdateAxes is not
                // disturbed.
                graph.Panning.Allow = ScrollModes.Both;
                graph.Panning.MouseButton = MouseButtons.Right;
                graph.Panel.MarginRight = 10;

                graph.Zoom.Allow = true;
                graph.Zoom.Direction = ZoomDirections.Vertical;
                graph.Zoom.Animated = false;
                graph.Zoom.Pen.Color = Color.Silver;
                graph.WheelZoomAllow = false;

                graph.CreatePosStr = CreatePosStrAndLegend;
                graph.CreatePosLabelLocation = CreatePosLabelLocation;
                // Adds a placeholder series so the chart can refresh before DrawGraph creates any
                // data.
                graph.AddDummySeries();
                graph.Refresh();
            }
            #endregion
            #region 凡例の設定
            {
                legendView.ForeColor = Gui.TextColor;
            }
            #endregion
            //稼働数の表記
            {
                // The N count is drawn at a fixed pixel offset from the chart's top-left corner;
                // DrawGraph fills in its text.
                _nCountLabel.Position = AnnotationPositions.LeftTop;
                _nCountLabel.Left = 90;
                _nCountLabel.Top = 20;
                _nCountLabel.Shape.Font.Size = 18;
                _nCountLabel.Shape.Font.Color = Color.White;
                _nCountLabel.Shape.Font.Bold = true;
                _nCountLabel.Shape.Brush.Color = Color.Transparent;
                _nCountLabel.Shape.Shadow.Visible = false;
                _nCountLabel.Shape.Pen.Color = Color.Transparent;
                _nCountLabel.Shape.Pen.Visible = false;
                graph.Tools.Add(_nCountLabel);
            }
            #region グラフのイベントの設定
            {
                //画面の大きさが変わった場合の更新
                graph.Resize += (_, __) => UpdateAxes(true);
                //横スクロールした場合の更新
                graph.Scroll += (_, __) => UpdateAxes(false);
            }
            #endregion
        }

        /// <summary>
        /// 表示が変わった場合
        /// </summary>
        private void ManMachineChartPage_VisibleChanged(object sender, EventArgs e)
        {
            // Draws only on becoming visible, so hiding the page does not trigger a rebuild.
            if (Visible) DrawGraph();
        }

        /// <summary>
        /// 簡易表示と詳細表示を変える場合の処理
        /// </summary>
        private void bolUseSimple_ValueChanged(object sender, EventArgs e)
        {
            DrawGraph();
        }

        /// <summary>
        /// Excel出力ボタンを押した場合の処理
        /// </summary>
        private void btnExcelOut_Click(object sender, EventArgs e)
        {
            // An empty path means the dialog was cancelled, and nothing is written.
            string filePath = KmSaveFileDialog.ShowAndOpen(this, "xlsx"
                , $"{Program.Viewer.DocPath}\\ManMachineChart_{DateTime.Now.ToYYYYMMDD_HHMMSS(true)}");
            if (filePath.IsNullOrWhiteSpace()) return;

            void write()
            {
                // The mask covers the page while the chart and legend are resized and recoloured
                // for the images, and is hidden again before the Excel write.
                pnlMask.Visible = true; 
                using (var chartImg = CreateChartImg())
                using (var legendImg = CreateLegendImg())
                {
                    pnlMask.Visible = false;
                    ManMachineExcelSeq.WriteToExcel(_seq.AllResult, filePath, chartImg, legendImg);
                }
            }

            // Runs the image capture and Excel write inside the progress display, then confirms
            // with a toast.
            Skin.Progress(ResStr(5), write);
            Toast.Show(ResStr(6));

            // Redraws because the export loop changed the legend view and the chart's axes were
            // temporarily widened.
            DrawGraph();
        }

        /// <summary>
        /// チャートの画像を作成する
        /// </summary>
        private Bitmap CreateChartImg()
        {
            var limit = new Range<double>(graph.XAxis.Minimum, graph.XAxis.Maximum);
            // Scales the width by how much of the full range is hidden; for limits −0.6 to 4.6
            // (width 5.2) and a visible width of 2.0 the factor is 2.6, so 600 px becomes 1560 px.
            // The factor never drops below 1.
            var mult = Math.Max((graph.XAxis.GetLimitMax() - graph.XAxis.GetLimitMin()) / limit.Width, 1);
            var width = graph.Size.Width * mult;
            var tempDock = graph.Dock;

            // Fill docking must be turned off, or the explicit size set next would be overridden
            // by the parent.
            graph.Dock = DockStyle.None;
            graph.Size = new Size(width.ToInt(), 800);

            // Shows every machine for the capture; the second axis is kept in step so names stay
            // over their bars.
            graph.XAxis.Minimum = graph.XAxis.GetLimitMin();
            graph.XAxis.Maximum = graph.XAxis.GetLimitMax();
            _x2Axis.Minimum = graph.XAxis.Minimum;
            _x2Axis.Maximum = graph.XAxis.Maximum;

            Bitmap create()
            {
                graph.Refresh();
                return graph.CreateBitmap(1, 1);
            }

            var result = graph.RefreshForPrint(() => create());

            // Restores the on-screen range; restoring Dock lets fill docking size the chart back
            // to its panel.
            graph.XAxis.Minimum = limit.Min;
            graph.XAxis.Maximum = limit.Max;
            _x2Axis.Minimum = graph.XAxis.Minimum;
            _x2Axis.Maximum = graph.XAxis.Maximum;

            graph.Dock = tempDock;
            return result;
        }

        /// <summary>
        /// 凡例の画像を作成する
        /// </summary>
        private Bitmap CreateLegendImg()
        {
            #region ローカル関数
            // Print mode forces black on white; leaving it applies the Gui theme colours rather
            // than the previous colours.
            void ChangeCtrlColorForPrint(bool forPrint, Control[] controls)
            {
                foreach (var ctrl in controls)
                {
                    ctrl.BackColor = forPrint ? Color.White : Gui.BackColor;
                    ctrl.ForeColor = forPrint ? Color.Black : Gui.TextColor;
                }
            }
            #endregion

            var controls = new Control[] { pnlLegend, pnlLegendLiner, lblLegend, legendView };
            var tempDock = pnlLegend.Dock;
            try
            {
                // Undocking lets the panel height be set per machine image without the parent
                // layout overriding it.
                pnlLegend.Dock = DockStyle.None;
                ChangeCtrlColorForPrint(true, controls);

                var imgs = new List<Bitmap>();
                foreach (var i in _legends.Indexes())
                {
                    UpdateLegend(i);
                    // Estimates the height from one text line times the item count, plus 10% and
                    // 100 px for the caption row; for example 20 px lines and 5 items give 210 px.
                    var imgHeight = (legendView.Font.PreferredSize("dummy").Height * legendView.ItemCount * 1.1 + 100).ToInt();
                    var img = new Bitmap(legendView.Width, imgHeight);
                    pnlLegend.Height = imgHeight;
                    pnlLegend.DrawToBitmap(img, new Rectangle(0, 0, pnlLegend.Width, imgHeight));
                    imgs.Add(img);
                }

                // Stacks the per-machine images vertically using the first image's width; imgs[0]
                // requires at least one machine.
                var result = new Bitmap(imgs[0].Width, imgs.Sum(x => x.Height));
                var top = 0;
                foreach (var i in imgs.Indexes())
                {
                    var g = Graphics.FromImage(result);
                    var img = imgs[i];
                    g.DrawImage(img, new Point(0, top));
                    g.Dispose();
                    top += img.Height;
                    img.Dispose();
                }
                return result;
            }
            finally
            {
                // Restoring in finally keeps the on-screen layout and colours intact even if image
                // creation throws.
                pnlLegend.Dock = tempDock;
                ChangeCtrlColorForPrint(false, controls); 
            }
        }

        private static string ResStr(int no)
        {
            // Looks up plugin strings keyed by this class name and a number.
            return ViewerPlugin.ResStr.Get(nameof(ManMachineChartPage), no);
        }
    }
}
