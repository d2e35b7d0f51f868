/*
 * Shows one month of load-distribution results as a chart. RefreshCtrl loads the month list and
 * the sorted machine list and picks a starting month. Draw fetches graph data from Seq for
 * TargetMonth, and DrawGraph rebuilds every series from it. The month combo, the all/individual
 * switch and the previous/next machine buttons all call editor.Update. Its CtlToConfig handler
 * copies the control values into IsAll and TargetMonth and calls Draw(false), and ConfigToCtl
 * pushes those values back into the controls. Init sets the axes once, and after that DrawGraph
 * only replaces the series.
 */
using static EvlaTix.AutomaticProductionLoadForecastPlugin.ViewerPlugin;
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Linq;
using System.Windows.Forms;
using Ralvero.Common.Data;
using Ralvero.Common.Data.EPPlus;
using Ralvero.Common.UI;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Controls;
using GalleVio;
using Steema.TeeChart.Styles;
using ExcelLineChartSerie = OfficeOpenXml.Drawing.Chart.ExcelLineChartSerie;

namespace EvlaTix.AutomaticProductionLoadForecastPlugin.LoadDistribute.Controls
{
    public partial class ResultsGraphCtrl : UserControl, ILoadDistributeCtrlBase
    {
        /// <summary>
        /// Empty until RefreshCtrl takes the first machine of the sorted list; after that only
        /// ToNextMc changes it.
        /// </summary>
        private string SelectionMcId { get; set; } = "";
        /// <summary>
        /// True shows all machines, and Draw then hides both machine-navigation rows.
        /// </summary>
        private bool IsAll { get; set; } = true;

        /// <summary>
        /// Sorted by MachineInfo.CompareMachineInfo in RefreshCtrl, and ToNextMc steps through it
        /// by index.
        /// </summary>
        private List<MachineInfo> McList { get; set; } = new List<MachineInfo>();


        public ResultsGraphCtrl()
        {
            InitializeComponent();
            // Replaces the texts set in InitializeComponent with resource strings, so this must
            // stay after that call.
            bolTargetMcAll.FalseText = ResStr(17);
            bolTargetMcAll.TrueText = ResStr(18);
            label2.Text = ResStr(19);
            label1.Text = ResStr(20);
            label3.Text = ResStr(21);
        }



        /// <summary>
        /// Set in RefreshCtrl to the first day of the current month when that month is listed,
        /// otherwise to the median of the listed months.
        /// </summary>
        private DateTime TargetMonth { get; set; }


        public void Init()
        {
            InitGraph();
        }
        public LoadDistributeSeq Seq { get; set; }

        /// <summary>
        /// With refreshData true, the lists are reloaded and the selection is reset to all
        /// machines; with false, the current choices are kept. The graph data is fetched again from
        /// Seq on every call.
        /// </summary>
        public void Draw(bool refreshData)
        {
            if (refreshData) RefreshCtrl();
            CurrentGraphData = Seq.GetResultGraphData(TargetMonth);

            lpTargetMc.Visible = IsAll.Not();
            pnlTargetMc.Visible = IsAll.Not();
            var targetMc = McList.FirstOrDefault(x => x.McId.Equals(SelectionMcId));
            // When no machine matches SelectionMcId, for example because the list is empty,
            // resource fallback texts are shown.
            lblMcName.Text = targetMc?.Name ?? ResStr(1);
            lblTargetMcName.Text = targetMc?.ToDisplayString(" , ") ?? ResStr(2);

            DrawGraph();
            // Passes false for doCtrlToConfig, so control values are not copied back, since
            // CtlToConfig would call Draw again.
            editor.Update(false);
        }

        private ResultGraphData CurrentGraphData { get; set; }

        /// <summary>
        /// This control has no data grid.
        /// </summary>
        public DataGridViewEx DataDgv => null;


        public event EventHandler CtrlChange;

        public void EditorUpdate(bool doCtrlToConfig)
        {
            editor.Update(doCtrlToConfig);
        }

        public void ExcelOutPreProc()
        {
        }

        public void ExcelOutAfterProc()
        {
        }

