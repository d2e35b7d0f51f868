/*
 * Configurable chart of history search records that can be drawn as a point, line, pie, Pareto,
 * trend or bubble graph. The constructor binds the combo boxes to a HistoryDataSearchGraphConfig
 * through an EditorFlow whose ConfigToCtl pass ends by redrawing. Init must run before the first
 * draw, because GraphInit creates the extra Y axes and the hidden highlight series that drawing
 * and highlighting reuse. The public Draw stores new rows and the search config. The parameterless
 * Draw then rebuilds every series from Config and Data, lays out the axes and re-attaches the
 * highlight series. Clicks on the chart and external OnSelectionChanged calls both map a record to
 * its sorted position, highlight it and report it through SelectedIndex.
 */
using EvlaTix.KMV.HistoryDataSearches;
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Linq;
using System.Windows.Forms;
using Ralvero.Common;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Controls;
using EvlaTix.KMLib.Forms;
using EvlaTix.KMLib.Welders;
using EvlaTix.KMV.DataSources;
using EvlaTix.KMV.Forms;
using GalleVio.AzureDb;
using Steema.TeeChart;
using Steema.TeeChart.Drawing;
using Steema.TeeChart.Styles;
using Steema.TeeChart.Tools;
using Series = Steema.TeeChart.Styles.Series;

namespace EvlaTix.KMV.Controls
{
    public partial class HistoryDataSearchGraph : UserControl
    {
        // 散布図の選択値
        [EditorBrowsable(EditorBrowsableState.Never)]
        public int SelectedIndex { get; set; }

        /// <summary>
        /// Starts with an empty delegate, so OnGraphValueSelected can invoke it without a null
        /// check.
        /// </summary>
        public event EventHandler GraphValueSelected = delegate { };

        /// <summary>
        /// Current graph settings; the EditorFlow edits this same instance, and CopyToConfig and
        /// Init copy into and out of it.
        /// </summary>
        HistoryDataSearchGraphConfig Config { get; }
        /// <summary>
        /// Rows of the last search; it is replaced on each Draw call with rows, and its sort order
        /// decides the positions used for highlighting.
        /// </summary>
        HistoryDataSearchGraphData Data { get; set; }
        EditorFlow<HistoryDataSearchGraphConfig> Flow { get; }

        /// <summary>
        /// Extra Y axes created once in GraphInit, MaxYAxisCount of them; in multi-select mode the
        /// i-th selected Y item is drawn on the i-th axis.
        /// </summary>
        readonly List<Axis> _customYAxes = new List<Axis>();
        /// <summary>
        /// One hidden single-point series for the left axis, then one per custom axis; line
        /// highlighting finds the one whose vertical axis matches the clicked data series.
        /// </summary>
        readonly List<Points> _highlightSeries = new List<Points>();

        /// <summary>
        /// Search settings from the last Draw call, used by the Pareto, trend and bubble builders.
        /// </summary>
        ConfigBase SearchConfig { get; set; }

