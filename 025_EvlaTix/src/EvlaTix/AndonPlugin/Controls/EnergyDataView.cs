/*
 * Draws a seven-day stacked bar chart of daily aggregate values for the machine selected in Andon,
 * with one colour per configured value type. DrawInner fetches the days through
 * GetAggregateValues, zero-fills them into TimesList and then calls DrawGraph under a lock on the
 * chart. DrawGraph turns TimesList into either absolute stacks or 100% stacks and passes each type
 * to StackedBarWithCenterText, whose zero-height bar series give the legend and date labels while
 * rectangle shapes draw the visible segments. The stack toggle, the settings dialog and resizing
 * all redraw from the stored TimesList without fetching again.
 */
using Ralvero.Common.UI;
using EvlaTix.ViewerPluginBase;
using GalleVio;
using GalleVio.AzureDb;
using GalleVio.AzureDb.SearchConditions;
using GalleVio.AzureDb.SearchConditions.Plugin;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Threading.Tasks;
using System.Windows.Forms;
using Ralvero.Common.Data;
using Steema.TeeChart;
using Steema.TeeChart.Styles;
using System.ComponentModel;
using System.Drawing;
using EvlaTix.KMLib.Controls;

namespace EvlaTix.AndonPlugin.Controls
{
    /// <summary>
    /// エネルギーデータ画面
    /// </summary>
    internal partial class EnergyDataView : AndonViewBase
    {
        //════════════════════════════════════════════════════════════
        //  リソース文字列
        //════════════════════════════════════════════════════════════

        /// <summary>
        /// リソース文字列取得
        /// </summary>
        /// <param name="no">0オリジン</param>
        private static string ResStr(int no)
        {
            return ViewerPlugin.ResStr.Get(nameof(EnergyDataView), no);
        }


        //  [ローカル]  初期化
        public EnergyDataView()
        {
            InitializeComponent();
            // In design mode the view stops after InitializeComponent, so none of the runtime
            // setup below runs inside the designer.
            if (Program.IsDesignMode)
            {
                return;
            }
            Gui.Init(this);
            bolStackedGraph.FalseText = ResStr(3); //100%
            bolStackedGraph.TrueText = ResStr(4); //積上げ
            btnGraphSetting.Text = ResStr(5); //表示値設定

            // Overrides the designer's bottom margin of 81 pixels.
            graph.Panel.MarginBottom = 10d;

            graph.XAxis.Labels.CustomSize = 14;
            // Text style makes the X axis show the series labels (the dates) instead of numeric
            // positions.
            graph.XAxis.Labels.Style = AxisLabelStyle.Text;
            graph.XAxis.Labels.Separation = 1;
            graph.XAxis.MinorTicks.Visible = false;
            graph.XAxis.Ticks.Visible = true;
            graph.XAxis.MinorTicks.Visible = false;
            graph.XAxis.Grid.Visible = false;

            graph.XAxis.Title.Font.Size = 12;
            graph.XAxis.Labels.Font.Size = 12;
            graph.XAxis.Title.Visible = false;

            graph.YAxis.Title.Font.Size = 12;
            graph.YAxis.Labels.Font.Size = 12;
            graph.YAxis.Minimum = 0;
            graph.YAxis.AutomaticMaximum = true;
            graph.YAxis.MaximumOffset = 0;

            graph.Legend.Visible = true;
            graph.Legend.CustomPosition = true;
            graph.Legend.Left = 90;
            // With the designer's top margin of 12, the legend is placed at 32.
            graph.Legend.Top = (int)graph.Panel.MarginTop + 20;
            graph.Legend.Transparency = 20;
            graph.Legend.Shadow.Width = 0;
            graph.Legend.Shadow.Height = 0;
            graph.Legend.Font.Size = 9;
            graph.Legend.Inverted = true;
            graph.SetAllFontName(ControlMixIn.ForcedFontName);

            // Gives the empty chart its axes and a placeholder series before the first data draw.
            ClearGraph();
            AddDummySeries();
            graph.Refresh();
        }


        //  [ローカル]  変数
        private EnergyDataViewConfig Config { get; } = new EnergyDataViewConfig();
        /// <summary>
        /// Holds one entry per day, each mapping every value type to its value. DrawInner replaces
        /// it as a whole, and every redraw reads from it.
        /// </summary>
        private Dictionary<DateTime, Dictionary<OperationRateValueType, double>> TimesList { get; set; } = new Dictionary<DateTime, Dictionary<OperationRateValueType, double>>();


        //  [ローカル]  プロパティ
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public override string Name => ResStr(1);

