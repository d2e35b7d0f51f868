/*
 * Shows a grid of per-machine load percentages by date and a chart of monthly times and
 * potentials, for either all machines or the one picked in the grid. Draw pulls the load data from
 * Seq. With refreshData it rebuilds the grid rows and resets the chart first, then fills the cells
 * and redraws the series. Edits to the operation-days row or the operating-rate column are written
 * into Seq's current rate config and reported through CtrlChange. Row selection and the
 * all/selected radio box go through editor.Update, and the editor's CtlToConfig handler redraws.
 * Seq must be assigned before Draw, Init or any grid event runs.
 */
using Ralvero.Common;
using Ralvero.Common.Data;
using Ralvero.Common.Data.EPPlus;
using Ralvero.Common.UI;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Controls;
using GalleVio;
using OfficeOpenXml;
using OfficeOpenXml.Drawing;
using Steema.TeeChart.Styles;
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using static System.Drawing.ColorMixIn;
using static Ralvero.Common.Data.KeyValuePairMixIn;
using static Ralvero.Common.Data.ObjectMixIn;
using static EvlaTix.KMLib.Controls.TChartExMixIn;
using static EvlaTix.KMLib.OperationTypeMixIn;
using static System.Windows.Forms.DataGridViewAutoSizeColumnsMode;
using static System.Windows.Forms.DataGridViewAutoSizeRowsMode;
using static System.Windows.Forms.MessageBoxButtons;
using static System.Windows.Forms.MessageBoxIcon;

namespace EvlaTix.AutomaticProductionLoadForecastPlugin.LoadDistribute.Controls
{
    public partial class LoadCtrl : UserControl, ILoadDistributeCtrlBase
    {
        #region Static
        /// <summary>
        /// Looks up a localized string by number in the "LoadCtrl" section of the plugin's resource
        /// table; the constructor, the chart titles and the labels all go through this.
        /// </summary>
        private static string ResStr(int no)
        {
            return ViewerPlugin.ResStr.Get("LoadCtrl", no);
        }
        #endregion

        #region Prop
        /// <summary>
        /// McId of the machine row last selected in the grid; empty means no machine is selected.
        /// Draw(true) clears it, and the selected-only chart then shows empty data.
        /// </summary>
        public string SelectedMcId { get; set; } = "";

        /// <summary>
        /// DateTime -> Column
        ///   Key：作業予定日
        ///   Value: 作業予定日に対応するデータグリッドビューのColumn
        /// </summary>
        private Dictionary<DateTime, DataGridViewColumn> DateColumnList { get; } = new Dictionary<DateTime, DataGridViewColumn>();

        /// <summary>
        /// Number of fixed rows above the machine rows. InitDgv creates exactly this many (one),
        /// and IsEditableCell treats rows from this index on as machine rows.
        /// </summary>
        private readonly int HeaderCount = 1;

        /// <summary>
        /// Not assigned anywhere in this class, so it keeps the default 0: the single header row
        /// that InitDgv creates, whose date cells hold the operation days.
        /// </summary>
        private readonly int OperationDaysRowIndex;
        /// <summary>
        /// True charts the total of all machines; false charts only SelectedMcId. It is copied to
        /// and from bolGraphIsAll by the editor handlers.
        /// </summary>
        private bool GraphIsAll { get; set; } = true;

        /// <summary>
        /// Starts with an empty handler so it can be raised without a null check; it is raised
        /// after each accepted cell edit.
        /// </summary>
        public event EventHandler CtrlChange = (sender, e) => { };

        /// <summary>
        /// Builds a new list on every get: the six location/name columns, without clmOpeRate. It
        /// drives column-visibility settings, the header span width (6) and the read-only setup.
        /// </summary>
        List<DataGridViewColumn> AutoResizeColIndex
        {
            get
            {
                return new List<DataGridViewColumn>
                {
                    clmBuilding, clmCompany, clmCountry, clmEqName, clmFactory, clmLineName,
                };
            }
        }
        #endregion