        public HistoryDataSearchGraph()
        {
            InitializeComponent();

            // In the designer only the layout is built; config, flow and graph setup are skipped.
            if (Program.IsDesignMode) return;

            Gui.Init(this);

            btnEdit.Text = ResStr(1);
            lblDataLabel.Text = ResStr(2);
            label4.Text = ResStr(11);
            lblBubbleSizeLabel.Text = ResStr(24);
            btnMultiDataY.Text = ResStr(27);

            Config = new HistoryDataSearchGraphConfig();
            Data = new HistoryDataSearchGraphData();
            graph.ShowPosLabel = true;

            Flow = new EditorFlow<HistoryDataSearchGraphConfig>(Config);
            #region CtlToConfig
            #region X
            // Items are filled before the selection binding further down, so the bound value can
            // be found among them; the width is measured after filling so it fits the longest
            // text.
            Flow.Add(() => cboDataX.Items.Set(Config.XInfos, x => x.Text));
            Flow.Add(() => cboDataX.Width = MaxPreferredWidth(cboDataX) + 20);
            Flow.Add(() => cboDataX.Visible = Config.XInfoVisible);
            Flow.Add(cboDataX, (HistoryDataSearchGraphConfig x) => x.XInfo);
            #endregion
            #region Y
            Flow.Add(() => btnMultiDataY.Visible = Config.CanMultiSelect);
            // In multi-select mode a pseudo item is appended and shown as selected, so the single
            // combo can stand for the whole list chosen in the dialog.
            Flow.AddConfigToCtl(() =>
            {
                if (Config.IsMultiSelected)
                {
                    cboDataY.Items.Set((Config.YInfos.Concat(new[] { Config.YInfoForMultiSelect })).ToList(), x => x.Text);
                    cboDataY.SelectedIndex = cboDataY.Items.LastIndex();
                }
                else
                {
                    cboDataY.Items.Set(Config.YInfos, x => x.Text);
                    cboDataY.SelectedIndex = Config.YInfos.IndexOf(Config.YInfoList.FirstOrDefault());
                }
            });
            // Choosing the pseudo item must not overwrite the multi-selected list; any real item
            // replaces the list with just that item.
            Flow.AddCtlToConfig(() =>
            {
                var item = ((Nameable<GraphItemInfo>)cboDataY.SelectedItem).Value;
                if (item.Equals(Config.YInfoForMultiSelect))
                    return;

                Config.YInfoList.Initialize(new[] { item });
            });
            Flow.Add(() => cboDataY.Width = MaxPreferredWidth(cboDataY) + 20);
            Flow.Add(() => cboDataY.Visible = Config.YInfoVisible);
            Flow.Add(() => lblY.Visible = Config.YInfoVisible);
            #endregion
            #region DataLabel
            Flow.Add(() => cboDataLabel.Items.Set(Config.LabelInfos, x => x.Text));
            Flow.Add(() => cboDataLabel.Width = MaxPreferredWidth(cboDataLabel) + 20);
            Flow.Add(() => cboDataLabel.Visible = Config.LabelInfoVisible);
            Flow.Add(() => lblDataLabel.Visible = Config.LabelInfoVisible);
            Flow.Add(cboDataLabel, (HistoryDataSearchGraphConfig x) => x.LabelInfo);
            #endregion
            Flow.Add(() => pnlBubbleSize.Visible = (Config.GraphType == GraphType.Bubble));
            Flow.Add(() => lblBubbleSizeName.Text = Config.BubbleSizeName);
            #region GraphType
            Flow.Add(() => cboGraphType.Items.Set(Config.GraphTypes, x => x.Name()));
            Flow.Add(() => cboGraphType.Width = MaxPreferredWidth(cboGraphType) + 20);
            Flow.Add(cboGraphType, (HistoryDataSearchGraphConfig x) => x.GraphType);
            // Registered last, so the graph is redrawn only after every control has been refreshed
            // from Config.
            Flow.AddConfigToCtl(() => Draw());
            #endregion
            #endregion
        }

        /// <summary>
        /// Null when the control sits on any other form; DrawLegLengthLine then draws no leg lines.
        /// </summary>
        HistoryDataSearchForm Form => ParentForm as HistoryDataSearchForm;
        static string ResStr(int no) =>
            Program.ResStr.Get("CuttingCondGraphCtrl", no);

        /// <summary>
        /// Takes a record index from outside, maps it to its position in the current sort, and
        /// highlights that position; records not in the sort are ignored.
        /// </summary>
        public void OnSelectionChanged(int index)
        {
            if (!Data.SortedIndexes.ContainsIndex(index)) return;

            HighLightGraphInner(Data.SortedIndexes.IndexOf(index));
        }

        /// <summary>
        /// The index is a sorted position, not a record index. Only point and line graphs
        /// highlight, and SelectedIndex is set back to the record index at the end.
        /// </summary>
        private void HighLightGraphInner(int index)
        {
            if (!Config.GraphType.EqualsAny(GraphType.Point, GraphType.Line))
                return;

            if (!Data.SortedIndexes.ContainsIndex(index))
                return;

            if (Config.GraphType == GraphType.Point)
            {
                foreach (var series in graph.Series.ToList())
                {
                    // Only the per-record series of DrawPointGraph carry an int Tag; the
                    // all-points series, leg lines and highlight series are left unchanged.
                    if (!(series.Tag is int no))
                        continue;

                    // Unselected points return to their axis colour and the selected record turns Orange.
                    Color c = Config.IsMultiSelected
                        ? graph.GetStandardColor(_customYAxes.IndexOf(series.CustomVertAxis))
                        : Color.Aqua;
                    // With several Y items each has its own series for the same record, so all of
                    // them turn Orange together.
                    if (no == index)
                        c = Color.Orange;
                    series.Color = c;
                }
            }

            if (Config.GraphType == GraphType.Line)
            {
                // The highlight series are left out because they are themselves the targets being
                // moved.
                foreach (var dataSeries in graph.Series.ToList().Where(x => !_highlightSeries.Contains(x)))
                {
                    if (dataSeries.Count - 1 >= index)
                    {
                        // Both the Line and Points series of one Y item share an axis, so they
                        // update the same highlight point with identical coordinates.
                        var showSeries =
                            _highlightSeries.FirstOrDefault(x => x.GetVertAxis == dataSeries.GetVertAxis);
                        if (showSeries == null)
                            continue;

                        showSeries.XValues[0] = dataSeries.XValues[index];
                        showSeries.YValues[0] = dataSeries.YValues[index];
                        showSeries.Visible = true;
                        showSeries.Repaint();
                    }
                }
            }

            SelectedIndex = Data.SortedIndexes[index];
        }