        protected override TimeSpan RefreshInterval => TimeSpan.FromMinutes(30);


        //  [ローカル]  描画
        protected override async Task DrawInner()
        {
            // The delay is already complete, so the awaited call returns at once and the rest of
            // the method runs synchronously, including the blocking search.
            await Task.Delay(0);

            var now = DateTime.Now;
            // Offsets 0 to 6 back from today are reversed so the oldest day comes first; on the
            // 10th this gives the 4th through the 10th.
            var range = Enumerable.Range(0, 7);
            var dates = range
                .Select(x => now.Date.AddDays(-x))
                .Reverse()
                .ToList();

            var values = GetAggregateValues(Config.TargetOpeTypes, dates.First(), dates.Last());

            TimesList = new Dictionary<DateTime, Dictionary<OperationRateValueType, double>>();
            foreach (var date in dates)
            {
                //全項目を0で初期化
                Dictionary<OperationRateValueType, double> opTypeValues = Config.TargetOpeTypes.ToDictionary(x => x, x => 0d);

                //日付で合格抽出してデータ格納
                foreach (var key in values.Keys.Where(x => x.Date.IsBetween(date, date.AddDays(1.0).AddSeconds(-1.0))).ToList())
                {
                    opTypeValues[key.Type] = values[key];
                }
                TimesList.Add(date, opTypeValues);
            }

            // The lock keeps this redraw from running alongside the ones started by the event
            // handlers.
            lock (graph)
            {
                DrawGraph();
            }
        }
        //  [ローカル]  クリア
        private void ClearGraph()
        {
            graph.YAxis.Title.Text = ResStr(2).FormatStr(Config.Unit);

            graph.Series.Clear();
            // The seven bars sit at 0 to 6, so the axis leaves 1.5 units of space before the first
            // bar and after the last.
            graph.XAxis.Minimum = -1.5d;
            graph.XAxis.Maximum = 7.5d;
            if (Config.IsPercentView)
            {
                graph.YAxis.MaximumOffset = 0;
                graph.YAxis.AutomaticMaximum = false;
                graph.YAxis.Minimum = 0;
                graph.YAxis.Maximum = 100;
            }
            else
            {
                // This leaves space above the tallest stack; DrawBarText subtracts the offset when
                // it works out the usable height.
                graph.YAxis.MaximumOffset = 24;
                if (Config.IsAutoScale)
                {
                    graph.YAxis.AutomaticMaximum = true;
                    graph.YAxis.Minimum = 0;
                }
                else
                {
                    graph.YAxis.AutomaticMaximum = false;
                    graph.YAxis.Minimum = Config.YAxisMin;
                    graph.YAxis.Maximum = Config.YAxisMax;
                }
            }
        }



        //  [ローカル]  グラフを描画する
        private void DrawGraph()
        {
            ClearGraph();

            //描画対象データ (パーセント表示用加工)
            var drawTarget = this.TimesList;
            // Only the count of these labels is used, to build the bar positions.
            var labels = drawTarget.Keys.ToList();
            if (Config.IsPercentView)
            {
                drawTarget = TimesList.ToDictionary(x => x.Key, x =>
                {
                    double daySum = x.Value.Values.Sum();
                    // A day with values 30 and 10 sums to 40 and becomes 75 and 25. An all-zero
                    // day stays at zero instead of dividing by zero.
                    return x.Value.ToDictionary(y => y.Key, y => daySum == 0 ? 0d : y.Value / daySum * 100d);
                });
            }

            var allOpTypes = drawTarget.SelectMany(x => x.Value.Keys).Distinct().ToList();

            //棒グラフ作成
            var stackGraph = new StackedBarWithCenterText(graph, Config.IsAutoScale && Config.IsPercentView.Not());

            foreach (var opType in allOpTypes)
            {
                var xs = Ralvero.Common.Data.List.FromRange(0, labels.Count - 1);
                // Takes this type's value for each day, using the default when a day lacks the
                // type.
                var ys = drawTarget.Values().Select(x => x.ValueOrDefault(opType)).ToList();
                var labelsAsString = drawTarget.Keys.Select(x => x.ToYYMMDD()).ToList();
                // An alpha of 192 draws the bar colour slightly transparent.
                stackGraph.Add(xs, ys, labelsAsString, Color.FromArgb(192, Config.GraphColor(opType)), opType.Name());
            }

            // Totals are added only in absolute mode; in percent mode each stack always sums to
            // 100 or 0.
            if (Config.IsPercentView.Not())
            {
                //100%グラフに合計ラベルは不要
                stackGraph.ShowTotalValueLabels();
            }

            // A placeholder is added only when at most one series exists, for example when no
            // types are configured and only the totals line is present.
            AddDummySeries();

            graph.Refresh();
            // Text fitting reads the axis pixel positions, so it runs after Refresh has laid out
            // the chart.
            stackGraph.DrawBarText();
        }