        #region コンストラクタ
        public LoadCtrl()
        {
            // The designer sets placeholder texts; they are replaced right after with localized
            // strings.
            this.InitializeComponent();

            clmCountry.HeaderText = ResStr(1);
            clmCompany.HeaderText = ResStr(2);
            clmFactory.HeaderText = ResStr(3);
            clmBuilding.HeaderText = ResStr(4);
            clmLineName.HeaderText = ResStr(5);
            clmEqName.HeaderText = ResStr(6);
            btnColumnVisibleConfig.Text = ResStr(7);
            clmOpeRate.HeaderText = ResStr(13);
            bolGraphIsAll.FalseText = ResStr(14);
            bolGraphIsAll.TrueText = ResStr(15);
            label1.Text = ResStr(16);
        }

        LoadOperationRateConfig CurrentConfig
        {
            get
            {
                // Reads through Seq each time, so edits land in whichever rate config Seq
                // currently holds.
                return Seq.CurrentRateConfig;
            }
        }

        /// <summary>
        /// 情報保持クラスとのやり取り
        /// </summary>
        public LoadDistributeSeq Seq { get; set; }
        #endregion

        #region Method
        public void EditorUpdate(bool doCtrlToConfig)
        {
            // Passes the direction flag to the editor, which raises ConfigToCtl or CtlToConfig and
            // so syncs bolGraphIsAll with GraphIsAll.
            editor.Update(doCtrlToConfig);
        }

        public void ExcelOutPreProc()
        {
        }

        public void ExcelOutAfterProc()
        {
        }

        public void EXCELSheetAction(string name, string filePath)
        {
            // Reopens the workbook already written to filePath and saves it back to the same path,
            // adding the chart as a picture at the top of the named sheet.
            ExcelEPPlus.Write(filePath, filePath, false, null, (wb) =>
            {
                var sheet = wb.Sheets()[name];
                // Pushes the existing content down 16 rows to make room for the picture.
                sheet.InsertRow(1, 16);

                int row = 1;
                using (var image = GraphToBitmap())
                {
                    var pic = sheet.Drawings.AddPicture("graph", image);
                    // EPPlus positions are zero-based, so the picture starts at row index 0 and
                    // ends at index 15 (row + 14), which covers the 16 inserted rows.
                    pic.SetPosition(row - 1, 0, 0, 0);
                    pic.To.Row = row + 14;

                    pic.AdjustPositionAndSize();
                }
            });
        }

        /// <summary>
        /// Renders the chart at a fixed 1364x316 size, so the exported image does not depend on the
        /// current window size, and returns a bitmap the caller must dispose.
        /// </summary>
        private Bitmap GraphToBitmap()
        {
            var defDock = pnlGraph.Dock;
            var defSize = pnlGraph.Size;

            try
            {
                // Undocking is needed, because a docked panel would ignore the explicit size.
                pnlGraph.Dock = DockStyle.None;
                pnlGraph.Size = new Size(1364, 316);

                var chart = this.graph.Chart;
                // Copies the control's size into the chart model before refreshing, so the bitmap
                // is drawn at the export size.
                chart.Width = graph.Width;
                chart.Height = graph.Height;
                pnlGraph.Refresh();
                return this.graph.CreateBitmapForPrint(1, 1);
            }
            finally
            {
                // Runs even if creating the bitmap throws, so the on-screen layout is always put
                // back.
                pnlGraph.Dock = defDock;
                pnlGraph.Size = defSize;
                pnlGraph.Refresh();                
            }
        }

        /// <summary>
        /// Exposes the grid to the code that uses this control through ILoadDistributeCtrlBase.
        /// </summary>
        public DataGridViewEx DataDgv
        {
            get { return dgv; }
        }

        /// <summary>
        /// 画面表示処理
        /// </summary>
        public void Draw(bool refreshData)
        {
            // Before any search the grid is hidden and nothing else is drawn.
            dgv.Visible = Seq.DataSearched;
            if (Seq.DataSearched.Not()) return;

            var data = Seq.GetLoadData();
            if (refreshData)
            {
                // A full refresh drops the machine selection and goes back to the all-machines
                // chart. The grid rows and the chart setup are then rebuilt from the new data.
                SelectedMcId = "";
                GraphIsAll = true;
                InitDgv(data);
                GraphInit();
            }


            // Any location column with no saved visibility entry is added as visible, so the
            // indexer on the next line never meets a missing key.
            foreach(var item in AutoResizeColIndex)
            {
                if(Seq.CurrentConfig.LoadVisibleColList2.ContainsKey(item.Name) == false)
                {
                    Seq.CurrentConfig.LoadVisibleColList2[item.Name] = true;
                }
            }            
            AutoResizeColIndex.ForEach(x => x.Visible = Seq.CurrentConfig.LoadVisibleColList2[x.Name]);

            // The selected-machine label only matters in selected-only mode. When nothing is
            // selected, or the id is no longer in CurrentMcInfo, ResStr(10) is shown in place of
            // the name.
            lblSelectionMc.Visible = GraphIsAll.Not();
            var currentMc = SelectedMcId.IsNullOrEmpty() ? null : Seq.CurrentMcInfo.FirstOrDefault(x => x.McId.Equals(SelectedMcId));
            lblSelectionMc.Text = String.Format(ResStr(9), currentMc?.Name ?? ResStr(10));

            // Grid first, then chart; both use the same data snapshot.
            DrawDgvData(data);
            DrawGraph(data);

            this.CurrentData = data;

            this.graph.Refresh();
        }

