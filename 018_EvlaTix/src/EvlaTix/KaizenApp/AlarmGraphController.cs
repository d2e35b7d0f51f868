/*
 * Sets up and redraws the alarm line chart and keeps its side legend in step with it. InitGraph
 * configures axes, zoom, panning and margins, DrawGraph then rebuilds every line series from the
 * alarm data for the current step and refills the legend, and HighlightingSeries afterwards
 * thickens one chosen line and passes it to the legend. Both places that set the legend width
 * derive it from the chart width through CalcLegendWidth, so they agree.
 */
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Linq;
using System.Windows.Forms;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib.Controls;
using EvlaTix.KMVL.KaizenApps;
using EvlaTix.ViewerPluginBase;
using GalleVio.KaizenApps;
using Steema.TeeChart;
using Steema.TeeChart.Styles;

namespace EvlaTix.KaizenApp
{
    internal static class AlarmGraphController
    {
        #region Function

        #region Public Method

        public static void InitGraph(TChartEx graph, LegendView legendView)
        {
            if (graph.Series.Count == 0)
            {
                // ダミーシリーズを追加しないと、Seriesが0の時にグラフが正しく機能しない。
                // なので、Seriesが0の場合は、ダミーシリーズを設定しておく。
                graph.AddDummySeries();
            }

            graph.XAxis.Title.Visible = false;
            graph.XAxis.Title.Text = "";
            graph.XAxis.Automatic = true;
            graph.YAxis.Automatic = true;
            graph.XAxis.Labels.DateTimeFormat = "yy/MM/dd"; //表示する形変更
            // The label step is one day, converted to the chart's double date scale, matching the
            // yy/MM/dd labels.
            graph.XAxis.Increment = TimeSpan.FromDays(1).ToDblForTChart();
            graph.XAxis.Title.Font.SizeFloat = 10 * ControlMixIn.ForcedFontSizeRate;
            graph.XAxis.Labels.Font.SizeFloat = 10 * ControlMixIn.ForcedFontSizeRate;
            graph.YAxis.Title.Text = ResStr(1);
            graph.YAxis.Title.Font.SizeFloat = 10 * ControlMixIn.ForcedFontSizeRate;
            graph.YAxis.Labels.Font.SizeFloat = 10 * ControlMixIn.ForcedFontSizeRate;
            graph.YAxis.Minimum = 0;
            graph.YAxis.Maximum = 100;
            graph.Zoom.Allow = true;
            graph.Zoom.Animated = false;
            graph.Zoom.AnimatedSteps = 6;
            graph.Zoom.MouseButton = MouseButtons.Left;
            graph.Zoom.Pen.Visible = true;
            graph.Zoom.Pen.Color = Gui.BackColor.Invert();
            graph.Zoom.Pen.Style = DashStyle.Solid;
            graph.Panel.MarginBottom = 0;
            graph.YAxis.SetLimitMin(0);
            graph.Panel.MarginRight = 30; // 右端に表示される時間データの日付が見切れるので、見切れない幅にする。
            graph.Panel.MarginTop = 20; // Y軸の最大値付近にデータがあるとき、Y軸最大値の表示が重なって見づらくなるので、とっておく。
            // This later assignment is the bottom margin that takes effect, replacing the 0 set a
            // few lines above.
            graph.Panel.MarginBottom = 30; // X軸に日付を表示するので、その分広げておく。
            graph.Legend.Alignment = LegendAlignments.Bottom;
            // 半透明表示にするとちらつきがひどくなったので、凡例は非表示とした。
            graph.Legend.Visible = false;
            graph.Panning.Allow = ScrollModes.Both; // 上下左右の移動に対応
            graph.Panning.MouseButton = MouseButtons.Right; // 右クリックで移動。
            // SetLimitMax reads YAxis.Maximum, so it has to come after the assignment of 100
            // above.
            graph.YAxis.SetLimitMax(graph.YAxis.Maximum);
            graph.XAxis.SetLimitMin(0);
            graph.Refresh();

            // The legend width follows the chart width, so a chart not yet laid out (width 0) gets
            // the 100 minimum.
            legendView.Width = CalcLegendWidth(graph);
            legendView.ForeColor = Gui.TextColor;
            legendView.Font = legendView.Font.CreateSizeChangedFont(10);
        }

        internal static void DrawGraph(
            TChartEx graph, KaizenAlarmInfos alarmInfo, KaizenStepSeq seq,
            LegendView legendView)
        {
            // Only on this step is the chart narrowed to the single calculation line selected in
            // Step3Graph.
            var drawSlc = seq.CurrentStep == KaizenStepType.画面2_動作アラームの設定;
            graph.Series.Clear();
            legendView.ClearItem();

            foreach (var serData in alarmInfo.GetAlarmGraphData(seq).AndIndex())
            {
                var (g, i) = serData;
                // The index i counts every series from the data, skipped ones too, so each line
                // keeps the color of its position in the full list whether or not other lines are
                // filtered out.
                if (drawSlc &&
                    !g.SerName.EqualsIgnoreCase(
                        seq.Config.Step3Graph.GraphData[
                            seq.Config.Step3Graph.SelectedIndex].Key))
                {
                    // 場合によっては（Step2でアラームの設定）、選択されている計算方法線を表示する。それ以外は表示しない。
                    continue;
                }

                var standardColor = graph.GetStandardColor(i);
                var s = graph.AddLineSeries(g.XValueList, g.YValueList, standardColor);
                s.Title = g.SerName;
                s.ShowInLegend = true;
                // グラフ自体は若干ぼんやりしていたので、少し強調するために線の幅を指定。
                s.LinePen.Width = 3;
            }

            // The bottom of Y is fixed at 0 and the top is then set by AdjustMax from the drawn
            // data, in place of the 0 to 100 range from InitGraph.
            graph.YAxis.Automatic = false;
            graph.YAxis.Minimum = 0;
            graph.YAxis.AdjustMax(0.05, 0);

            // The width is recalculated because the chart may have been resized since InitGraph,
            // and SetItems runs after the series are added because it takes them from the chart.
            legendView.Width = CalcLegendWidth(graph);
            legendView.SetItems(graph);
        }

        public static int CalcLegendWidth(TChartEx graph)
        {
            int minWidth = 100;
            if (graph.Width <= 0)
            {
                return minWidth;
            }

            // Example: width 500 gives 200, while width 200 gives 80, which is raised to the 100
            // minimum.
            return Math.Max((graph.Width * 0.4).ToInt(), minWidth);
        }

        public static void HighlightingSeries(TChartEx graph, LegendView legendView, Series s)
        {
            // Width 3 is the normal width used by DrawGraph, so highlighting a new series also
            // returns the previous one to normal.
            foreach (FastLine ser in graph.Series)
            {
                // 選択したシリーズだけ線の幅を太くして強調する。
                ser.LinePen.Width = s == ser ? 6 : 3;
            }

            // LegendViewにもハイライト処理を反映するよう指示
            legendView.SetItems(graph, List.New(s));
        }

        private static string ResStr(int no)
        {
            // Strings are looked up by this class's name and a number.
            return ViewerPlugin.ResStr.Get("AlarmGraphController", no);
        }

        #endregion Public Method

        #endregion Function
    }
}