        /// <summary>
        /// Scales saved for this search config override the current X and Y scales; without saved
        /// ones the previous scale values stay.
        /// </summary>
        public void Draw(
            List<ColumnsBase> datas,
            MessageType messageType,
            ConfigBase searchConfig,
            List<Aggregate> aggregateForAlarm)
        {
            Config.MessageType = messageType;
            Config.SearchConfig = searchConfig;

            var xscale = Program.EditedConfig.HistoryGraphScales.GetX(searchConfig);
            if (xscale != null) Config.XScale.CopyFrom(xscale);

            var yscale = Program.EditedConfig.HistoryGraphScales.GetY(searchConfig);
            if (yscale != null) Config.YScale.CopyFrom(yscale);

            Data = new HistoryDataSearchGraphData(datas, aggregateForAlarm);
            SearchConfig = searchConfig;

            // Runs before Draw so the controls reflect the new message type and search config when
            // the chart is rebuilt.
            editor.Update(false);
            Draw();
        }

        public void Draw()
        {
            // Without an X column or any Y column the chart is not rebuilt and keeps its previous
            // content.
            if (Config.XInfo.ColumnName == null)
                return;

            if (!Config.YInfoList.Any(x => x.ColumnName != null))
                return;

            Data.ResetSort();

            // Position-label hooks are cleared so that only the pie graph gets the custom slice
            // tooltip.
            graph.CreatePosLabelLocation = null;
            graph.CreatePosStr = null;
            if (Config.GraphType == GraphType.Pie)
            {
                graph.CreatePosLabelLocation =
                    (point, _) => point.GetOffset(20, 0);
                graph.CreatePosStr = CreatePosStrForPie;
            }

            graph.Legend.Visible = Config.LegendVisible;
            graph.Legend.Title.Text = Config.LegendTitle;
            graph.Legend.Title.Visible = Config.LegendTitle.Any();

            btnEdit.Visible = Config.ScaleEditable;

            graph.XAxis.Labels.Angle = 45;

            // 描画前に初期化
            graph.ResetZoom();
            // Highlight series are taken out before Clear so that Clear acts only on data series;
            // the same objects are re-added hidden after drawing.
            graph.Series.RemoveAll(_highlightSeries.Contains);
            graph.Series.Clear();

            // Series come before the axis refresh so automatic scaling sees their data, and
            // RefreshYAxes can copy the colour of each axis's series.
            DrawGraph();
            // X軸
            RefreshAxis(graph.XAxis, Config.XInfo, Config.XScale);
            // Y軸
            RefreshYAxes();
            // Y2軸
            RefreshAxis(graph.Y2Axis, Config.Y2Info, Config.YScale);

            // Runs after the axes are scaled because the lines are spaced by graph.YAxis.Maximum.
            DrawLegLengthLine();

            _highlightSeries.ForEach(series =>
            {
                series.Visible = false;
                graph.Series.Add(series);
            });

            if (graph.Zoom.Zoomed)
            {
                graph.Zoom.Draw();
            }

            // The margin is set by the leftmost visible Y axis: with custom axes at 0, -65 and
            // -110, the margin is 110 + 40 = 150 pixels.
            graph.Panel.MarginLeft = Math.Abs(
                _customYAxes
                    .Concat(new[] { graph.YAxis })
                    .Where(x => x.Visible)
                    .Min(x => x.RelativePosition)) + 40;

            graph.Refresh();

            // The whole selector bar is hidden for the comment-sheet message type, while the chart
            // stays.
            lpGraphConfig.Visible = Config.MessageType != MessageType.MeasDataOfSheetForComment;
        }

        /// <summary>
        /// Sets the title and range of one axis: a fixed range when the scale is editable and not
        /// automatic, otherwise an automatic range padded by 5% of Width().
        /// </summary>
        void RefreshAxis(
            Axis axis,
            GraphItemInfo itemInfo,
            GraphScaleConfig scaleConfig)
        {
            // The title is an empty string rather than null when the item has no name.
            axis.Title.Text = itemInfo.NameWithUnit ?? "";

            if (Config.ScaleEditable && !scaleConfig.IsAutoScale)
            {
                axis.AutomaticMinimum = false;
                axis.AutomaticMaximum = false;
                axis.Minimum = scaleConfig.Minimum;
                axis.Maximum = scaleConfig.Maximum;
            }
            else
            {
                axis.AutomaticMinimum = true;
                axis.AutomaticMaximum = true;

                // 自動スケーリングの初期値を設定しておく
                axis.AdjustMinMax(0, double.NaN, double.NaN, false);
                // With Width() returning w, a horizontal or bubble axis widens each end by 0.05w +
                // 0.5, so w = 100 widens it by 5.5 on both sides.
                double width = axis.Width();

                if (axis.Horizontal || Config.GraphType == GraphType.Bubble)
                {
                    // 上下に余裕幅をもたせている
                    axis.Minimum -= width * 0.05 + 0.5;
                    axis.Maximum += width * 0.05 + 0.5;

                }
                else
                {
                    // A negative minimum is kept only for items that allow minus values; otherwise
                    // the axis starts at 0, and only the top is padded.
                    if (axis.Minimum < 0 && itemInfo.IsSupportedMinusScale)
                    {
                        // 下に余裕幅を持たせている
                        axis.Minimum -= width * 0.05;
                    }
                    else
                    {
                        // マイナスは表示しないように
                        axis.Minimum = 0;
                    }
                    // 上に余裕幅を持たせている
                    axis.Maximum += width * 0.05;
                }
            }

            // 目盛線を5分割の目印を表示
            axis.AdjustDiv(5, 0);

            // Every refreshed axis is shown; RefreshYAxes hides the ones that are not used.
            axis.Visible = true;
        }