        LoadDataList CurrentData { get; set; }

        /// <summary>
        /// コントロール表示処理
        /// </summary>
        public void Init()
        {
            // Pushes the stored state into the controls (false means config to control) without
            // reading the controls back.
            editor.Update(false);
        }
        #endregion
         
        #region 直接制御するための関数
        Color CompGraphColor
        {
            get { return Color.DodgerBlue; }
        }

        Color RemainGraphColor
        {
            get { return Color.Orange; }
        }

        Color ProcessGraphColor
        {
            // Reuses the color that OperationType.CompleteActive uses in other charts.
            get { return OperationType.CompleteActive.GraphColor(); }
        }

        /// <summary>
        /// Adds three bar series with one bar slot per date at x = 0..n-1. A month missing from a
        /// dictionary is drawn as 0.
        /// </summary>
        void AddBarGraph(List<DateTime> dateList, List<string> dateLbl, LoadGraphData graphData)
        {
            var processTimeData = new List<double>();
            var remainTimeData = new List<double>();
            var compTimeData = new List<double>();

            foreach (var dt in dateList)
            {
                processTimeData.Add(graphData.MonthProcessTime.ValueOrDefault(dt, 0));
                remainTimeData.Add(graphData.MonthRemainCycleTime.ValueOrDefault(dt, 0));
                compTimeData.Add(graphData.MonthCompCycleTime.ValueOrDefault(dt, 0));
            }

            // For three dates this is [0,1,2]; the axis labels come from dateLbl on the first
            // series only.
            var dataIndex = dateList.Indexes().Select(x => x).ToList();
            var compBarGraph = graph.AddBarSeries(dataIndex, compTimeData, dateLbl, CompGraphColor);
            compBarGraph.Pen.Transparency = 100;
            compBarGraph.Title = ResStr(21);
            compBarGraph.ShowInLegend = true;
            compBarGraph.BarWidthPercent = 60;
            compBarGraph.MultiBar = MultiBars.Stacked;

            var remainBarGraph = graph.AddBarSeries(dataIndex, remainTimeData, new List<string>(), RemainGraphColor);
            remainBarGraph.Pen.Transparency = 100;
            remainBarGraph.Title = ResStr(22);
            remainBarGraph.ShowInLegend = true;
            remainBarGraph.BarWidthPercent = 60;
            remainBarGraph.MultiBar = MultiBars.Stacked;

            var workBarGraph = graph.AddBarSeries(dataIndex, processTimeData, new List<string>(), ProcessGraphColor);
            workBarGraph.Pen.Transparency = 100;
            workBarGraph.Title = ResStr(17);
            workBarGraph.ShowInLegend = true;
            workBarGraph.BarWidthPercent = 60;
            workBarGraph.MultiBar = MultiBars.Stacked;

            // Completed and remaining cycle time share stack group 0 and form one stacked bar.
            // Processing time is in group 1, so each month shows two bars side by side.
            remainBarGraph.StackGroup = 0;
            compBarGraph.StackGroup = 0;
            workBarGraph.StackGroup = 1;
        }

        /// <summary>
        /// Adds one line series at the same x positions as the bars. Every date in dateList must be
        /// a key of graphData, because the indexer throws KeyNotFoundException for a missing key.
        /// </summary>
        void AddLineGraph(List<DateTime> dateList, Color color, Dictionary<DateTime, double> graphData, string graphName)
        {
            var data = new List<double>();
            foreach (var dt in dateList)
            {
                var value = graphData[dt];
                data.Add(value);
            }

            var graph = this.graph.AddLineAndPointsSeries(dateList.Indexes().ToList(), data, color);
            graph.Title = graphName;
            graph.LinePen.Width = 2;
            graph.ShowInLegend = true;
        }
        #endregion