        /// <summary>
        /// ダミーを表示
        /// </summary>
        private void AddDummySeries()
        {
            if (graph.Series.Count > 1)
            {
                return;
            }
            graph.AddDummySeries();
        }


        /// <summary>
        /// 総合メーターの集計値を取得する
        /// </summary>
        private Dictionary<OperationRateValueKey, double> GetAggregateValues(
            List<OperationRateValueType> types, DateTime from, DateTime to)
        {
            // Requests day-level aggregates for the selected machine only, sorted ascending by
            // start time.
            var condition = new AggregateSearchCondition()
            {
                FromDate = from,
                ToDate = to,
                Acending = true,
                SortColumn = nameof(Aggregate.AggregateFrom),
                McIdFilterEnabled = true,
                SelectedMcIdList = new List<string>() { Andon.SelectedMc.Info.McId },
                SelectedAggregateType = AggregateType.Day,
            };

            // Counts both end days: the 4th through the 10th gives 7.
            int count = (to - from).Days + 1;
            var list = Program.Viewer.Service
                .SearchDwhAggregate(condition, count).ResultList
                .Cast<Aggregate>().ToList();

            var values = new Dictionary<OperationRateValueKey, double>();
            foreach (Aggregate row in list)
            {
                foreach (var type in types)
                {
                    // The key pairs the type with the row's date, so a later row for the same day
                    // and type overwrites an earlier one.
                    values[new OperationRateValueKey(type, row.AggregateFrom.Date)] = type.Value(row);
                }
            }

            return values;
        }


        //════════════════════════════════════════════════════════════
        //  イベント処理
        //════════════════════════════════════════════════════════════


        /// <summary>
        /// スタックグラフ 選択変更
        /// </summary>
        private void bolStackGraph_ValueChanged(object sender, EventArgs e)
        {
            //反転
            Config.IsPercentView = bolStackedGraph.Value.Not();

            lock (graph)
            {
                DrawGraph();
            }
        }


        /// <summary>
        /// グラフ設定ボタンの処理
        /// </summary>
        private void btnGraphSetting_Click(object sender, EventArgs e)
        {
            //「閉じる」は表示設定値の変更無し
            if (Config.Show().Not())
            {
                return;
            }
            lock (graph)
            {
                DrawGraph();
            }
        }

        private void graph_SizeChanged(object sender, EventArgs e)
        {
            // Redrawing on resize reruns the text fitting in DrawBarText against the new pixel
            // height.
            lock (graph)
            {
                DrawGraph();
            }
        }


        /// <summary>
        /// 引数で指定する値の横棒グラフをステッキして表示して、
        /// 各スタックの中央に数字を表示する実装を共通化
        /// ※簡単の為にX軸はInt、Y軸はdoubleの場合のみを実装
        /// </summary>
        private class StackedBarWithCenterText
        {
            //ステッキバーの幅。標準は0.25
            public double BarWidth { get; set; } = 0.25;
            private TChartEx Graph { get; }
            /// <summary>
            /// Keeps the running top of each stack keyed by X position across all Add calls, and
            /// later supplies the totals.
            /// </summary>
            private readonly Dictionary<int, double> _stackedValues = new Dictionary<int, double>();
            private bool IsAdjustMaxMin { get; }

            public StackedBarWithCenterText(TChartEx graph, bool isAdjustMaxMin)
            {
                Graph = graph;
                IsAdjustMaxMin = isAdjustMaxMin;
            }

            //棒グラフを追加
            private void AddBarShape(int x, double y, Color color)
            {
                //Xをキーにしてグループ化したかったので辞書方式
                if (_stackedValues.ContainsKey(x).Not())
                {
                    // Registering X even for zero keeps a total entry for every bar position; an
                    // all-zero stack gets a blank label.
                    _stackedValues[x] = 0;
                }
                if (y == 0)
                {
                    //描画無し。以降の処理スキップ
                    return;
                }

                // If the first type gives 5 at x=2 and the next gives 3, the segments run 0 to 5
                // and 5 to 8. With width 0.25 each spans 1.875 to 2.125.
                double startY = _stackedValues[x];
                double endY = startY + y;                                      //棒グラフ中の色が終わる位置
                _stackedValues[x] += y;

                var shape = Graph.AddShape(x - BarWidth / 2, startY, x + BarWidth / 2, endY, color, ShapeStyles.Rectangle);
                shape.Font.SizeFloat = 9f * ControlMixIn.ForcedFontSizeRate;
                shape.Font.Name = ControlMixIn.ForcedFontName;
                // The text colour is derived from the segment colour so the number stays readable
                // on it.
                shape.Font.Color = color.BackToFore();
                // The tag keeps the segment value that DrawBarText later formats and measures.
                shape.Tag = y;                      //グループの値
            }