        /// <summary>
        /// Reads and writes the same filePath and only adds a worksheet named name that prints on
        /// one page; no chart data is written here.
        /// </summary>
        public void EXCELSheetAction(string name, string filePath)
        {
            ExcelEPPlus.Write(filePath, filePath, false, null, (wb) =>
            {
                var resultGraphPage = wb.Worksheets.Add(name);

                //プリンタサイズ
                resultGraphPage.PrinterSettings.FitToPage = true; // fit to the page
                resultGraphPage.PrinterSettings.FitToHeight = 1; // fit to one physical height
                resultGraphPage.PrinterSettings.FitToWidth = 1; // fit to one physical width
            });
        }

        private static void SetExcelLineProp(ExcelLineChartSerie line1, Color color, string title)
        {
            line1.LineColor = color;
            line1.LineWidth = 3;
            line1.Fill.Color = color;
            line1.MarkerLineColor = Color.Black;
            line1.Header = title;
        }


        protected virtual void OnCtrlChange()
        {
            CtrlChange?.Invoke(this, EventArgs.Empty);
        }

        private void editor_ConfigToCtl(object sender, EventArgs e)
        {
            //  ^^ 設定した内容をダイアログに渡す．
            bolTargetMcAll.Value = IsAll;
            // Matches a DateTime against the combo items that RefreshCtrl filled from the display
            // month list.
            cboMonth.SelectItem(TargetMonth);
        }

        private void editor_CtlToConfig(object sender, EventArgs e)
        {
            //  ^^ ダイアログで選択した内容を設定に適用するためのイベントハンドラ．
            IsAll = bolTargetMcAll.Value;
            TargetMonth = cboMonth.SelectedItem<DateTime>();
            Draw(false);
        }

        private void InitGraph()
        {
            graph.AddDummySeries();

            graph.YAxis.Title.Text = ResStr(9);
            graph.YAxis.AutomaticMinimum = false;
            // The minimum stays at 0 while the maximum follows the data, and MaximumOffset leaves
            // room above the highest point.
            graph.YAxis.AutomaticMaximum = true;
            graph.YAxis.Minimum = 0;
            graph.YAxis.MaximumOffset = 10;

            graph.Y2Axis.Title.Text = ResStr(10);
            graph.Y2Axis.AutomaticMinimum = false;
            graph.Y2Axis.AutomaticMaximum = true;
            graph.Y2Axis.Minimum = 0;
            graph.Y2Axis.MaximumOffset = 10;
            // The right axis carries bar1 and the two horizontal reference lines.
            graph.Y2Axis.Visible = true;

            graph.XAxis.Automatic = true;
            graph.XAxis.MaximumOffset = 10;
            graph.XAxis.MinimumOffset = 10;
            graph.XAxis.Labels.Font.Name = "Meiryo";

            graph.Legend.Visible = true;
            graph.Legend.Alignment = Steema.TeeChart.LegendAlignments.Top;
            graph.Legend.Font.Size = 9;
            graph.Legend.Shadow.Visible = false;
            
            graph.Refresh();

        }

        private void DrawGraph()
        {
            graph.Series.Clear();

            // chartData is keyed by day. The x positions come from keys.Indexes() instead of the
            // dates themselves, so the days are evenly spaced and labelled MM/dd.
            var strDayList = Seq.GetMonthDayList(TargetMonth);
            var chartData = CurrentGraphData.CalcDrawGraphData(IsAll, SelectionMcId, strDayList);
            var datas = chartData.Values.ToList();
            var keys = chartData.Keys.ToList();
            var lables = keys.Select(x => x.ToString("MM/dd")).ToList();
            var indexes = keys.Indexes().ToList();


            var bar1 = graph.AddBarSeries(indexes, datas.Select(x => x.ProcessTime).ToList(), lables,
                OperationType.Process.GraphColor());
            // The process-time bars use the right axis, while the area and the two sum lines stay
            // on the left axis.
            bar1.VertAxis = VerticalAxis.Right;
            bar1.Pen.Transparency = 100;
            bar1.BarWidthPercent = 80;
            bar1.Title = ResStr(11);

            var area1 = graph.AddAreaSeries(indexes, datas.Select(x => x.McCapacitySum).ToList(), Color.CornflowerBlue);
            area1.Title = ResStr(12);
            area1.Transparency = 70;

            var line1 = graph.AddLineAndPointsSeries(indexes, datas.Select(x => x.ProcessTimeSum).ToList(),
                    OperationTypeColorMixIn.GraphColor(OperationType.Process).Blend(
                    Color.Black, 0.3));
            line1.Title = ResStr(13);
            SetLineProp(line1, false, DashStyle.Solid);

            var line2 = graph.AddLineAndPointsSeries(indexes, datas.Select(x => x.LoadSum).ToList(),
                    Color.Orange);
            line2.Title = ResStr(14);
            SetLineProp(line2, false, DashStyle.Dash);

            // A two-point series from the lowest to the highest index draws a flat line at
            // McCapacity across the whole chart.
            var target = new List<int> { indexes.Min(), indexes.Max() };
            var lstOne = graph.AddLineAndPointsSeries(target,
                new List<double> { chartData.McCapacity, chartData.McCapacity }, Color.RoyalBlue);
            lstOne.Title = ResStr(15);
            SetLineProp(lstOne, true, DashStyle.Dot);


            var lstTwo = graph.AddLineAndPointsSeries(target,
                new List<double> { chartData.TargetProcessTime, chartData.TargetProcessTime },
                Color.Red);
            lstTwo.Title = ResStr(16);
            SetLineProp(lstTwo, true, DashStyle.Dot);


            graph.Series.ToList().ForEach(x => x.ShowInLegend = true);

            // AdjustDiv(10) runs between two Refresh calls, after the axes have taken their
            // automatic maxima from the new series, and the second Refresh redraws with the
            // adjusted divisions.
            graph.Refresh();
            graph.YAxis.AdjustDiv(10);
            graph.Y2Axis.AdjustDiv(10);
            graph.Refresh();
        }