        #region イベント

        private void btnColumnVisibleConfig_Click(object sender, EventArgs e)
        {

            // Lets the user toggle the six location columns, then saves each column's Visible
            // state into LoadVisibleColList2 and redraws without rebuilding rows.
            dgv.SelectColumnVisible(this.AutoResizeColIndex);
            
            foreach (var item in AutoResizeColIndex)
            {
                Seq.CurrentConfig.LoadVisibleColList2[item.Name] = dgv.Columns[item.Name]?.Visible ?? false;
            }

            this.Draw(false);
        }

        private void ctrl_Change(object sender, EventArgs e)
        {
            // Called when the radio box changes. The editor's CtlToConfig handler copies the value
            // into GraphIsAll and redraws.
            editor.Update();
        }

        private void dgv_CellValidated(object sender, DataGridViewCellEventArgs e)
        {
            // Only operation-day date cells in the header row and operating-rate cells on machine
            // rows are accepted; all other cells are ignored.
            if (IsEditableCell(e.RowIndex, e.ColumnIndex).Not()) return;

            if (e.ColumnIndex == clmOpeRate.Index)
            {
                var id = dgv.Rows[e.RowIndex].TagOrDefault<string>();
                if (id.IsNullOrEmpty()) return;


                // The rate is keyed by the row's McId; a value that cannot be read as a number is
                // stored as 0.85.
                CurrentConfig.McIdOpeRatePair[id] = dgv[e.ColumnIndex, e.RowIndex].AsNumeric().GetValue(0.85);                
            }
            else
            {
                // The date comes from the column Tag; a column without a DateTime tag yields
                // default(DateTime) and is skipped.
                var dt = dgv.Columns[e.ColumnIndex].TagOrDefault<DateTime>();
                if (dt.Equals(default(DateTime))) return;

                var s = dgv[e.ColumnIndex, e.RowIndex].AsNumeric().GetValue(LoadOperationRateConfig.DateOperationDefault);

                CurrentConfig.DateOperation[dt] = s;                
            }

            // Raised only after a value has been written to the config.
            this.CtrlChange(this, EventArgs.Empty);
        }

        private void dgv_SelectionChanged(object sender, EventArgs e)
        {
            if (dgv.SelectedCells.Count <= 0) return;            
            // Selecting a cell in the operation-days row keeps the current machine selection.
            if (dgv.SelectedCells[0].RowIndex.Equals(OperationDaysRowIndex)) return;
            var rowIndex = dgv.SelectedCells[0].RowIndex;

            var id = dgv.Rows[rowIndex].TagOrDefault<string>() ?? "";
            // Rows without a McId tag, and re-selecting the same machine, do nothing, which avoids
            // redundant editor updates and redraws.
            if (id.IsNullOrEmpty() || id.Equals(SelectedMcId)) return;
            this.SelectedMcId = id;

            editor.Update();
        }

        /// <summary>
        /// データグリッドビューの描画を行う。
        /// </summary>
        private void DrawDgvData(LoadDataList data)
        {
            // Rows are mapped to machines through their Tag; the untagged header row is skipped.
            // Every tagged id must exist in data, because data[id] is read directly.
            for (int rowIndex = 0; rowIndex < dgv.RowCount; rowIndex++)
            {
                var id = dgv.Rows[rowIndex].TagOrDefault<string>();
                if (id.IsNullOrEmpty()) continue;

                var items = data[id];

                foreach (var kv in this.DateColumnList)
                {
                    var (dt, clm) = kv;
                    // A date with no value reads as -1, and any value at or below 0 shows "-" with
                    // default colors. For example 63.25 shows "63.3%" on yellow.
                    var per = items.ValueOrDefault(dt, -1);
                    var cell = clm.Cell(rowIndex);

                    cell.Style.SetColors(Color.Empty, Color.Empty);
                    cell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter;

                    cell.Value = per <= 0 ? "-" : per.ToString("0.0") + "%";
                    if (per <= 0) continue;

                    var (backColor, foreColor) = GetLoadColor(per);
                    cell.Style.SetColors(foreColor, backColor);
                }

                var clmOperationRate = dgv[clmOpeRate, rowIndex].AsNumeric();
                // Machines with no stored rate show 0.85; the value is set with
                // LoadOperationRateConfig.RateRange as its range.
                var operationRate = CurrentConfig.McIdOpeRatePair.ValueOrDefault(id, 0.85);
                clmOperationRate.SetValue(operationRate, LoadOperationRateConfig.RateRange);                
            }

            DrawOperationDay();
        }