            //スタックバーの中央に値を表示する
            public void DrawBarText()
            {
                if (IsAdjustMaxMin)
                {
                    Graph.YAxis.AdjustMaxMin();
                }

                foreach (var series in Graph.Series)
                {
                    if (!(series is Shape))
                        continue;
                    var shape = (Shape)series;

                    if (!(shape.Tag is double value))
                        continue;

                    string text = value.ToString("f1");
                    // Converts the segment value into pixels: with 300 usable pixels, a value of
                    // 10 and an axis range of 100, the segment is 30 pixels high, enough for
                    // 12-pixel text.
                    double chartUsableHeight = Graph.YAxis.IEndPos - Graph.YAxis.IStartPos - Graph.YAxis.MaximumOffset;
                    double valuePercent = chartUsableHeight * value / Graph.YAxis.Width();
                    double textHeight = shape.Font.DrawingFont.PreferredHeight(text);
                    if (valuePercent >= textHeight)
                    {
                        // Text is shown only when the segment is at least as tall as the formatted
                        // value.
                        shape.Text = text.Split('\n');
                    }
                    else
                    {
                        // Without a null here the shape would display its default text.
                        shape.Text = null;        //デフォルトを上書き
                    }
                }
            }


            /// <summary>
            /// スタックグラフで複数のシリーズを表示する関数
            /// </summary>
            /// <param name="xs">x軸の値</param>
            /// <param name="ys">y軸の値</param>
            /// <param name="labels">x軸ラベル</param>
            /// <param name="color">バーの色</param>
            /// <param name="title">バーのタイトル</param>
            public void Add(List<int> xs, List<double> ys, List<string> labels, Color color, string title)
            {
                // The bar series holds only zeros; it supplies the legend entry and date labels,
                // while AddBarShape draws the visible segments.
                var bar = Graph.AddBarSeries(xs.Count.Times(), ys.Count.Times(x => 0.0), labels, color);
                bar.Color = color;
                bar.Title = title;
                bar.CustomBarWidth = 0;
                bar.Pen.Color = Color.Transparent;
                bar.ShowInLegend = true;
                bar.MultiBar = MultiBars.Stacked;

                foreach (var (x, y) in xs.Zip(ys))
                {
                    AddBarShape(x, y, color);
                }
            }


            /// <summary>
            /// スタックの合計値ラベルを表示
            /// </summary>
            public Line ShowTotalValueLabels()
            {
                // Adds one point per stack in the dictionary's enumeration order, which follows
                // the order of the first Add call's positions.
                var sumSeries = new Line();

                //データは透過用に追加
                foreach (double sum in _stackedValues.Values)
                {
                    sumSeries.Add(sum);
                    // A zero total gets a blank label so no "0.0" appears above an empty day.
                    sumSeries.Labels[sumSeries.Count - 1] = (sum != 0) ? sum.ToString("f1") : " ";
                }

                //必要なのはラベル表示だけなので色々非表示。
                sumSeries.Pointer.Visible = false;            //値ラベルようの小さな四角表示
                // The line and its pointers are hidden, so only the marks with the totals remain
                // visible.
                sumSeries.Color = Color.Transparent;
                sumSeries.ShowInLegend = false;
                Graph.Series.Add(sumSeries);

                sumSeries.Marks.Visible = true;
                sumSeries.Marks.Pen.Visible = false;
                sumSeries.Marks.Font.Color = Gui.TextColor;
                sumSeries.Marks.Font.Name = ControlMixIn.ForcedFontName;
                sumSeries.Marks.Brush.Visible = true;
                sumSeries.Marks.Brush.Color = Color.Transparent;
                sumSeries.Marks.Shadow.Visible = false;
                sumSeries.Marks.Font.Size = 11;

                //明細は出したくないので普通は表示しない矢印を非表示にしておく。
                sumSeries.Marks.Arrow.Visible = false;
                sumSeries.Marks.ArrowLength = 2;
                return sumSeries;
            }
        }
    }
}