        void RefreshYAxes()
        {
            // In single-select mode only the left axis is used, for the first Y item, and all
            // custom axes are hidden.
            if (!Config.IsMultiSelected)
            {
                RefreshAxis(
                    graph.YAxis,
                    Config.YInfoList.ValueOrDefault(0),
                    Config.YScale);
                graph.YAxis.Visible = true;

                _customYAxes.ForEach(x => x.Visible = false);

                return;
            }

            // Y軸の横に表示しているメモリの幅を取ってくる関数
            int AxisWidth(Axis axis, int min)
            {
                // Returns the space an axis takes beside the chart: label width plus title height,
                // at least min pixels, and 0 when hidden.
                if (!axis.Visible) return 0;
                return Math.Max(axis.MaxLabelsWidth() + axis.Title.Height, min);
            }

            // カスタムＹ軸を値アリで表示しているので
            // 初期値軸は値なしで表示しておく
            graph.YAxis.Visible = false;
            // Y軸を更新する（データリストからY軸を検索して、値をセットする）
            foreach (var (customY, i) in _customYAxes.AndIndex())
            {
                // Custom axes beyond the number of selected Y items get a default item and are
                // hidden.
                var item = Config.YInfoList.ValueOrDefault(i);
                if (item.IsDefault())
                {
                    customY.Visible = false;
                    continue;
                }

                RefreshAxis(customY, item, Config.YScale);

                // The first series on the axis gives its colour to the title and labels, matching
                // the colour set in SetYAxisAndColor.
                var series = graph.Series.ToList().FirstOrDefault(x => x.CustomVertAxis == customY);
                if (series != null)
                {
                    // 文字色設定
                    customY.Title.Font.Color = series.Color;
                    customY.Labels.Font.Color = series.Color;
                }

                // Axes are stacked to the left. Axis 0 sits at 0, and each next one sits at the
                // previous position minus the previous width (at least 40) minus 5. If axis 0 is
                // 60 wide, axis 1 goes to -65.
                customY.RelativePosition =
                    i == 0 ?
                        0
                        :
                        (_customYAxes[i - 1].RelativePosition - AxisWidth(_customYAxes[i - 1], 40)) - 5;
            }
        }

        /// <summary>
        /// A graph type without a case here throws.
        /// </summary>
        void DrawGraph() =>
            Config.GraphType.Switch()
                .Case(GraphType.Point, DrawPointGraph)
                .Case(GraphType.Line, DrawLineGraph)
                .Case(GraphType.Pie, DrawCircleGraph)
                .Case(GraphType.Pareto, DrawParetoGraph)
                .Case(GraphType.Trend, DrawTrendGraph)
                .Case(GraphType.Bubble, DrawBubbleGraph)
                .Exception();

        /// <summary>
        /// Sorts by X first, so the j-th record position used for tags and highlighting follows the
        /// X order.
        /// </summary>
        private void DrawPointGraph()
        {
            Data.Sort(Config.XInfo);
            var (xValues, labels) = Data.GetValuesForTChart(Config.XInfo);

            foreach (var (item, i) in Config.YInfoList.AndIndex())
            {
                // Each Y item gets one series holding all points, then one single-point series per
                // record.
                var (yValues, _) = Data.GetValuesForTChart(item);
                if (xValues.Any())
                {
                    var points60 = graph.AddPointsSeries(xValues, yValues, Color.Aqua);
                    points60.Marks.Init();
                    points60.Pointer.HorizSize = 5;
                    points60.Pointer.VertSize = 5;
                    points60.SetNullIfNaN();
                    points60.Labels.AddRange(labels);
                    SetYAxisAndColor(points60, item, i);
                }

                var dataLabels = Data.GetLabels(Config.LabelInfo);
                for (int j = 0; j < xValues.Count; j++)
                {
                    var points60 = graph.AddPointSeries(xValues[j], yValues[j], Color.Aqua);
                    points60.Marks.Init();
                    // The tag is the sorted position that clicks and HighLightGraphInner use to
                    // identify the record.
                    points60.Tag = j;
                    points60.Pointer.HorizSize = 5;
                    points60.Pointer.VertSize = 5;
                    points60.SetNullIfNaN();
                    // Records with a data label show it as the point's mark; the others show no
                    // mark.
                    if (!dataLabels[j].IsNullOrEmpty())
                    {
                        points60.Title = dataLabels[j];
                        points60.Marks.Style = MarksStyles.SeriesTitle;
                        points60.Marks.Visible = true;
                    }
                    else
                    {
                        points60.Marks.Visible = false;
                    }
                    SetYAxisAndColor(points60, item, i);
                }
            }
        }