        private void SetLineProp(Line line, bool useY2, DashStyle dStyle)
        {
            line.Pointer.Visible = false;
            // Without useY2, the line keeps its default vertical axis.
            if (useY2) line.VertAxis = VerticalAxis.Right;
            line.LinePen.Style = dStyle;
            line.LinePen.Width = 3;
        }

        private void RefreshCtrl()
        {
            var dispMonthList = Seq.CreateDisplayDateList();
            var allMcInfo = Seq.CurrentMcInfo.ToList();
            allMcInfo.Sort(MachineInfo.CompareMachineInfo);
            McList = allMcInfo;
            cboMonth.Items.Set(dispMonthList, x => x.ToYYYYMM(false));
            SelectionMcId = McList.FirstOrDefault()?.McId ?? "";

            //====================================================
            //  初期表示月を要求する。
            IsAll = true;
            var now = DateTime.Now;
            // The current month is chosen only if it appears in the display list; otherwise Median
            // picks a month from that list.
            if (dispMonthList.Any(x => x.Year.Equals(now.Year) && x.Month.Equals(now.Month)))
            {
                TargetMonth = new DateTime(now.Year, now.Month, 1);
                return;
            }

            TargetMonth = dispMonthList.Median();
        }

        #region Event handler

        private void ctrl_change(object sender, EventArgs e)
        {
            editor.Update();
        }

        /// <summary>
        /// Moves the selection with wrap-around and returns false when the list is empty or the
        /// selection does not change. Example with 3 machines: from index 2 going next gives 3,
        /// which is out of range, so it wraps to 0. From index 0 going back gives -1, which becomes
        /// the last index. An unmatched id has index -1, so next gives 0.
        /// </summary>
        private bool ToNextMc(bool toNext)
        {
            var preMcId = SelectionMcId;
            var mc = McList;
            if (mc.Count == 0) return false;
            var index = mc.FindIndex(x => x.McId == SelectionMcId);
            var nextIndex = toNext ? index + 1 : index - 1;
            if (nextIndex < 0) nextIndex = mc.LastIndex();
            if (mc.ContainsIndex(nextIndex).Not()) nextIndex = 0;
            var newMcId = mc[nextIndex].McId;
            // With a single machine, the new index lands on the same id, so the caller skips the
            // redraw.
            if (newMcId == preMcId) return false;
            SelectionMcId = newMcId;
            return true;
        }
        #endregion
        private void btnPrevMc_Click(object sender, EventArgs e)
        {
            if (ToNextMc(false).Not()) return;
            editor.Update();
        }

        private void btnNextMc_Click(object sender, EventArgs e)
        {
            if (ToNextMc(true).Not()) return;
            editor.Update();
        }

        /// <summary>
        /// Looks up the numbered string under the "ResultsGraphCtrl" key of the plugin resources.
        /// </summary>
        private static string ResStr(int no) => ViewerPlugin.ResStr.Get("ResultsGraphCtrl", no);
    }
}