        /// <summary>
        /// グラフの描画を行う。
        /// </summary>
        private void DrawGraph(LoadDataList data)
        {        
            // Every series is removed and rebuilt on each draw, so the series order always matches
            // the Add calls below.
            graph.Series.Clear();


            var dateList = Seq.CreateDisplayDateList();
            List<string> dateLbl = dateList.Select(x => x.ToYYMM()).ToList();

            LoadGraphData graphData;
            if(GraphIsAll)
            {
                graphData = data.GetAllGraphData(dateList);
            }
            else
            {
                // With no selected machine the chart gets empty data for the same dates, so the
                // series and axis stay in place.
                graphData = SelectedMcId.IsNullOrEmpty() ? LoadGraphData.CreateEmptyData(dateList) : data[SelectedMcId].GraphData;
            }


            AddBarGraph(dateList, dateLbl, graphData);

            this.AddLineGraph(dateList, Color.CornflowerBlue, graphData.Potential20Day, ResStr(18));
            this.AddLineGraph(dateList, Color.OrangeRed, graphData.PotentialMaxDay, ResStr(19));
            this.AddLineGraph(dateList, Blend(Color.GreenYellow, Color.Black, 0.3), graphData.PotentialOpeDate, ResStr(20));

            // The x axis runs one slot past each end: for 12 months the bars sit at 0..11 and the
            // axis spans -1..12, so the edge bars are not clipped.
            graph.XAxis.Minimum = -1;
            graph.XAxis.Maximum = dateList.Count;
        }

        /// <summary>
        /// 稼働日データを描画する。
        /// </summary>
        private void DrawOperationDay()
        {
            foreach (var kv in DateColumnList)
            {
                var (dt, clm) = kv;

                // Fills the header row's date cells with the configured operation days for each
                // date, using that date's allowed day range and the input colors that mark the
                // cells as editable.
                var cell = clm.Cell(OperationDaysRowIndex);
                cell.Style.Format = "0";

                var cellAsNumeric = cell.AsNumeric();
                cellAsNumeric.SetValue(CurrentConfig.GetOperationDays(dt), CurrentConfig.DayRange(dt));
                cell.Style.BackColor = LoadDistributeSeq.DgvInputBackColor;
                cell.Style.ForeColor = LoadDistributeSeq.DgvInputForeColor;

            }
        }

        private void editor_ConfigToCtl(object sender, EventArgs e)
        {
            bolGraphIsAll.Value = GraphIsAll;
        }

        private void editor_CtlToConfig(object sender, EventArgs e)
        {
            // Reads the radio box into GraphIsAll and redraws without rebuilding the grid rows.
            this.GraphIsAll = bolGraphIsAll.Value;

            Draw(false);
        }

        /// <summary>
        /// 稼働率値を元に背景色と前景色を求める
        /// </summary>
        /// <param name="value">稼働率値(0 ～ 100)</param>
        /// <returns>背景色と前景色</returns>
        private (Color backColor, Color foreColor) GetLoadColor(double value)
        {
            // Thresholds are strict: above 70 is red, above 50 up to 70 is yellow, and 50 or less
            // is yellow-green. For example 70.0 is yellow and 50.0 is yellow-green. The text color
            // is derived from the background by BackToFore.
            var backColor = value
                .Switch()
                .Case(x => x > 70, Color.Red)
                .Case(x => x > 50, Color.Yellow)
                .Default(Color.YellowGreen);

            var foreColor = backColor.BackToFore();

            return (backColor, foreColor);
        }