        // 溶接のレグ長線を追加する
        private void DrawLegLengthLine()
        {
            // Welding leg-length guide lines are drawn only on a point graph with series. They
            // also need valid welding coefficients and an X and first-Y pair made of WeldCurrent
            // and WeldSpeed in either order.
            if (Config.GraphType != GraphType.Point)
                return;

            if (graph.Series.IsNullOrEmpty())
                return;

            var coefficient = Form?.WeldingCoefficient;
            if (coefficient?.Valid != true)
                return;

            var xName = Config.XInfo.ColumnName;
            var yName = Config.YInfoList.FirstOrDefault().ColumnName;
            if (xName == yName)
                return;

            var names = List.New(xName, yName);
            if (!names.Any("WeldCurrent"))
                return;

            if (!names.Any("WeldSpeed"))
                return;

            // Positions run from the Y maximum down to 0 in hundredths of the maximum; each line
            // plots, for one leg length, the X value the welder formula gives at each Y position.
            var targetLegLength = 3.To(14);
            var xAxisPos = 100.To(0)
                .ToList(i => graph.YAxis.Maximum / 100 * i);

            // チャートにプロットされているデータを一時避難
            List<Series> seriesList = graph.Series.ToList();

            // 3～14の線を引いていく
            graph.Series.Clear();
            foreach (int legLength in targetLegLength)
            {
                var area = WelderCalc.CalcArea(legLength);

                List<double> xAxisValues = new List<double>();
                List<double> yAxisValues = new List<double>();

                if (xName == "WeldSpeed")
                {
                    foreach (double pos in xAxisPos)
                    {
                        double xAxis = WelderCalc.CalcSpeed(coefficient, pos, area);
                        // Positions descend, so the speed curve stops at the first point where the
                        // speed rises again rather than plotting a turn back.
                        if (xAxisValues.Any() && xAxisValues.Last() < xAxis)
                            break;

                        (xAxisValues, yAxisValues).Add(xAxis, pos);
                    }
                }
                else
                {
                    foreach (double pos in xAxisPos)
                    {
                        double xAxis = WelderCalc.CalcCurrent(coefficient, pos, area);
                        // Current values that are NaN are skipped without ending the line.
                        if (!xAxis.IsNaN())
                            (xAxisValues, yAxisValues).Add(xAxis, pos);
                    }
                }

                var series =
                    graph.AddLineAndPointsSeries(
                        xAxisValues,
                        yAxisValues, Color.Green);
                series.Pointer.Visible = false;

                // The leg-length label sits on the first point, at the highest Y position, as an
                // invisible pointer with a visible mark; ResStr(25) receives the length twice.
                if (xAxisValues.Any())
                {
                    var series2 =
                        graph.AddPointSeries(
                            xAxisValues.First(),
                            yAxisValues.First(), Color.Green);
                    series2.Marks.Init();
                    series2.Pointer.Style = PointerStyles.Nothing;
                    series2.Title = string.Format(ResStr(25),
                        legLength, legLength);
                    series2.Marks.Style = MarksStyles.SeriesTitle;
                    series2.Marks.Visible = true;
                }
            }
            // プロットしたデータを戻す
            foreach (var item in seriesList)
                graph.Series.Add(item);
        }

