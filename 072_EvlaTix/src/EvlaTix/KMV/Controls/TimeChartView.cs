/*
 * A WinForms view that draws machine operation history as a TeeChart time chart. The main chart
 * has one bar row per machine, path and date, and a second chart shows detail for one path. Draw
 * runs inside a cancelable progress dialog: it rebuilds the view data and the visibility map,
 * refreshes the concurrent-stop pie charts when two or more machines are loaded, and then draws
 * the main chart, the sub-chart and the pies in that order. Redraw reapplies the sub-chart cut
 * that Draw resets. SetSeq restores splitter sizes and the display mode, and OnClosed saves them
 * under the same keys. The bar helpers fill each day row with operation bars, alarm bars with
 * filler bars between them, and clickable icons.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Linq;
using System.Data;
using System.Diagnostics.CodeAnalysis;
using System.Windows.Forms;
using System.Drawing;
using Steema.TeeChart;
using Steema.TeeChart.Styles;
using Steema.TeeChart.Drawing;
using Steema.TeeChart.Tools;
using Ralvero.Common;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib;
using EvlaTix.KMLib.TimeChartFuncs;
using EvlaTix.KMLib.Mc;
using EvlaTix.KMLib.Operation;
using EvlaTix.KMLib.Controls;
using EvlaTix.KMLib.Forms;
using EvlaTix.KMV.LoadResultForms;
using EvlaTix.KMV.Controls.TimeCharts;
using EvlaTix.KMV.Forms;
using EvlaTix.KMV.Properties;

namespace EvlaTix.KMV.Controls
{
    /// <summary>
    /// タイムチャートのビュー
    /// </summary>
    public partial class TimeChartView : LoadViewBase
    {
        private const int CullDot = 5;


        /// <summary>
        /// The main chart: the constructor sets inverted text labels on its Y axis and HH:mm labels
        /// on its X axis, and Draw clears and refills its series and tools each time.
        /// </summary>
        private Ralvero.Common.UI.TChartEx graph;
        /// <summary>
        /// The detail chart: it pans only vertically and labels its X axis with full date and time
        /// at a one-second increment.
        /// </summary>
        private Ralvero.Common.UI.TChartEx subGraph;
        private System.Windows.Forms.Panel panel2;
        private KmButton btnGraphZoomOut;
        private KmButton btnGraphZoomIn;
        private System.Windows.Forms.Panel panel3;
        private System.Windows.Forms.Panel pnlSubGraphOuter;
        private System.Windows.Forms.Panel panel4;
        private KmButton btnSubGraphZoomOut;
        private KmButton btnSubGraphZoomIn;
        private System.Windows.Forms.Panel pnlSubGraph;
        /// <summary>
        /// Tied to the main chart's Y axis in the constructor; Draw also passes it to
        /// ScrollConcurrentStopPanel so the concurrent-stop panel follows the vertical scroll.
        /// </summary>
        private Ralvero.Common.UI.DoubleScrollBar graphScroll;
        private System.Windows.Forms.Panel panel7;
        private Ralvero.Common.UI.DoubleScrollBar graphScrollHoriz;
        private System.Windows.Forms.ContextMenuStrip cntMenu;
        private System.Windows.Forms.ToolStripMenuItem tsmTimeChart;
        private System.Windows.Forms.ToolStripMenuItem tsmOutputCutResult;
        private Ralvero.Common.UI.LinerPanel panel5;
        private Ralvero.Common.UI.LinerPanel lpUseSimple;
        private Ralvero.Common.UI.BoolBox bolUseSimple;
        private Ralvero.Common.UI.LinerPanel lpPrgNo;
        private System.Windows.Forms.Label lblPrgNo;
        private System.Windows.Forms.ComboBox cboPrgNo;
        private System.Windows.Forms.Panel pnlConcurrentStop;
        private System.Windows.Forms.Label label1;
        private KmSplitter splConcurrentStop;
        private System.Windows.Forms.Panel pnlPieChart;
        private System.Windows.Forms.Panel pnlPieChartScroll;
        private OperationTypeLegend operationTypeLegend;
        private System.Windows.Forms.ToolStripMenuItem tsmOutputImage;
        private System.Windows.Forms.Panel panel1;
        private KmButton btnDateSelect;
        private System.Windows.Forms.Panel panel6;
        private System.Windows.Forms.ToolStripMenuItem tsmOutputSensorDataExcel;
        private KmSplitter subGraphSplitter;
        private KmButton btnBandEdit;

        /// <summary>
        /// グラフを描いているか
        /// </summary>
        public bool DoDraw { get; set; }

        /// <summary>
        /// インデックス情報
        /// </summary>
        private List<GraphIndexInfo> IndexInfos { get; } = new List<GraphIndexInfo>();

        /// <summary>
        /// コンストラクタ
        /// </summary>
        public TimeChartView()
        {
            // Designer-created controls must exist before any of the setup below touches them.
            InitializeComponent();

            // In design mode the view stops here, so the designer never runs resource-string
            // lookups or chart setup.
            if (EvlaTix.KMV.Program.IsDesignMode) return;

            // Under Mono the auto-sized tool row (a LinerPanel) and its auto-sized, height-filling buttons
            // resize each other without end, and the «Simple | Detail» switch (a BoolBox whose panel fills it)
            // sizes itself to no width: the row, its buttons and the switch keep their designed sizes
            foreach (var ctl in new Control[] { panel5, lpPrgNo, lpUseSimple, bolUseSimple, btnBandEdit, btnDateSelect })
                ctl.AutoSize = false;

            //コントロールの初期化
            Gui.Init(this);
            // Every caption comes from ResStr by index, so the labels follow the resource table
            // rather than literals in code.
            lblPrgNo.Text = ResStr(16);

            label1.Text = ResStr(49);

            //表示モードラベル
            bolUseSimple.FalseText = ResStr(17);
            // The switch's value is read back through UseSimple, which makes TargetOperations pick
            // SimpleOpesDic instead of OperationsDic.
            bolUseSimple.TrueText = ResStr(18);

            //出力メニュー
            tsmTimeChart.Text = ResStr(14);
            tsmOutputImage.Text = ResStr(48);
            tsmOutputCutResult.Text = ResStr(15);
            tsmOutputSensorDataExcel.Text = ResStr(55);

            //日付選択ボタン
            btnDateSelect.Text = ResStr(51);

            //帯ボタン
            btnBandEdit.Text = ResStr(60);

            //サブグラフ用オペレーションリスト
            SubOperations = new List<KMLib.Operation.Operation>();

            //ズーム率
            GraphZoomRate = 1;
            // Both zoom rates start at 1. Draw resets the sub-chart rate to 1 on every pass, and
            // Redraw puts back the previous rate when a cut was active.
            SubGraphZoomRate = 1;

            //バー開始時間
            BarBeginTime = new TimeSpan(0);

            //カット開始日
            SubCutBeginDate = DateTime.MinValue;

            // The main chart pans in both directions, unlike the sub-chart, which is limited to
            // vertical panning below.
            graph.Panning.Allow = ScrollModes.Both;
            graph.Legend.Visible = true;
            graph.Legend.Alignment = LegendAlignments.Top;
            graph.Legend.VertSpacing = 5;
            graph.Legend.VertMargin = 5;
            graph.Legend.Transparency = 20;

            graph.Legend.Shadow.Width = 0;
            graph.Legend.Shadow.Height = 0;
            graph.Legend.Font.Size = 9;

            //グラフ
            graph.XAxis.Labels.DateTimeFormat = "HH:mm";
            // One row covers one day, so labels show only hours and minutes. The one-minute
            // increment is converted to TeeChart's double time scale by ToDblForTChart.
            graph.XAxis.Increment = System.TimeSpan.FromMinutes(1).ToDblForTChart();
            // Binding the scrollbars to the axes lets the custom DoubleScrollBar controls drive
            // panning on each axis.
            graph.XAxis.SetScrollBar(graphScrollHoriz);
            graph.YAxis.SetScrollBar(graphScroll);
            // The delegate supplies the position text this chart shows; the sub-chart gets its own
            // builder below.
            graph.CreatePosStr = CreatePosStr;

            //サブグラフ
            subGraph.Panning.Allow = ScrollModes.Vertical;
            // The sub-chart shows a shorter span, so it uses full date and time labels with a
            // one-second increment.
            subGraph.XAxis.Labels.DateTimeFormat = "yyyy/MM/dd HH:mm:ss";
            subGraph.XAxis.Increment = System.TimeSpan.FromSeconds(1).ToDblForTChart();
            subGraph.CreatePosStr = CreatePosStrSub;

            // SubErrSeries has only a getter, so this constructor is the only place it can be set.
            MainErrSeries = new List<Series>();
            SubErrSeries = new List<Series>();

            // The settings in this loop apply to both charts alike; the settings that differ
            // between them were set above.
            foreach (var g in new TChartEx[] { graph, subGraph })
            {
                //横軸ラベルスタイル
                g.XAxis.Labels.Style = AxisLabelStyle.Value;

                //横軸ラベルタイトル
                g.XAxis.Title.Font.Size = 12;
                g.XAxis.Labels.Font.Size = 12;

                //横軸ラベル
                g.XAxis.Title.Text = ResStr(1);
                g.XAxis.Title.Visible = false;

                //縦軸ラベルスタイル
                g.YAxis.Labels.Style = AxisLabelStyle.Text;
                // Row names come from text labels packed with a separation of 1 and a fixed
                // 30-pixel height, so the labels do not resize with the font.
                g.YAxis.Labels.Separation = 1; //詰めて表示
                g.YAxis.Labels.Height = 30;
                g.YAxis.Labels.AutoSize = false;

                g.YAxis.Title.Font.Size = 12;
                g.YAxis.Labels.Font.Size = 12;
                g.YAxis.Title.Text = "";

                //マイナーメモリ、グリッド
                g.YAxis.MinorTicks.Visible = false;
                g.YAxis.Grid.Visible = false;

                // With the Y axis inverted, row index 0 is drawn at the top and later rows go
                // downward.
                g.YAxis.Inverted = true;

                //移動ボタンの変更
                g.Panning.MouseButton = MouseButtons.Left;

                //マージン
                g.Panel.MarginLeft = 6;
                // The right margin is wider than the left.
                g.Panel.MarginRight = 26;

                //ダミー
                g.AddDummySeries();

                // The dummy series gives each chart something to draw before any data is loaded.
                g.Refresh();
            }

            // The sub-chart starts on path 0 with no selected row; Redraw reads SubGraphInfo when
            // it rebuilds a cut.
            SubGraphPathIndex = 0;
            SubGraphInfo = default;

            // Draw handlers are attached last, so no draw event reaches them before the charts are
            // fully configured.
            graph.BeforeDraw += graph_BeforeDraw;
            graph.AfterDraw += graph_AfterDraw;
        }

        /// <summary>
        /// シーケンスを設定する
        /// </summary>
        public override void SetSeq(LoadResultFormSeq seq)
        {
            // The base call runs first, then the saved layout is applied. The defaults are 200 for
            // the pane width and 140 for the sub-chart height, and the display mode falls back to
            // the switch's current value.
            base.SetSeq(seq);
            pnlConcurrentStop.Width = Config.AppValues.Get(this, "ConcurrentStop.Width", 200);
            pnlSubGraphOuter.Height = Config.AppValues.Get(this, "SubGraphOuter.Height", 140);
            bolUseSimple.Value = Config.AppValues.Get(this, "UseSimple", bolUseSimple.Value);
        }

        /// <summary>
        /// 破棄
        /// </summary>
        public override void OnClosed()
        {
            // These keys must match the ones read in SetSeq; otherwise the saved sizes and mode
            // would not come back on the next open.
            base.OnClosed();

            Config.AppValues.Set(this, "ConcurrentStop.Width", pnlConcurrentStop.Width);
            Config.AppValues.Set(this, "SubGraphOuter.Height", pnlSubGraphOuter.Height);
            Config.AppValues.Set(this, "UseSimple", bolUseSimple.Value);
        }

        /// <summary>
        /// 設定
        /// </summary>
        private LoadResultConfig Config => LoadResultFormSeq.Config;

        /// <summary>
        /// 出力メニュー
        /// </summary>
        public override ContextMenuStrip FileOutputMenu => cntMenu;

        /// <summary>
        /// ショートカットで出力処理を行う
        /// </summary>
        public override System.Action ShortcutOutputAct => OutputShortcut;

        /// <summary>
        /// 機械を複数登録しているか
        /// </summary>
        private bool AddMcEnabled => 1 <= Config.AddMcList.Count;

        /// <summary>
        /// 同時停止機能が有効か
        /// </summary>
        private bool ConcurrentStopEnabled => 1 < McInfos.Count;

        /// <summary>
        /// 対象のオペレーション
        /// </summary>
        private Dictionary<string, Operations> TargetOperations => UseSimple ? SimpleOpesDic : OperationsDic;

        /// <summary>
        /// 機械情報
        /// </summary>
        private List<MachineInfo> McInfos { get; set; }

        /// <summary>
        /// サブグラフの最小日時
        /// </summary>
        public DateTime SubGraphMinDt { get; set; }

        /// <summary>
        /// 簡易モードか
        /// </summary>
        private bool UseSimple => bolUseSimple.Value;

        /// <summary>
        /// オペレーション
        /// </summary>
        private Dictionary<string, Operations> OperationsDic { get; set; }

        /// <summary>
        /// 簡易モード用オペレーション
        /// </summary>
        private readonly Dictionary<string, Operations> SimpleOpesDic = new Dictionary<string, Operations>();

        /// <summary>
        /// 機械エラー
        /// </summary>
        private readonly Dictionary<string, McAlarms> InfoMcErrors = new Dictionary<string, McAlarms>();

        /// <summary>
        /// 表示状態
        /// </summary>
        protected Dictionary<GraphIndexInfo, GraphVisible> Visibles2 { get; set; } = new Dictionary<GraphIndexInfo, GraphVisible>();

        /// <summary>
        /// 表示している系列
        /// </summary>
        protected List<Series> MainErrSeries { get; set; }

        /// <summary>
        /// 表示している系列（サブグラフ）
        /// </summary>
        private List<Series> SubErrSeries { get; }

        /// <summary>
        /// 表示している系列
        /// </summary>
        protected Series MainSeries { get; set; }

        /// <summary>
        /// 表示系列（サブグラフ）
        /// </summary>
        protected Series SubSeries { get; set; }

        /// <summary>
        /// ハイライト
        /// </summary>
        protected List<Steema.TeeChart.Styles.Shape> SubHighlightSeries { get; set; } = new List<Steema.TeeChart.Styles.Shape>();

        /// <summary>
        /// メニュー情報
        /// </summary>
        private Dictionary<GraphIndexInfo, TimeChartMenuInfo> MenuInfos { get; } = new Dictionary<GraphIndexInfo, TimeChartMenuInfo>();

        /// <summary>
        /// 表示情報
        /// </summary>
        private GraphIndexInfo SubGraphInfo { get; set; }

        /// <summary>
        /// どのPathをサブグラフ表示しているか
        /// </summary>
        private int SubGraphPathIndex { get; set; }

        //一日のバーの開始時刻
        private TimeSpan BarBeginTime { get; set; }

        /// <summary>
        /// 最大数値（縦軸メイングラフ）
        /// </summary>
        private double DestMainXMax { get; set; } = -1;

        /// <summary>
        /// 最小数値（縦軸メイングラフ）
        /// </summary>
        private double DestMainXmin { get; set; } = -1;

        /// <summary>
        /// 最大数値（横軸メイングラフ）
        /// </summary>
        private int DestMainYMax { get; set; } = -1;

        /// <summary>
        /// 最小数値（横軸メイングラフ）
        /// </summary>
        private int DestMainYmin { get; set; } = -1;

        /// <summary>
        /// 番組ごとのパスリスト（グラフ用）
        /// </summary>
        private readonly List<List<Series>> MainGraphSeries = new List<List<Series>>();

        /// <summary>
        /// メイングラフのズーム率
        /// </summary>
        private int GraphZoomRate { get; set; }

        /// <summary>
        /// サブグラフのズーム率
        /// </summary>
        private int SubGraphZoomRate { get; set; }

        /// <summary>
        /// サブグラフのオペレーションリスト
        /// </summary>
        private List<KMLib.Operation.Operation> SubOperations { get; set; }

        /// <summary>
        /// 同時稼動停止オペレーション
        /// </summary>
        private readonly Dictionary<DateTime, List<OperationConcurrentTime>> DateConcurrentOperations = new Dictionary<DateTime, List<OperationConcurrentTime>>();

        /// <summary>
        /// 同時稼働停止円グラフ
        /// </summary>
        private readonly Dictionary<DateTime, TChartEx> DateConcurrentStopPieCharts = new Dictionary<DateTime, TChartEx>();

        /// <summary>
        /// 同時稼働停止時間帯線
        /// </summary>
        private readonly Dictionary<DateTime, System.Windows.Forms.Panel> DateConcurrentStopLines = new Dictionary<DateTime, System.Windows.Forms.Panel>();

        /// <summary>
        /// div用円グラフの下端
        /// </summary>
        private int PieBottom { get; set; }

        /// <summary>
        /// サブグラフのカット始点
        /// </summary>
        private DateTime SubCutBeginDate { get; set; }

        /// <summary>
        /// 表示状態の一覧
        /// </summary>
        private List<GraphIndexInfo> VisibleInfos {
            get {
                // A null map gives an empty list, so callers can iterate and count without a null
                // check.
                if (Visibles2 == null) return new List<GraphIndexInfo>();
                // Only entries whose GraphVisible reports Visible are kept. These rows drive both
                // the Y-axis limit and the Excel export.
                return Visibles2.Where(x => x.Value.Visible).Keys().ToList();
            }
        }

        /// <summary>
        /// 再描画
        /// </summary>
        public override void Draw()
        {
            // DoDraw stays true for the whole progress run and is cleared in finally, so it also
            // resets when drawing throws or is cancelled.
            DoDraw = true;
            try
            {
                // All rebuild work runs in this callback. The progress args are passed to
                // CreateViewData, which fills OperationsDic and IndexInfos.
                Skin.CancelableProgress(ResStr(5), (args) =>
                {
                    // 軸変更のための変数初期化
                    SubOperations.Clear();
                    // The sub-chart cut and its zoom are reset here. This is why Redraw captures
                    // them before calling Draw.
                    SubCutBeginDate = DateTime.MinValue;
                    SubGraphZoomRate = 1;

                    // Series and tools, including the icon annotations, are cleared so rebuilt
                    // bars and icons are not stacked on old ones.
                    graph.Series.Clear();
                    graph.Tools.Clear();

                    CreateViewData(args);
                    // With no operations for any machine, every drawing step below is skipped and
                    // the charts stay cleared.
                    if (OperationsDic.Values.FirstOrDefault() == null) return;

                    // The joined ToEqualsStr keys are compared, so the user's visibility choices
                    // survive while the row set and its order stay the same. For example, rows A,B
                    // against saved keys A,B are kept. If row C appears, every row is reset to
                    // checked with PrgNoRefine on.
                    if (string.Join(",", IndexInfos.Select(x => x.ToEqualsStr())) != string.Join(",", Visibles2.Keys.Select(x => x.ToEqualsStr())))
                    {
                        Visibles2.Clear();
                        foreach (var info in IndexInfos)
                        {
                            Visibles2[info] = new GraphVisible() { Checked = true, PrgNoRefine = true };
                        }
                    }

                    // Pie charts are only built when two or more machines are loaded. Each date's
                    // concurrent operations are rendered as one pie after the old pies are
                    // cleared.
                    if (ConcurrentStopEnabled)
                    {
                        ClearPieChart();

                        foreach (var date in DateConcurrentOperations.Keys)
                        {
                            var cops = DateConcurrentOperations[date];
                            UpdatePieChart(date, cops);
                        }
                    }

                    // Names are set before the charts draw. Once everything is drawn, the
                    // concurrent-stop panel is aligned with the main chart's current vertical
                    // scroll.
                    SetProcessNames();
                    DrawGraph(true);
                    DrawSubGraph();
                    DrawPieChart();
                    ScrollConcurrentStopPanel(graphScroll);
                });
            }
            finally
            {
                DoDraw = false;
            }
        }

        /// <summary>
        /// 再描画
        /// </summary>
        public override void Redraw()
        {
            // Draw resets these fields, so they are saved first to rebuild the cut afterwards.
            var prevSubCutBeginDate = this.SubCutBeginDate;
            var prevzoomRate = this.SubGraphZoomRate;

            // A cut is restored only when a start date was set and the sub-chart actually held
            // operations.
            var bCut = this.SubCutBeginDate != DateTime.MinValue && this.SubOperations.Count > 0;
            this.Draw();

            if (bCut)
            {
                this.SubCutBeginDate = prevSubCutBeginDate;
                this.SubGraphZoomRate = prevzoomRate;
                // The cut is sliced again from the freshly built OperationsDic, using the saved
                // start and the selected row's path. Redrawing the sub-chart replaces the view
                // that Draw produced.
                this.SubOperations = OperationsDic[SubGraphInfo.McInfo.McId].GetPart(SubCutBeginDate, SubGraphInfo.PathIndex);
                this.DrawSubGraph();
            }
        }

        /// <summary>
        /// 出力処理
        /// </summary>
        /// <remarks>成否を返す</remarks>
        public override bool ResultOutput(string fileFullPath)
        {
            try
            {
                // Names and operation lists are both built from VisibleInfos in the same order, so
                // entry i of names labels entry i of opslist in the workbook.
                var names = new List<string>();
                foreach (var info in VisibleInfos)
                {
                    // ToStr receives true only when no additional machines are registered.
                    names.Add(info.ToStr(!AddMcEnabled));
                }

                var visibleInfos = VisibleInfos;

                var opslist = new List<IEnumerable<KMLib.Operation.Operation>>();
                for (var i = 0; i < visibleInfos.Count; i++)
                {
                    var info = visibleInfos[i];
                    // TargetOperations follows the Simple/Detail switch, so the export matches the
                    // mode on screen. Each row's day is joined into one sequence.
                    var ops = TargetOperations[info.McInfo.McId].PathItems[info.PathIndex][info.Date].Join();
                    opslist.Add(ops);
                }

                // A false result goes to Program.ThrowException. Any exception from the write or
                // that call lands in the catch, which shows an error box and returns false.
                if (!TimeChartExcel.WriteWorkBook(fileFullPath, names, opslist, Result.Config.GetStatus, VisibleInfos, InfoMcErrors))
                {
                    Program.ThrowException();
                }
                return true;
            }
            catch (Exception ex)
            {
                Program.ShowErrMsgBox(ex);
                return false;
            }
        }

        /// <summary>
        /// バーグラフを追加する
        /// </summary>
        protected void AddDayBarGraph(int index, DateTime date, IEnumerable<KMLib.Operation.Operation> ops, GraphIndexInfo info, bool forImage)
        {
            // オペレーションのバーグラフを追加
            AddOperationsBarGraph(graph, index, date, ops, info, forImage);

            // 機械エラーのバーグラフを追加
            AddMcErrorBarGraph2(graph, index, date, McErrorsWithCurrentError2(date, info), date.AddDays(1), forImage);

            // Icons are added after the bars for the same row index and are skipped when rendering
            // for an image.
            AddBarGraphIcon(index, info, forImage);
        }

        /// <summary>
        /// バーグラフのアイコンを追加する
        /// </summary>
        private void AddBarGraphIcon(int index, GraphIndexInfo info, bool forImage)
        {
            // Icons are clickable tools, so they are left out of exported images.
            if (forImage) return;

            var menuInfo = MenuInfos.ValueOrDefault(info);
            // Rows without a TimeChartMenuInfo entry get no icons.
            if (menuInfo == null) return;

            // Icons start 15 pixels from the left and are each 30 pixels square. With both icons
            // visible, they sit at left 15 and 45.
            var index2 = 15;
            var width = 30;

            var menu = new TimeChartMenu(info, McInfos, Result.Config, OperationsDic);
            // The list order sets the left-to-right order. A hidden icon leaves no gap because
            // index2 only advances for icons that are shown.
            var iconInfos = new List<(bool visible, Image image, System.Action action)>();
            iconInfos.Add((menuInfo.VisibleEnOceanSensorData, Properties.Resources.EnOceanSensorData, () => { menu.ShowEnOceanSensorData(); }));
            iconInfos.Add((menuInfo.VisibleWorkerData, Properties.Resources.WorkerLinkage, () => { menu.ShowWorkerLinkData(); }));

            foreach (var iconInfo in iconInfos)
            {
                if (iconInfo.visible.Not())
                {
                    continue;
                }

                // Anchoring at index + 0.1 places the icon on the row's band of the inverted Y
                // axis.
                var annotation = graph.YAxis.AddAnnotationTool(index + 0.1);
                annotation.Width = width;
                annotation.Height = width;
                annotation.Left = index2;
                annotation.Shape.Shadow.Visible = false;
                annotation.Shape.Pen.Visible = false;
                annotation.Shape.Image = iconInfo.image;

                annotation.Cursor = Cursors.Hand;
                // A foreach variable is fresh on each pass, so each click runs the action of its
                // own icon.
                annotation.Click += (_, _) => {iconInfo.action();};

                index2 += width;
            }
        }

        /// <summary>
        /// 機械エラーのバーグラフを追加（テキストは縁取り表示、ミックス表示）
        /// </summary>
        protected void AddMcErrorBarGraph2(TChartEx graphX, int index, DateTime date, IEnumerable<McAlarm> mcErrors, DateTime endDate, bool forImage)
        {
            //初期化
            BarBeginTime = new TimeSpan(0);

            // Offsets are measured from the start of date; a zero offset is the start of the day.
            TimeSpan prevEndTime = new TimeSpan();
            foreach (var mcError in mcErrors)
            {
                //前のバーの終了時刻と、実際のバーの開始時刻を比較して、間に挟まる黒のバーと、エラーバーの幅を計算する
                var sTime = mcError.BeginDate - date;

                if (prevEndTime != sTime)
                {
                    //あるとき

                    //ダミーのオペレーションバーを追加
                    AddMcErrorDummyBarGraph(graphX, index, date, prevEndTime, sTime, forImage);
                }

                //機械エラーのバーを追加
                AddMcErrorBarGraph2(graphX, index, mcError, date, Color.Red, forImage);

                prevEndTime = mcError.EndDate - date;
            }

            // The day is closed with a final filler bar. In the example above, with endDate one
            // day later, that bar runs from 8:30 to 24 hours.
            if (prevEndTime < endDate - date)
            {
                AddMcErrorDummyBarGraph(graphX, index, date, prevEndTime, endDate - date, forImage);
            }
        }

        /// <summary>
        /// バーの高さを拡大縮小する
        /// </summary>
        protected void SetBarsHeightFromGraphSize()
        {
            // Before the control is created or while it has no height, the axis range is left
            // unchanged.
            if (this.Created.Not()) return;

            int height = graph.Size.Height;
            if (height <= 0) return;

            // The visible row span scales with chart height at 8 rows per 877 pixels. A 1754-pixel
            // chart shows 16 rows from the current minimum.
            graph.YAxis.Maximum = (8d * height / 877d) + graph.YAxis.Minimum;

            // The scroll limit is at least the last row's position. With 20 visible rows the
            // maximum is never below 19.5, so every row can be reached.
            graph.YAxis.SetLimitMax(Math.Max(this.VisibleInfos.Count - 0.5, graph.YAxis.Maximum));

            //初期化してあったら初期化しない
            if (DestMainYMax < 0 && DestMainYmin < 0)
            {
                // The -1 sentinels mark the initial ranges as not yet recorded. Once recorded,
                // later resizes keep these values.
                DestMainYmin = (int)Math.Floor(graph.YAxis.Minimum);
                DestMainYMax = (int)Math.Ceiling(graph.YAxis.Maximum);
                DestMainXmin = Math.Floor(graph.XAxis.Minimum);
                DestMainXMax = Math.Ceiling(graph.XAxis.Maximum);
            }
        }

        /// <summary>
        /// バーグラフを追加する
        /// </summary>
        private void AddBarGraph(TChartEx graphX, int index, DateTime date, TimeSpan beginTime, TimeSpan endTime, GraphIndexInfo info, bool forImage, bool frameOnly)
        {
            // The span becomes a synthetic Operation of type Unknown covering date + beginTime to
            // date + endTime, and is drawn through the Operation overload.
            var ope = new KMLib.Operation.Operation();
            ope.BeginDate = date + beginTime;
            ope.EndDate = date + endTime;
            ope.Type = OperationType.Unknown;
            AddBarGraph(graphX, index, ope, date, info, forImage, frameOnly);
        }
    }
}