        private void GraphInit()
        {
            // Sets fixed chart options once per full refresh. The x range is set later by
            // DrawGraph, and the y axis starts at 0 with an automatic maximum.
            graph.AddDummySeries();
            graph.XAxis.Automatic = false;
            graph.XAxis.Title.Text = "";

            graph.XAxis.MinorGrid.Visible = false;
            graph.XAxis.MinorTicks.Visible = false;

            graph.YAxis.AutomaticMinimum = false;
            graph.YAxis.AutomaticMaximum = true;
            graph.YAxis.Minimum = 0;
            graph.YAxis.MaximumOffset = 10;
            graph.YAxis.Title.Text = ResStr(11);

            graph.Panel.MarginRight = 10;

            graph.Legend.Visible = true;
            graph.Legend.Alignment = Steema.TeeChart.LegendAlignments.Top;
            graph.Legend.Font.Size = 9;
            graph.Legend.Shadow.Visible = false;

            graph.Refresh();
        }

        private void InitDgv(LoadDataList data)
        {
            // Only machines present in data get a row, ordered by MachineInfo.CompareMachineInfo.
            var mcIdList = data.Keys.ToList();                       
            var infoList = Seq.CurrentMcInfo.Where(x => mcIdList.Any(y => x.McId.Equals(y))).ToList();
            infoList.Sort(MachineInfo.CompareMachineInfo);


            dgv.Rows.Clear();
            
            // DateColumnList is handed to Seq.InitializeColumn together with the grid, and the
            // later loops read the date columns from it.
            Seq.InitializeColumn(DateColumnList, dgv, false, 100, "");

            // Rows were just cleared, so this creates only the header row(s) before any machine
            // row.
            dgv.RowCount = HeaderCount;            
            for (int index = 0; index < dgv.RowCount; index++)
            {
                // The header label spans the six location columns and is right-aligned next to the
                // date cells. The operating-rate cell in the header row is blank and read-only.
                dgv[clmCountry , index].SetSpan(this.AutoResizeColIndex.Count, 1, ContentAlignment.MiddleRight);
                dgv[clmCountry, index].Value = ResStr(12);

                dgv[clmOpeRate, index].AsNumeric().CanInputText = true;
                dgv[clmOpeRate , index].AsNumeric().Value = "";
                dgv[clmOpeRate, index].AsNumeric().SetReadOnly(true);
            }
            // Frozen so the operation-days row stays visible while machine rows scroll.
            dgv.Rows[0].Frozen = true;
            
            foreach (var item in infoList)
            {
                var rowIndex = dgv.Rows.Add();
                var row = dgv.Rows[rowIndex];
                // The McId tag is how the cell, selection and draw handlers map a row back to its
                // machine.
                row.Tag = item.McId;
                row.Cell(clmCountry).Value = item.Country;
                row.Cell(clmCompany).Value = item.Company;
                row.Cell(clmFactory).Value = item.Factory;
                row.Cell(clmBuilding).Value = item.Building;
                row.Cell(clmLineName).Value = item.LineName;
                row.Cell(clmEqName).Value = item.Name;                
            }

            // Sorting is turned off for all columns, so rows cannot be reordered away from the
            // fixed header row at OperationDaysRowIndex.
            foreach (var item in dgv.Columns) ((DataGridViewColumn)item).SortMode = DataGridViewColumnSortMode.NotSortable;


            foreach (var kv in this.DateColumnList)
            {
                // Date cells in the operation-days row become numeric cells with integer format,
                // so they can take day counts.
                dgv[kv.Value, this.OperationDaysRowIndex] = new DataGridViewNumericCell { Style = { Format = "0" } };
            }

            LoadDistributeCtrlMixin.SetDgvReadOnly(this.dgv, this.AutoResizeColIndex, this.DateColumnList, this.clmOpeRate, 0);
            
            dgv.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells);
            dgv.AutoResizeRows(DataGridViewAutoSizeRowsMode.AllCells);
        }

        /// <summary>
        /// 入力可能なセルかを判定する。
        /// </summary>
        /// <remarks>
        /// 入力可能なセル：稼働日の行の日付セル、稼働率のセル
        /// </remarks>
        private bool IsEditableCell(int rowIndex, int clmIndex)
        {
            // The first case is a date cell in the operation-days row; the second is an
            // operating-rate cell on any row past the header rows.
            if(rowIndex == this.OperationDaysRowIndex && this.DateColumnList.Any(x => (x.Value.Index == clmIndex)))
            {
                return true;
            }
            if(clmIndex == clmOpeRate.Index && rowIndex >= this.HeaderCount)
            {
                return true;
            }
            return false;
        }
        #endregion
    }
}