        /// <summary>
        /// Like the point graph, the data is sorted by X, so a click's value index on the line is
        /// already the sorted position that HighLightGraphInner expects.
        /// </summary>
        private void DrawLineGraph()
        {
            Data.Sort(Config.XInfo);
            var (xValues, labels) = Data.GetValuesForTChart(Config.XInfo, false);

            foreach (var (item, i) in Config.YInfoList.AndIndex())
            {
                var (yValues, _) = Data.GetValuesForTChart(item, false);
                // Negative values of minus-ignored items, and the double extremes, become NaN and
                // then nulls, which leave gaps in the line.
                if (item.IsMinusIgnore)
                {
                    yValues = yValues.ToList(x => x < 0 ? double.NaN : x);
                }
                yValues = yValues.ToList(x => x.EqualsAny(
                    double.MaxValue,
                    double.MinValue) ? double.NaN : x);

                var series = new Line();
                for (int j = 0; j < xValues.Count; j++)
                {
                    series.Add(xValues[j], yValues[j]);
                    series.LinePen.Width = 2;
                    series.SetNullIfNaN();
                }
                series.Labels.AddRange(labels);
                SetYAxisAndColor(series, item, i);
                graph.Series.Add(series);

                // A points series is laid over the line so that each value is also drawn as a
                // marker.
                if (xValues.Any())
                {
                    var points60 = graph.AddPointsSeries(xValues, yValues, Color.Aqua);
                    points60.Marks.Init();
                    points60.Pointer.HorizSize = 5;
                    points60.Pointer.VertSize = 5;
                    points60.SetNullIfNaN();
                    points60.Labels.AddRange(labels);
                    SetYAxisAndColor(points60, item, i);
                }
            }
        }

        /// <summary>
        /// Single-select puts everything on the left axis in Aqua; multi-select uses the item's
        /// custom axis and a standard colour. The item index must stay below MaxYAxisCount, which
        /// the multi-select dialog limits.
        /// </summary>
        private void SetYAxisAndColor(Series series, GraphItemInfo item, int itemIndex)
        {
            if (!Config.IsMultiSelected)
            {
                series.VertAxis = VerticalAxis.Left;
                series.Color = Color.Aqua;
            }
            else
            {
                series.VertAxis = VerticalAxis.Custom;
                series.CustomVertAxis = _customYAxes[itemIndex];
                series.Color = graph.GetStandardColor(itemIndex);
            }
        }


        // 円グラフの作成
        private void DrawCircleGraph()
        {
            // The pie series from the designer is reused and emptied each time, rather than
            // created anew.
            graph.Series.Add(pie1);
            pie1.Clear();
            var i = 0;
            // Records are counted per X value, largest group first. For X values A, A, B the
            // slices are A = 2 and B = 1, and colours are standard bar colours blended 30% toward
            // white.
            var summary = Data.GroupBy(Config.XInfo)
                .Select(x => new { x.Key, Sum = x.Count() })
                .OrderByDescending(x => x.Sum)
                .ToDictionary(x => x.Key, x => x.Sum);
            foreach (var item in summary.Keys)
            {
                var color = graph.GetStandardBarColor(i).Blend(Color.White, 0.3);
                pie1.Add(summary[item], item, color);
                i++;
            }
        }

        // パレート図のデータ
        private void DrawParetoGraph()
        {
            // The bars and the cumulative percentage line share the X positions 1 to n, and the
            // line is drawn on the right axis.
            var alarms = Data.GetAlarmInfos(SearchConfig);
            var sum = alarms.Sum(x => x.count);

            var y2List = new List<double>();
            var localSum = 0;
            foreach (var tuple in alarms)
            {
                localSum += tuple.count;
                // Counts 5, 3 and 2 give 50, 80 and 100; a zero total gives 0 for every point
                // instead of dividing by zero.
                y2List.Add(sum == 0 ? 0 : localSum.ToDbl() / sum * 100);
            }

            var xValues = Enumerable.Range(1, alarms.Count).ToList();
            var yValues = alarms.Select(x => x.Item3).ToList();
            var labels = alarms.Select(x => x.code).ToList();

            var barSeries = graph.AddBarSeries(
                xValues, yValues, labels,
                graph.GetStandardBarColor(0));
            barSeries.BarWidthPercent = 60;
            barSeries.Pen.Visible = false;

            var lineSeries =
                graph.AddLineAndPointsSeries(
                    xValues,
                    y2List,
                    graph.GetStandardColor(1));
            lineSeries.VertAxis = VerticalAxis.Right;
            lineSeries.LinePen.Width = 2;
        }

        private void DrawTrendGraph()
        {
            var trends = Data.GetAlarmTrends(SearchConfig);
            trends.ForEach((i, trend) =>
            {
                // Each alarm code gets its own line, with X values 0 to n-1 and date strings as
                // the labels.
                var xValues = Enumerable.Range(0, trend.Date.Count()).ToList();
                var yValues = trend.Value;
                var xLabels = trend.Date.Select(x => x.ToYYYYMMDD()).ToList();

                var series =
                    graph.AddLineAndPointsSeries(
                        xValues,
                        yValues,
                        graph.GetStandardColor(i));
                series.Labels.AddRange(xLabels);
                series.LinePen.Width = 2;
                series.Title = trend.Code;
                series.ShowInLegend = true;
            });
        }

        // バブル図
        private void DrawBubbleGraph()
        {
            // Each group gets one colour, and each non-NaN value becomes its own circle.
            Data.GetBubbleValue(Config, SearchConfig).ForEach((i, values) =>
            {
                var color = graph.GetStandardBarColor(i).Blend(Color.White, 0.3).ChangeA(192);
                foreach (var value in values.Value)
                {
                    if (value.x.IsNaN() || value.y.IsNaN()) continue;

                    var series = graph.AddPointSeries(value.x, value.y, color);
                    // The diameter grows with log10(size + 1) × 15: size 9 gives 15 pixels, size
                    // 99 gives 30, and size 0 gives 0.
                    series.Pointer.VertSize = series.Pointer.HorizSize = (Math.Log10(value.size + 1) * 15).ToInt();
                    series.Pointer.Style = PointerStyles.Circle;
                }
                // An empty series exists only to show the group's colour and title in the legend.
                var legend = graph.AddPointsSeries(new List<double>(), new List<double>(), color);
                legend.ShowInLegend = true;
                legend.Pointer.VertSize = legend.Pointer.HorizSize = 8;
                legend.Pointer.Style = PointerStyles.Circle;
                legend.Title = values.Title;
            });
        }

        // 現在の状態を指定したconfigにコピーする
        public void CopyToConfig(HistoryDataSearchGraphConfig dstGraphConfig)
        {
            // A null target is ignored.
            dstGraphConfig?.CopyFrom(Config);
        }

        public void Init(
            HistoryDataSearchGraphConfig graphConfig)
        {
            // A null config keeps the current settings; a copied one is validated before the graph
            // is set up.
            if (graphConfig != null)
            {
                Config.CopyFrom(graphConfig);
                Config.Validate();
            }

            Init();
        }

        public void Init()
        {
            cboDataX.IntegralHeight = false;
            cboDataX.MaxDropDownItems = 14;

            cboDataY.IntegralHeight = false;
            cboDataY.MaxDropDownItems = 14;

            // Each call builds another set of custom axes and highlight series, so this is called
            // once before drawing.
            GraphInit();
        }

        private void GraphInit()
        {
            graph.AddDummySeries();
            graph.Zoom.SetParam();
            graph.Panning.Allow = ScrollModes.Both;
            graph.XAxis.Automatic = true;
            graph.YAxis.Automatic = true;
            graph.YAxis.Labels.Angle = 90;
            graph.Y2Axis.Automatic = true;

            pie1.XValues.Order = ValueListOrder.Descending;
            pie1.RotationAngle = 90;

            graph.Panel.MarginTop = 20;
            graph.Panel.MarginRight = 30;

            // The left-axis highlight series comes first, followed by one per custom axis in
            // creation order.
            _highlightSeries.Add(CreateHighLightSeries(graph.YAxis));

            Config.MaxYAxisCount.Times(() =>
            {
                var sourceAxis = graph.YAxis;
                var newAxis = graph.AddAxis();
                newAxis.SetZoomable(true);
                newAxis.Automatic = true;
                newAxis.OtherSide = false;

                newAxis.Title.Angle = sourceAxis.Title.Angle;
                // Fonts are cloned so that colouring one axis's text in RefreshYAxes does not
                // change the left axis or the other axes.
                newAxis.Title.Font = sourceAxis.Title.Font.Clone() as ChartFont;
                newAxis.Labels.Angle = sourceAxis.Labels.Angle;
                newAxis.Labels.Font = sourceAxis.Labels.Font.Clone() as ChartFont;

                newAxis.PositionUnits = PositionUnits.Pixels;
                newAxis.Grid.Visible = true;
                newAxis.Visible = false;

                _customYAxes.Add(newAxis);

                _highlightSeries.Add(CreateHighLightSeries(newAxis));
            });
        }

        /// <summary>
        /// Measures each item's ToString text in the combo's font and returns the widest; callers
        /// add 20 pixels of room.
        /// </summary>
        private int MaxPreferredWidth(ComboBox cbo)
        {
            var items = new List<string>();
            foreach (var item in cbo.Items)
            {
                items.Add(item.ToString());
            }

            return cbo.Font.MaxPreferredWidth(items);
        }

        private void graph_ClickSeries(object sender, Series s, int valueIndex, MouseEventArgs e)
        {
            // Line series carry no tags, so the clicked value index is used directly; other graphs
            // need the int Tag of a per-record point series.
            if (Config.GraphType == GraphType.Line)
            {
                HighLightGraphInner(valueIndex);
            }
            else
            {
                // Clicks on untagged series, such as pie, bubble or all-points series, raise no
                // event.
                if (!(s.Tag is int tag)) return;

                HighLightGraphInner(tag);
            }
            OnGraphValueSelected();
        }

        protected virtual void OnGraphValueSelected()
        {
            GraphValueSelected(this, EventArgs.Empty);
        }

        private void btnMultiDataY_Click(object sender, EventArgs e)
        {
            var frm = new KmListSelectForm<GraphItemInfo>();
            frm.Values = Config.YInfos;
            frm.MultiSelect = true;
            frm.SelectedUpperLimit = Config.MaxYAxisCount;
            frm.CanEmptySelection = false;
            frm.ValueNameSelector = x => x.Text;
            frm.SetSelectedValues(Config.YInfoList);
            if (frm.ShowDialogAndDispose().IsOk())
            {
                // The picked items are put back in YInfos order, so axis order does not follow the
                // order of clicking. The dialog disallows an empty selection and caps it at
                // MaxYAxisCount.
                var selectedList = Config.YInfos.Where(x => frm.GetSelectedValues().Contains(x)).ToList();
                Config.YInfoList.Initialize(selectedList);

                editor.Update(false);
            }
        }

        private void btnEdit_Click(object sender, EventArgs e)
        {
            // Scale edits act only after the redraw that follows.
            Config.EditScale(ParentForm);

            Draw();
        }

        /// <summary>
        /// Builds the pie tooltip text for a mouse point, or an empty string when the point lies
        /// outside every slice or an error occurs.
        /// </summary>
        private string CreatePosStrForPie(Point pt)
        {
            try
            {
                var angle = pie1.PointToAngle(pt.X, pt.Y);
                var radius = PointToRadius(pt, pie1);

                var index = -1;
                // Points beyond the pie's X radius are treated as outside any slice.
                if (pie1.XRadius >= radius)
                {
                    for (int i = 0; i < pie1.Angles.Length; i++)
                    {
                        var pieAngle = pie1.Angles[i];
                        if (pieAngle.Contains(angle))
                        {
                            index = i;
                            break;
                        }
                    }
                }
                if (index == -1) return "";

                var keyList = new List<string>();
                var valueList = new List<string>();

                keyList.Add(Config.XInfo.Text);
                valueList.Add(pie1.Labels[index]);

                keyList.Add(ResStr(12));
                valueList.Add(pie1.YValues[index] + "");

                keyList.Add(ResStr(3));
                // The percentage is rounded to a whole number: a slice of 2 out of 8 records shows
                // 25%.
                var percentage = (pie1.YValues[index] / pie1.YValues.ToList().Sum()) * 100;
                percentage = Math.Round(percentage);
                valueList.Add($"{percentage}%");

                return graph.JoinPosInfo(keyList, valueList);
            }
            catch (Exception ex)
            {
                // Errors are logged, and the tooltip shows an empty string instead of failing.
                Program.SetErr(ex);
                return "";
            }
        }

        /// <summary>
        /// Returns the pixel distance from the pie centre plus the vertical axis minimum, or 0 when
        /// that axis has no range.
        /// </summary>
        private static double PointToRadius(Point pt, Steema.TeeChart.Styles.Pie pie)
        {
            // 円の中央位置を求める
            double radius = 0;
            if ((pie.GetVertAxis.Maximum - pie.GetVertAxis.Minimum).Nearly0())
                return radius;

            // AngleToPos with all-zero arguments is used to get the pie centre in pixels.
            pie.AngleToPos(0, 0, 0, out int cx, out int cy);

            var dx = pt.X - cx;
            var dy = pt.Y - cy;
            radius = Math.Sqrt(dx * dx + dy * dy) + pie.GetVertAxis.Minimum;
            return radius;
        }

        #region Flow
        private void editor_ConfigToCtl(object sender, EventArgs e)
        {
            Flow.ConfigToCtl();
        }
        private void editor_CtlToConfig(object sender, EventArgs e)
        {
            Flow.CtlToConfig();
        }
        /// <summary>
        /// Shared by all four combo boxes: any change in the selection runs the editor's update
        /// cycle.
        /// </summary>
        private void ctl_Change(object sender, EventArgs e)
        {
            editor.Update();
        }
        private void editor_Validate(object sender, EventArgs e)
        {
            Config.Validate();
        }
        #endregion

        /// <summary>
        /// The series starts hidden at (0, 0) and takes real coordinates only when a line point is
        /// highlighted.
        /// </summary>
        private Points CreateHighLightSeries(Axis ownerAxis)
        {
            var series = graph.AddPointSeries(0, 0, Color.Orange);
            series.Marks.Init();
            series.Pointer.HorizSize = 5;
            series.Pointer.VertSize = 5;
            series.Visible = false;
            // The left axis uses the standard vertical axis; any other axis is attached as a
            // custom axis.
            if (ownerAxis == graph.YAxis)
            {
                series.VertAxis = VerticalAxis.Left;
            }
            else
            {
                series.VertAxis = VerticalAxis.Custom;
                series.CustomVertAxis = ownerAxis;
            }
            return series;
        }
    }
}
