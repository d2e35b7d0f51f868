/*
 * Lists items for the selected graph type as rows of horizontal bar cells, with an optional alarm
 * graph below, and passes the chosen row on to the next step. Draw runs inside a progress call.
 * When asked, it first reloads CurrentData from Seq. It then sizes the grid to CurrentValues, sets
 * headers from ItemHeader and ValueHeader, shows columns through RefreshClm, fills and scales the
 * bars, reapplies the sort and draws the graph if AlarmGraphEnabled. SelectedInfo is shared state,
 * kept by the selection handler from each row's Tag. MoveNextVerification writes it into
 * Seq.Config and builds Step3GraphInfo from it. GetStepCtrlConfig and SetStepCtrlConfig save and
 * restore the selection by its display string.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KaizenApp.Enums;
using EvlaTix.KaizenApp.ShareConfig;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Controls;
using EvlaTix.KMVL.KaizenApps;
using GalleVio;
using Steema.TeeChart;
using Steema.TeeChart.Drawing;
using Steema.TeeChart.Styles;
using ResString = Ralvero.Common.ResString;

#region UsingStatement
#endregion

namespace EvlaTix.KaizenApp.Controls
{
    internal class Step2CCtrl : StepCtrlBase
    {
        #region Constructor
        /// <summary>
        /// InitializeComponent must run first because it creates the labels, columns and chart used
        /// here. The lines after it replace the design-time texts with resource strings and
        /// override every chart text font name with ResString.FontName.
        /// </summary>
        public Step2CCtrl()
        {
            InitializeComponent();

            SetColumnStyle(dgv);

            lblHeader2.Text = ResStr(11);
            lblHeader1.Text = ResStr(12);
            colName.HeaderText = ResStr(13);
            colTime.HeaderText = ResStr(14);
            Graph.Axes.Bottom.Labels.Font.Name = ResString.FontName;
            Graph.Axes.Bottom.Title.Font.Name = ResString.FontName;
            Graph.Axes.Depth.Labels.Font.Name = ResString.FontName;
            Graph.Axes.Depth.Title.Font.Name = ResString.FontName;
            Graph.Axes.DepthTop.Labels.Font.Name = ResString.FontName;
            Graph.Axes.DepthTop.Title.Font.Name = ResString.FontName;
            Graph.Axes.Left.Labels.Font.Name = ResString.FontName;
            Graph.Axes.Left.Title.Font.Name = ResString.FontName;
            Graph.Axes.Right.Labels.Font.Name = ResString.FontName;
            Graph.Axes.Right.Title.Font.Name = ResString.FontName;
            Graph.Axes.Top.Labels.Font.Name = ResString.FontName;
            Graph.Axes.Top.Title.Font.Name = ResString.FontName;
            Graph.Footer.Font.Name = ResString.FontName;
            Graph.Header.Font.Name = ResString.FontName;
            Graph.Legend.Font.Name = ResString.FontName;
            Graph.Legend.Title.Font.Name = ResString.FontName;
            Graph.SubFooter.Font.Name = ResString.FontName;
            Graph.SubHeader.Font.Name = ResString.FontName;
        }
        #endregion

        #region PrivateProperty

        /// <summary>
        /// Holds the GraphDataInfo from the selected row's Tag. A default value means nothing is
        /// selected, which Draw tests with Equals(default).
        /// </summary>
        private GraphDataInfo SelectedInfo { get; set; }
        /// <summary>
        /// Maps each item to its values. Key order gives row order before sorting, and value index
        /// j is shown in ValueClmList[j].
        /// </summary>
        private Dictionary<GraphDataInfo, List<double>> CurrentValues => CurrentData.CurrentValues;

        /// <summary>
        /// First needs at least one current machine. The result is true only for a machine whose
        /// major type is not IsMc while the graph type is WelderPotentialAlarm.
        /// </summary>
        private bool IsWelderPotential => !Seq.CurrentMcs.First().MajorType.IsMc() && SelectedGraphType.Equals(GraphDataType.WelderPotentialAlarm);

        /// <summary>
        /// False when there is no current machine.
        /// </summary>
        private bool IsCsvMachinery => CurrentMc?.MajorType.IsCsvGroup() ?? false;

        /// <summary>
        /// Replaced in place only by GetData, which runs when Draw is called with refreshGraphData
        /// true.
        /// </summary>
        private Step2CData CurrentData { get; set; } = new Step2CData();

        private MachineInfo CurrentMc => Seq.CurrentMcs.FirstOrDefault();

        private string SubProcessItemName => ResStr(24);

        /// <summary>
        /// Read from Config on every access, so each redraw follows the current setting.
        /// </summary>
        private GraphDataType SelectedGraphType => Config.DisplaySelectedGraphType;

        /// <summary>
        ///     ColumnのHeaderTextを設定します。
        /// </summary>
        private string ItemHeader
        {
            get
            {
                var mc = CurrentMc;
                // Alarm types split into CSV machines, welder machines and other machines. Once a
                // sub-process key, tool or pause reason is set in the config, ResStr(3) is shown
                // instead of the generic label. Any other graph type throws
                // ArgumentOutOfRangeException.
                switch (SelectedGraphType)
                {
                    case GraphDataType.TimeAlarm:
                    case GraphDataType.WelderPotentialAlarm:
                    case GraphDataType.TimeAlarmCsv:
                        if (!IsCsvMachinery)
                        {
                            if (mc.MajorType.IsWelderGroup() || mc.MajorType.Equals(MachineMajorType.ARCWELDER))
                            {
                                // ResStr(1) is a format string whose argument is the machine's
                                // program word.
                                return string.Format(ResStr(1), mc.MajorType.ProgramWord());
                            }

                            return !Seq.Config.ToolInfo.IsInvalid ? ResStr(3) : ResStr(2);
                        }
                        return !Seq.Config.SubProcessKey.IsInvalid ? ResStr(3) : SubProcessItemName;

                    case GraphDataType.CountAlarm:
                        return ResStr(4);

                    case GraphDataType.TimePauseReasonCode:
                    case GraphDataType.CountPauseReasonCode:
                    case GraphDataType.CountPauseReasonCodeCsv:
                        if (IsCsvMachinery)
                        {
                            return !Seq.Config.SubProcessKey.IsInvalid ? ResStr(3) : SubProcessItemName;
                        }
                        return !Seq.Config.PauseReasonInfo.IsInvalid ? ResStr(3) : ResStr(16);

                    case GraphDataType.StopActivationRate:
                    case GraphDataType.StopTimeRate:
                    case GraphDataType.StopCountRate:
                        return ResStr(18);

                    default: throw new ArgumentOutOfRangeException();
                }
            }
        }

        /// <summary>
        /// The grid that Excel output reads.
        /// </summary>
        public override DataGridViewEx OutputExcelDgv => dgv;

        /// <summary>
        /// Each access builds a new list in fixed order. Value position j of every item maps to
        /// element j, so value lists can hold at most four values.
        /// </summary>
        private List<DataGridViewHBarChartColumn> ValueClmList => new List<DataGridViewHBarChartColumn>
                                                                  {colTime, colValue2, colValue3, colVolume4};

        /// <summary>
        /// The three columns past colTime, whose visibility RefreshClm resets together.
        /// </summary>
        private List<DataGridViewHBarChartColumn> AddValueClmList => new List<DataGridViewHBarChartColumn>
                                                                     {colValue2, colValue3, colVolume4};

        /// <summary>
        /// Shown or hidden together at the end of Draw, following AlarmGraphEnabled.
        /// </summary>
        private List<Control> GraphCtrls => new List<Control>
                                            {pnlGraph, splitter};

        /// <summary>
        ///     ColumnのHeaderTextを設定します。
        /// </summary>
        private List<string> ValueHeader
        {
            get
            {
                var mc = CurrentMc;
                // Returns one header per value position. Draw indexes this list with the same j as
                // ValueClmList, so it must be at least as long as each value list. For example,
                // CountAlarm gives two headers, and a welder-group machine with
                // WelderPotentialAlarm gives four, filling all four columns.
                switch (SelectedGraphType)
                {
                    case GraphDataType.TimeAlarm:
                        if (mc.MajorType.IsWelderGroup())
                        {
                            return new List<string>{ResStr(5)};
                        }
                        return new List<string>
                               {
                                   IsCsvMachinery
                                       ? ResStr(25)
                                       : (Seq.Config.Step2BValueType == Step2BValueType.Average ? ResStr(27) : ResStr(6))
                               };
                    case GraphDataType.CountAlarm:
                        return new List<string>{ResStr(7), ResStr(23)};
                    case GraphDataType.WelderPotentialAlarm:
                    case GraphDataType.TimeAlarmCsv:
                        if (mc.MajorType.IsWelderGroup())
                        {
                            return new List<string>{ResStr(19), ResStr(20), ResStr(21), ResStr(22)};
                        }
                        return new List<string>{ResStr(15)};
                    case GraphDataType.TimePauseReasonCode:
                        return new List<string>{IsCsvMachinery ? ResStr(26) : ResStr(17)};
                    case GraphDataType.StopActivationRate:
                        return new List<string>{StopGraphValueTypeMixin.ValueName(Config.StopGraphValue, SelectedGraphType)};
                    case GraphDataType.StopTimeRate:
                    case GraphDataType.StopCountRate:
                    case GraphDataType.CountPauseReasonCode:
                    case GraphDataType.CountPauseReasonCodeCsv:
                        // The header is the graph type's linked data name with "[min]" appended.
                        return new List<string>{SelectedGraphType.LinkDataName() + "[min]"};
                    default: throw new ArgumentOutOfRangeException();
                }
            }
        }

        #endregion

        #region PublicMethod

        /// <summary>
        /// Nothing is moved here. This step's state reaches the config through MoveNextVerification
        /// and the step control config methods.
        /// </summary>
        public override void ConfigToCtl()
        {
        }

        public override void CtlToConfig()
        {
        }

        #endregion

        #region PrivateMethod

        /// <summary>
        /// Opens the kaizen menu on a right-click. It ignores clicks left of the first column,
        /// other buttons and the name column's header, and it does nothing unless
        /// CanConsiderKaizenFromButton is true. Headers of the value columns still open the menu.
        /// </summary>
        private void dgv_CellMouseClick(object sender, DataGridViewCellMouseEventArgs e)
        {
            if (e.ColumnIndex < 0)
            {
                return;
            }
            if (e.Button != MouseButtons.Right)
            {
                return;
            }
            if (e.ColumnIndex == colName.Index && e.RowIndex < 0)
            {
                return;
            }
            if (CanConsiderKaizenFromButton.Not())
            {
                return;
            }

            Seq.ShowKaizenConsiderMenu(CurrentMc);
        }

        /// <summary>
        /// A double-click on a data cell advances to the next view, but only while a valid cell is
        /// selected.
        /// </summary>
        private void dgv_CellMouseDoubleClick(object sender, DataGridViewCellMouseEventArgs e)
        {
            if (e.RowIndex < 0 || e.ColumnIndex < 0)
            {
                return;
            }

            if (dgv.SelectedCells.Count < 1)
            {
                return;
            }

            if (dgv.SelectedCells[0].RowIndex < 0 || dgv.SelectedCells[0].ColumnIndex < 0)
            {
                return;
            }
            OnToNextView();
        }

        /// <summary>
        /// An empty or header-only selection returns early, so SelectedInfo keeps its previous
        /// value.
        /// </summary>
        private void dgv_SelectionChanged(object sender, EventArgs e)
        {
            if (dgv.SelectedCells.Count < 1)
            {
                return;
            }

            if (dgv.SelectedCells[0].RowIndex < 0 || dgv.SelectedCells[0].ColumnIndex < 0)
            {
                return;
            }

            SelectedInfo = dgv.Rows[dgv.SelectedCells[0].RowIndex].TagOrDefault<GraphDataInfo>();
        }

        /// <summary>
        /// The selection handler does not reset SelectedInfo when the selection becomes empty, so
        /// this method clears both the stored item and the grid selection.
        /// </summary>
        private void DgvClearSelection()
        {
            SelectedInfo = default(GraphDataInfo);
            dgv.ClearSelection();
        }

        /// <summary>
        /// On refresh, the data is reloaded and the sort resets to colTime descending. Otherwise
        /// the grid's current sort column and order are kept and reapplied after the cells are
        /// rewritten in key order.
        /// </summary>
        public override void Draw(bool refreshGraphData = false)
        {
            Skin.Progress(ResStr(8), () =>
                                     {
                                         DataGridViewColumn sortClm;
                                         SortOrder          order;

                                         if (refreshGraphData)
                                         {
                                             GetData();
                                             sortClm = colTime;
                                             order   = SortOrder.Descending;
                                         }
                                         else
                                         {
                                             sortClm = dgv.SortedColumn;
                                             order   = dgv.SortOrder;
                                         }

                                         // Rows are created before filling so that row i can be
                                         // matched to the i-th key of CurrentValues.
                                         dgv.RowCount    = CurrentValues.Count;
                                         colName.HeaderText = ItemHeader;

                                         //dgvの状態を初期化
                                         RefreshClm();

                                         // colTime gets a fill weight of 100 when it is the only
                                         // visible value column, and 50 like the others when more
                                         // are shown. For example, welder potential data with four
                                         // visible columns gives each a weight of 50.
                                         colTime.FillWeight = ValueClmList.Count(x => x.Visible) > 1 ? 50 : 100;

                                         // Maximum per value position over all items; for example,
                                         // {A:[3,5], B:[7,2]} gives [7,5]. An empty CurrentValues
                                         // gives an empty list, and every value list must be at
                                         // least as long as the first one.
                                         var valueMaxList =
                                             (CurrentValues.Any() ? CurrentValues.First().Value : new List<double>())
                                                          .Indexes()
                                                          .Select(index =>
                                                                  {
                                                                      return CurrentValues.Max(x => x.Value[index]);
                                                                  })
                                                          .ToList();

                                         for (var i = 0; i < dgv.RowCount; i++)
                                         {
                                             var info = CurrentValues.Keys.ToList()[i];

                                             // The Tag is what selection, SetStepCtrlConfig and
                                             // SetConfig read back, so it must stay the
                                             // GraphDataInfo.
                                             dgv.Rows[i].Tag = info;
                                             dgv[colName, i].Value = info.GetDisplayString(CurrentMc.MajorType);

                                             for (var j = 0; j < CurrentValues[info].Count; j++)
                                             {
                                                 var clm = ValueClmList[j];

                                                 // The header is set even when the column is hidden
                                                 // and the cell is skipped.
                                                 clm.HeaderText = ValueHeader[j];

                                                 if (clm.Visible.Not())
                                                 {
                                                     continue;
                                                 }

                                                 var cell     = dgv[clm, i].AsHBarChart();
                                                 // Bars share one scale, the largest value over all
                                                 // positions, unless the alarm graph is on, in which
                                                 // case each column uses its own maximum. With
                                                 // valueMaxList [7,5], both columns scale to 7
                                                 // without the graph; with the graph, the second
                                                 // column scales to 5.
                                                 var maxValue = valueMaxList.Max();

                                                 if (AlarmGraphEnabled)
                                                 {
                                                     maxValue = valueMaxList[j];
                                                 }

                                                 // Bar colour comes from the graph type and the
                                                 // config's AllWorkTimeOpeType, and the label uses
                                                 // the format "0.0".
                                                 SetDgvHBarChartValue(cell,
                                                                      SelectedGraphType.GraphColor(Seq.Config.AllWorkTimeOpeType),
                                                                      CurrentValues[info][j],
                                                                      maxValue,
                                                                      "0.0");
                                             }
                                         }

                                         var selectedInfo = SelectedInfo;
                                         if (selectedInfo.Equals(default(GraphDataInfo)))
                                         {
                                             dgv.ClearSelection();
                                         }

                                         // Sorting reorders the rows written above in key order.
                                         // DgvClearSelection then resets SelectedInfo, so nothing
                                         // is selected after a sorted redraw.
                                         if ((sortClm != null) && order.Equals(SortOrder.None).Not())
                                         {
                                             var direction = ToListSortDirection(order);
                                             dgv.Sort(sortClm, direction);
                                             DgvClearSelection();
                                         }

                                         // Rows are resized after sorting so that row heights fit
                                         // the final cell contents.
                                         dgv.AutoResizeRows(DataGridViewAutoSizeRowsMode.AllCells);

                                         GraphCtrls.ForEach(x => x.Visible = AlarmGraphEnabled);

                                         if (AlarmGraphEnabled)
                                         {
                                             // The graph is drawn from the alarm info loaded into
                                             // CurrentData, with legendView as its legend.
                                             AlarmGraphController.DrawGraph(Graph, CurrentData.AlarmInfo, Seq, legendView);
                                         }
                                     }
                                );
        }

        /// <summary>
        /// colTime is never hidden here. Columns the loop shows stay visible afterwards, except the
        /// three extras, which are reset on every call.
        /// </summary>
        private void RefreshClm()
        {
            // The three extra columns are shown only for welder potential alarms. The loop then
            // shows the first N columns, N being the longest value list, so a count alarm with two
            // values shows colTime and colValue2. An empty CurrentValues shows no further columns.
            AddValueClmList.ForEach(x => x.Visible = IsWelderPotential);

            var heightestMaxColumnNum = CurrentValues.Any() ? CurrentValues.Max(x => x.Value.Count) : 0;

            for (var i = 0; i < heightestMaxColumnNum; i++)
            {
                ValueClmList[i].Visible = true;
            }
        }


        /// <summary>
        /// Fills CurrentData, and so CurrentValues and AlarmInfo, from the current Seq.
        /// </summary>
        private void GetData()
        {
            CurrentData.RefreshData(Seq);
        }

        /// <summary>
        /// The graph panel takes half the main panel's height but at least 100 px; for example, 715
        /// gives 357. A height of 1 or less keeps the designer height. Value cells use the format
        /// "0.0##".
        /// </summary>
        public override void Init()
        {
            ValueClmList.ForEach(x => x.DefaultCellStyle.Format = "0.0##");

            if (pnlMain.Height > 1)
            {
                pnlGraph.Height = Math.Max(pnlMain.Height / 2, 100);
            }

            AlarmGraphController.InitGraph(Graph, legendView);
        }

        public override void OutputImage()
        {
            // Outputs an image of the grid through Seq.
            Seq.OutputImage(dgv, 0);
        }

        private void legendView_ItemClick(object sender, LegendViewItemClickEventArgs e)
        {
            // Clicking a legend item or a chart series goes through HighlightingSeries.
            HighlightingSeries(e.Item.Series);
        }

        private static string ResStr(int no)
        {
            // Looks up string number no under the key "Step2CCtrl" in the plugin's resources.
            return ViewerPlugin.ResStr.Get("Step2CCtrl", no);
        }

        /// <summary>The selected row goes on to the next step</summary>
        public override (bool, string) MoveNextVerification()
        {
            // Always reports success with an empty message once the selection has been written to
            // the config. This relies on SelectedInfo holding a selected row.
            SetConfig();
            return (true, "");
        }

        /// <summary>
        /// Stores the selected item in the Seq.Config field that matches the graph type and
        /// machine. When the item has no sub-process, tool or pause reason, its ProcessInfo is
        /// stored instead. Welder-group machines always store ProcessInfo. CopyFrom fills the
        /// existing config objects instead of replacing them.
        /// </summary>
        private void SetConfig()
        {
            var mc = CurrentMc;
            switch (SelectedGraphType)
            {
                case GraphDataType.TimeAlarm:
                case GraphDataType.WelderPotentialAlarm:
                case GraphDataType.TimeAlarmCsv:
                    if (mc.MajorType.IsCsvGroup())
                    {
                        if (SelectedInfo.SubProcess == null)
                        {
                            Seq.Config.ProcessInfo = SelectedInfo.ProcessInfo;
                        }
                        else
                        {
                            Seq.Config.SubProcessKey.CopyFrom(SelectedInfo.SubProcess);
                        }
                    }
                    else
                    {
                        if (mc.MajorType.IsWelderGroup())
                        {
                            Seq.Config.ProcessInfo = SelectedInfo.ProcessInfo;
                        }
                        else
                        {
                            if (SelectedInfo.ToolInfo == null)
                            {
                                Seq.Config.ProcessInfo = SelectedInfo.ProcessInfo;
                            }
                            else
                            {
                                Seq.Config.ToolInfo.CopyFrom(SelectedInfo.ToolInfo);
                            }
                        }
                    }
                    break;

                case GraphDataType.TimePauseReasonCode:
                case GraphDataType.CountPauseReasonCodeCsv:
                case GraphDataType.CountPauseReasonCode:
                    if (SelectedInfo.PauseReasonInfo == null)
                    {
                        Seq.Config.ProcessInfo = SelectedInfo.ProcessInfo;
                    }
                    else
                    {
                        Seq.Config.PauseReasonInfo.CopyFrom(SelectedInfo.PauseReasonInfo);
                    }
                    break;

                case GraphDataType.CountAlarm:
                    // For count alarms, the selected item's AlarmInfo becomes the selected alarm
                    // name.
                    Seq.Config.SelectedAlarmName = SelectedInfo.AlarmInfo;

                    break;

                case GraphDataType.StopActivationRate:
                case GraphDataType.StopTimeRate:
                case GraphDataType.StopCountRate:
                    // For stop graph types, only the parts number in the existing StopPartsNum is
                    // overwritten.
                    Seq.Config.StopPartsNum.PartsNum = SelectedInfo.StopPartsNum;
                    break;

                default: throw new ArgumentOutOfRangeException();
            }

            SetStep3GraphInfo();
        }

        /// <summary>
        /// Packs the name header, the value headers, every item's display string with its values
        /// and the selected item's position into Step3GraphInfo. Its colour always uses
        /// OperationType.Work.
        /// </summary>
        private void SetStep3GraphInfo()
        {
            var clmInfo = new KeyValuePair<string, List<string>>(colName.HeaderText, ValueHeader);

            var valueInfo = new KeyValueList<string, List<double>>(CurrentValues
                                                                        .Select(x => new KeyValuePair<string, List<double>>(
                                                                                    x.Key.GetDisplayString(CurrentMc.MajorType),
                                                                                    x.Value))
                                                                        .ToList());

            // The position comes from CurrentValues key order, not grid order, which matches
            // valueInfo because both are built from the same enumeration.
            var index = CurrentValues.Keys.ToList().IndexOf(SelectedInfo);
            // For StopActivationRate, only the selected item is passed on, so its index becomes 0.
            if (Config.DisplaySelectedGraphType.Equals(GraphDataType.StopActivationRate))
            {
                var info = new KeyValueList<string, List<double>>();
                info.Add(valueInfo[index]);

                valueInfo = info;
                index = 0;
            }

            Seq.Config.Step3Graph = new Step3GraphInfo(clmInfo,
                                                       valueInfo,
                                                       index,
                                                       SelectedGraphType.GraphColor(OperationType.Work),
                                                       CurrentData.AlarmInfo
                                                      );
        }

        // コントローラを元に表示状態を更新します。
        public override void SetStepCtrlConfig(StepCtrlConfig stepCtrlConfig)
        {
            // Finds the first row whose tagged item has the same display string as the saved one,
            // so equal display strings resolve to the earliest row. With no match, rowIdx is -1
            // and the current cell is left unchanged. The cell chosen is always in column 0, the
            // name column.
            var config = stepCtrlConfig.Cast<Step2CCtrlConfig>();

            var rowIdx = dgv.Rows.ToList()
                            .FirstOrDefault(x =>
                                            {
                                                if (x.Tag is GraphDataInfo)
                                                {
                                                    var info = (GraphDataInfo)x.Tag;
                                                    return info.GetDisplayString(CurrentMc.MajorType)
                                                           == config.SelectedInfoDisplayString;
                                                }
                                                return false;
                                            }
                                           )
                           ?.Index ?? -1;
            var colIdx = 0;

            if (rowIdx >= 0 && colIdx >= 0)
            {
                dgv.CurrentCell = null;
                dgv.CurrentCell = dgv[colIdx, rowIdx];
            }
        }

        // 現在のコントローラの状態を返します。
        public override StepCtrlConfig GetStepCtrlConfig()
        {
            // Saves the display string rather than the item itself, so the selection can be
            // matched again after the rows are rebuilt.
            return new Step2CCtrlConfig
                   {
                       SelectedInfoDisplayString = SelectedInfo.GetDisplayString(CurrentMc.MajorType)
                   };
        }

        private void HighlightingSeries(Series s)
        {
            // Highlighting is done by AlarmGraphController on the chart and its legend.
            AlarmGraphController.HighlightingSeries(Graph, legendView, s);
        }

        private void Graph_ClickSeries(object sender, Series s, int valueIndex, MouseEventArgs e)
        {
            HighlightingSeries(s);
        }

        #endregion PrivateMethod

        #region PublicProperty

        /// <summary>
        /// True only when Seq allows tool export and no tool is set in the config yet.
        /// </summary>
        public override bool CanExportTool => Seq.CanExportToolInfo() && Seq.Config.ToolInfo.IsInvalid;

        public override void ExportTool()
        {
            // Exports for the first current machine with an empty tool number list.
            Seq.ExportTool(new ToolExportArgs
                           {
                               ToolNos = new List<int>(), McId = Seq.CurrentMcs.First().McId
                           });
        }

        /// <summary>
        /// Only WelderPotentialAlarm allows the kaizen menu; the right-click handler checks this.
        /// </summary>
        public override bool CanConsiderKaizenFromButton => SelectedGraphType == GraphDataType.WelderPotentialAlarm;

        public override bool CanOutputExcel => true;

        public override bool CanOutputImage => true;

        #endregion

        #region Designer

        private IContainer components;
        /// <summary>
        /// Each row's Tag holds the GraphDataInfo it shows.
        /// </summary>
        private KmDataGridView dgv;
        private Label lblHeader1;
        private Label lblHeader2;
        private DataGridViewTextBoxColumn colName;
        private DataGridViewHBarChartColumn colTime;
        private DataGridViewHBarChartColumn colValue2;
        private DataGridViewHBarChartColumn colValue3;
        private DataGridViewHBarChartColumn colVolume4;
        private KmSplitter splitter;
        private Panel pnlGraph;
        private Panel pnlMain;
        private TChartEx Graph;
        private LegendView legendView;

        protected override void Dispose(bool disposing)
        {
            if (disposing && components != null)
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        /// <summary>
        /// Docked controls are laid out from the last added to the first added. The last-added
        /// header label therefore takes the top, the other label sits below it, and pnlMain fills
        /// the rest. Inside pnlMain, pnlGraph docks at the bottom first, the splitter sits above it
        /// and the grid fills the remaining space. The grid is read-only with single selection, and
        /// the chart axes are fixed to 0–100 with zoom and panning off.
        /// </summary>
        private void InitializeComponent()
        {
            var mouseOverCellStyle = new DataGridViewMouseOverCellStyle();
            var sortOption = new DataGridViewSortOption();
            var resources = new ComponentResourceManager(typeof(Step2CCtrl));
            lblHeader2 = new Label();
            lblHeader1 = new Label();
            dgv = new KmDataGridView();
            colName = new DataGridViewTextBoxColumn();
            colTime = new DataGridViewHBarChartColumn();
            colValue2 = new DataGridViewHBarChartColumn();
            colValue3 = new DataGridViewHBarChartColumn();
            colVolume4 = new DataGridViewHBarChartColumn();
            splitter = new KmSplitter();
            pnlGraph = new Panel();
            Graph = new TChartEx();
            legendView = new LegendView();
            pnlMain = new Panel();
            ((ISupportInitialize)dgv).BeginInit();
            pnlGraph.SuspendLayout();
            pnlMain.SuspendLayout();
            SuspendLayout();
            // 
            // lblHeader2
            // 
            lblHeader2.Dock = DockStyle.Top;
            lblHeader2.Location = new Point(0, 40);
            lblHeader2.Name = "lblHeader2";
            lblHeader2.Size = new Size(1000, 45);
            lblHeader2.TabIndex = 2;
            lblHeader2.Text = "||改善したい項目を選択して左下の「次へ」ボタンをクリックするか、グラフをダブルクリックすると次へ進みます。||";
            lblHeader2.TextAlign = ContentAlignment.TopCenter;
            // 
            // lblHeader1
            // 
            lblHeader1.Dock = DockStyle.Top;
            lblHeader1.Location = new Point(0, 0);
            lblHeader1.Name = "lblHeader1";
            lblHeader1.Size = new Size(1000, 40);
            lblHeader1.TabIndex = 1;
            lblHeader1.Text = "||改善したい項目||";
            lblHeader1.TextAlign = ContentAlignment.MiddleCenter;
            // 
            // dgv
            // 
            dgv.AllowUserToAddRows = false;
            dgv.AllowUserToDeleteRows = false;
            dgv.AllowUserToResizeColumns = false;
            dgv.AllowUserToResizeRows = false;
            dgv.BorderColor = SystemColors.ControlDarkDark;
            dgv.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText;
            dgv.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.AutoSize;
            dgv.Columns.AddRange(new DataGridViewColumn[] {colName, colTime, colValue2, colValue3, colVolume4});
            dgv.Dock = DockStyle.Fill;
            dgv.DoubleBuffered = true;
            dgv.HideSelection = false;
            dgv.Location = new Point(0, 0);
            mouseOverCellStyle.BackColor = Color.Empty;
            mouseOverCellStyle.ColumnFrozenIgnore = false;
            mouseOverCellStyle.ForeColor = Color.Empty;
            mouseOverCellStyle.RowFrozenIgnore = false;
            mouseOverCellStyle.SelectionBackColor = Color.Empty;
            mouseOverCellStyle.SelectionForeColor = Color.Empty;
            mouseOverCellStyle.Target = DataGridViewMouseOverCellStyleTarget.Row;
            dgv.MouseOverCellStyle = mouseOverCellStyle;
            dgv.MultiSelect = false;
            dgv.Name = "dgv";
            dgv.ReadOnly = true;
            dgv.ReadOnlyCellSkip = false;
            dgv.RowHeadersVisible = false;
            dgv.RowTemplate.Height = 21;
            dgv.Size = new Size(1000, 445);
            sortOption.ValueEmptyIsLast = false;
            dgv.SortOption = sortOption;
            dgv.TabIndex = 0;
            dgv.UseEditMenu = false;
            dgv.VisualStyle = DataGridViewVisualStyle.Step;
            dgv.CellMouseClick += dgv_CellMouseClick;
            dgv.CellMouseDoubleClick += dgv_CellMouseDoubleClick;
            dgv.SelectionChanged += dgv_SelectionChanged;
            // 
            // colName
            // 
            colName.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill;
            colName.HeaderText = "||項目||";
            colName.Name = "colName";
            colName.ReadOnly = true;
            // 
            // colTime
            // 
            colTime.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill;
            colTime.FillWeight = 50F;
            colTime.HeaderText = "||アラーム時間||";
            colTime.Name = "colTime";
            colTime.ReadOnly = true;
            // 
            // colValue2
            // 
            colValue2.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill;
            colValue2.FillWeight = 50F;
            colValue2.HeaderText = "Column1";
            colValue2.Name = "colValue2";
            colValue2.ReadOnly = true;
            // 
            // colValue3
            // 
            colValue3.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill;
            colValue3.FillWeight = 50F;
            colValue3.HeaderText = "Column1";
            colValue3.Name = "colValue3";
            colValue3.ReadOnly = true;
            // 
            // colVolume4
            // 
            colVolume4.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill;
            colVolume4.FillWeight = 50F;
            colVolume4.HeaderText = "Column1";
            colVolume4.Name = "colVolume4";
            colVolume4.ReadOnly = true;
            // 
            // splitter
            // 
            splitter.BackColor = Color.Transparent;
            splitter.BackgroundImage = (Image)resources.GetObject("splitter.BackgroundImage");
            splitter.BackgroundImageLayout = ImageLayout.Zoom;
            splitter.CanExpand = true;
            splitter.Dock = DockStyle.Bottom;
            splitter.Location = new Point(0, 445);
            splitter.MinSize = 0;
            splitter.MouseOverBackColor = Color.Empty;
            splitter.Name = "splitter";
            splitter.Size = new Size(1000, 10);
            splitter.TabIndex = 3;
            splitter.TabStop = false;
            // 
            // pnlGraph
            // 
            pnlGraph.Controls.Add(Graph);
            pnlGraph.Controls.Add(legendView);
            pnlGraph.Dock = DockStyle.Bottom;
            pnlGraph.Location = new Point(0, 455);
            pnlGraph.Name = "pnlGraph";
            pnlGraph.Size = new Size(1000, 260);
            pnlGraph.TabIndex = 4;
            // 
            // Graph
            // 
            Graph.Aspect.View3D = false;
            Graph.Axes.Bottom.Automatic = false;
            Graph.Axes.Bottom.AutomaticMaximum = false;
            Graph.Axes.Bottom.AutomaticMinimum = false;
            Graph.Axes.Bottom.AxisPen.Width = 1;
            Graph.Axes.Bottom.Labels.Bevel.ColorOne = Color.FromArgb(255, 255, 255);
            Graph.Axes.Bottom.Labels.Bevel.ColorTwo = Color.FromArgb(128, 128, 128);
            Graph.Axes.Bottom.Labels.Bevel.StringColorOne = "FFFFFFFF";
            Graph.Axes.Bottom.Labels.Bevel.StringColorTwo = "FF808080";
            Graph.Axes.Bottom.Labels.Font.Name = "||ＭＳ Ｐゴシック||";
            Graph.Axes.Bottom.Labels.Font.Size = 9;
            Graph.Axes.Bottom.Labels.Font.SizeFloat = 9F;
            Graph.Axes.Bottom.Labels.Separation = 1;
            Graph.Axes.Bottom.Labels.ValueFormat = "0.#####;;0";
            Graph.Axes.Bottom.Maximum = 100D;
            Graph.Axes.Bottom.MaximumOffset = 1;
            Graph.Axes.Bottom.Minimum = 0D;
            Graph.Axes.Bottom.MinimumOffset = 1;
            Graph.Axes.Bottom.MinorTicks.Color = Color.Black;
            Graph.Axes.Bottom.MinorTicks.Length = 1;
            Graph.Axes.Bottom.PositionUnits = PositionUnits.Pixels;
            Graph.Axes.Bottom.Ticks.Color = Color.Black;
            Graph.Axes.Bottom.Ticks.Length = 3;
            Graph.Axes.Bottom.Title.Bevel.ColorOne = Color.FromArgb(255, 255, 255);
            Graph.Axes.Bottom.Title.Bevel.ColorTwo = Color.FromArgb(128, 128, 128);
            Graph.Axes.Bottom.Title.Bevel.StringColorOne = "FFFFFFFF";
            Graph.Axes.Bottom.Title.Bevel.StringColorTwo = "FF808080";
            Graph.Axes.Bottom.Title.Font.Name = "||ＭＳ Ｐゴシック||";
            Graph.Axes.Bottom.Title.Font.Size = 9;
            Graph.Axes.Bottom.Title.Font.SizeFloat = 9F;
            Graph.Axes.Depth.Automatic = false;
            Graph.Axes.Depth.AutomaticMaximum = false;
            Graph.Axes.Depth.AutomaticMinimum = false;
            Graph.Axes.Depth.AxisPen.Width = 1;
            Graph.Axes.Depth.Labels.Bevel.ColorOne = Color.FromArgb(255, 255, 255);
            Graph.Axes.Depth.Labels.Bevel.ColorTwo = Color.FromArgb(128, 128, 128);
            Graph.Axes.Depth.Labels.Bevel.StringColorOne = "FFFFFFFF";
            Graph.Axes.Depth.Labels.Bevel.StringColorTwo = "FF808080";
            Graph.Axes.Depth.Labels.Font.Name = "||ＭＳ Ｐゴシック||";
            Graph.Axes.Depth.Labels.Font.Size = 9;
            Graph.Axes.Depth.Labels.Font.SizeFloat = 9F;
            Graph.Axes.Depth.Labels.Separation = 1;
            Graph.Axes.Depth.Labels.ValueFormat = "0.#####;;0";
            Graph.Axes.Depth.LabelsAsSeriesTitles = true;
            Graph.Axes.Depth.Maximum = 100D;
            Graph.Axes.Depth.MaximumOffset = 1;
            Graph.Axes.Depth.Minimum = 0D;
            Graph.Axes.Depth.MinimumOffset = 1;
            Graph.Axes.Depth.MinorTicks.Color = Color.Black;
            Graph.Axes.Depth.MinorTicks.Length = 1;
            Graph.Axes.Depth.PositionUnits = PositionUnits.Pixels;
            Graph.Axes.Depth.RelativePosition = 1D;
            Graph.Axes.Depth.Ticks.Color = Color.Black;
            Graph.Axes.Depth.Ticks.Length = 3;
            Graph.Axes.Depth.Title.Bevel.ColorOne = Color.FromArgb(255, 255, 255);
            Graph.Axes.Depth.Title.Bevel.ColorTwo = Color.FromArgb(128, 128, 128);
            Graph.Axes.Depth.Title.Bevel.StringColorOne = "FFFFFFFF";
            Graph.Axes.Depth.Title.Bevel.StringColorTwo = "FF808080";
            Graph.Axes.Depth.Title.Font.Name = "||ＭＳ Ｐゴシック||";
            Graph.Axes.Depth.Title.Font.Size = 9;
            Graph.Axes.Depth.Title.Font.SizeFloat = 9F;
            Graph.Axes.DepthTop.Automatic = false;
            Graph.Axes.DepthTop.AutomaticMaximum = false;
            Graph.Axes.DepthTop.AutomaticMinimum = false;
            Graph.Axes.DepthTop.AxisPen.Width = 1;
            Graph.Axes.DepthTop.Labels.Bevel.ColorOne = Color.FromArgb(255, 255, 255);
            Graph.Axes.DepthTop.Labels.Bevel.ColorTwo = Color.FromArgb(128, 128, 128);
            Graph.Axes.DepthTop.Labels.Bevel.StringColorOne = "FFFFFFFF";
            Graph.Axes.DepthTop.Labels.Bevel.StringColorTwo = "FF808080";
            Graph.Axes.DepthTop.Labels.Font.Name = "||ＭＳ Ｐゴシック||";
            Graph.Axes.DepthTop.Labels.Font.Size = 9;
            Graph.Axes.DepthTop.Labels.Font.SizeFloat = 9F;
            Graph.Axes.DepthTop.Labels.Separation = 1;
            Graph.Axes.DepthTop.Labels.ValueFormat = "0.#####;;0";
            Graph.Axes.DepthTop.LabelsAsSeriesTitles = true;
            Graph.Axes.DepthTop.Maximum = 100D;
            Graph.Axes.DepthTop.MaximumOffset = 1;
            Graph.Axes.DepthTop.Minimum = 0D;
            Graph.Axes.DepthTop.MinimumOffset = 1;
            Graph.Axes.DepthTop.MinorTicks.Color = Color.Black;
            Graph.Axes.DepthTop.MinorTicks.Length = 1;
            Graph.Axes.DepthTop.PositionUnits = PositionUnits.Pixels;
            Graph.Axes.DepthTop.Ticks.Color = Color.Black;
            Graph.Axes.DepthTop.Ticks.Length = 3;
            Graph.Axes.DepthTop.Title.Bevel.ColorOne = Color.FromArgb(255, 255, 255);
            Graph.Axes.DepthTop.Title.Bevel.ColorTwo = Color.FromArgb(128, 128, 128);
            Graph.Axes.DepthTop.Title.Bevel.StringColorOne = "FFFFFFFF";
            Graph.Axes.DepthTop.Title.Bevel.StringColorTwo = "FF808080";
            Graph.Axes.DepthTop.Title.Font.Name = "||ＭＳ Ｐゴシック||";
            Graph.Axes.DepthTop.Title.Font.Size = 9;
            Graph.Axes.DepthTop.Title.Font.SizeFloat = 9F;
            Graph.Axes.Left.Automatic = false;
            Graph.Axes.Left.AutomaticMaximum = false;
            Graph.Axes.Left.AutomaticMinimum = false;
            Graph.Axes.Left.AxisPen.Width = 1;
            Graph.Axes.Left.Labels.Bevel.ColorOne = Color.FromArgb(255, 255, 255);
            Graph.Axes.Left.Labels.Bevel.ColorTwo = Color.FromArgb(128, 128, 128);
            Graph.Axes.Left.Labels.Bevel.StringColorOne = "FFFFFFFF";
            Graph.Axes.Left.Labels.Bevel.StringColorTwo = "FF808080";
            Graph.Axes.Left.Labels.Font.Name = "||ＭＳ Ｐゴシック||";
            Graph.Axes.Left.Labels.Font.Size = 9;
            Graph.Axes.Left.Labels.Font.SizeFloat = 9F;
            Graph.Axes.Left.Labels.Separation = 1;
            Graph.Axes.Left.Labels.ValueFormat = "0.#####;;0";
            Graph.Axes.Left.Maximum = 100D;
            Graph.Axes.Left.MaximumOffset = 1;
            Graph.Axes.Left.Minimum = 0D;
            Graph.Axes.Left.MinimumOffset = 1;
            Graph.Axes.Left.MinorTicks.Color = Color.Black;
            Graph.Axes.Left.MinorTicks.Length = 1;
            Graph.Axes.Left.PositionUnits = PositionUnits.Pixels;
            Graph.Axes.Left.Ticks.Color = Color.Black;
            Graph.Axes.Left.Ticks.Length = 3;
            Graph.Axes.Left.Title.Bevel.ColorOne = Color.FromArgb(255, 255, 255);
            Graph.Axes.Left.Title.Bevel.ColorTwo = Color.FromArgb(128, 128, 128);
            Graph.Axes.Left.Title.Bevel.StringColorOne = "FFFFFFFF";
            Graph.Axes.Left.Title.Bevel.StringColorTwo = "FF808080";
            Graph.Axes.Left.Title.Font.Name = "||ＭＳ Ｐゴシック||";
            Graph.Axes.Left.Title.Font.Size = 9;
            Graph.Axes.Left.Title.Font.SizeFloat = 9F;
            Graph.Axes.Right.Automatic = false;
            Graph.Axes.Right.AutomaticMaximum = false;
            Graph.Axes.Right.AutomaticMinimum = false;
            Graph.Axes.Right.AxisPen.Width = 1;
            Graph.Axes.Right.Labels.Bevel.ColorOne = Color.FromArgb(255, 255, 255);
            Graph.Axes.Right.Labels.Bevel.ColorTwo = Color.FromArgb(128, 128, 128);
            Graph.Axes.Right.Labels.Bevel.StringColorOne = "FFFFFFFF";
            Graph.Axes.Right.Labels.Bevel.StringColorTwo = "FF808080";
            Graph.Axes.Right.Labels.Font.Name = "||ＭＳ Ｐゴシック||";
            Graph.Axes.Right.Labels.Font.Size = 9;
            Graph.Axes.Right.Labels.Font.SizeFloat = 9F;
            Graph.Axes.Right.Labels.Separation = 1;
            Graph.Axes.Right.Labels.ValueFormat = "0.#####;;0";
            Graph.Axes.Right.Maximum = 100D;
            Graph.Axes.Right.MaximumOffset = 1;
            Graph.Axes.Right.Minimum = 0D;
            Graph.Axes.Right.MinimumOffset = 1;
            Graph.Axes.Right.MinorTicks.Color = Color.Black;
            Graph.Axes.Right.MinorTicks.Length = 1;
            Graph.Axes.Right.PositionUnits = PositionUnits.Pixels;
            Graph.Axes.Right.RelativePosition = 1D;
            Graph.Axes.Right.Ticks.Color = Color.Black;
            Graph.Axes.Right.Ticks.Length = 3;
            Graph.Axes.Right.Title.Bevel.ColorOne = Color.FromArgb(255, 255, 255);
            Graph.Axes.Right.Title.Bevel.ColorTwo = Color.FromArgb(128, 128, 128);
            Graph.Axes.Right.Title.Bevel.StringColorOne = "FFFFFFFF";
            Graph.Axes.Right.Title.Bevel.StringColorTwo = "FF808080";
            Graph.Axes.Right.Title.Font.Name = "||ＭＳ Ｐゴシック||";
            Graph.Axes.Right.Title.Font.Size = 9;
            Graph.Axes.Right.Title.Font.SizeFloat = 9F;
            Graph.Axes.Right.Visible = false;
            Graph.Axes.Top.Automatic = false;
            Graph.Axes.Top.AutomaticMaximum = false;
            Graph.Axes.Top.AutomaticMinimum = false;
            Graph.Axes.Top.AxisPen.Width = 1;
            Graph.Axes.Top.Labels.Bevel.ColorOne = Color.FromArgb(255, 255, 255);
            Graph.Axes.Top.Labels.Bevel.ColorTwo = Color.FromArgb(128, 128, 128);
            Graph.Axes.Top.Labels.Bevel.StringColorOne = "FFFFFFFF";
            Graph.Axes.Top.Labels.Bevel.StringColorTwo = "FF808080";
            Graph.Axes.Top.Labels.Font.Name = "||ＭＳ Ｐゴシック||";
            Graph.Axes.Top.Labels.Font.Size = 9;
            Graph.Axes.Top.Labels.Font.SizeFloat = 9F;
            Graph.Axes.Top.Labels.Separation = 1;
            Graph.Axes.Top.Labels.ValueFormat = "0.#####;;0";
            Graph.Axes.Top.Maximum = 100D;
            Graph.Axes.Top.MaximumOffset = 1;
            Graph.Axes.Top.Minimum = 0D;
            Graph.Axes.Top.MinimumOffset = 1;
            Graph.Axes.Top.MinorTicks.Color = Color.Black;
            Graph.Axes.Top.MinorTicks.Length = 1;
            Graph.Axes.Top.PositionUnits = PositionUnits.Pixels;
            Graph.Axes.Top.RelativePosition = 1D;
            Graph.Axes.Top.Ticks.Color = Color.Black;
            Graph.Axes.Top.Ticks.Length = 3;
            Graph.Axes.Top.Title.Bevel.ColorOne = Color.FromArgb(255, 255, 255);
            Graph.Axes.Top.Title.Bevel.ColorTwo = Color.FromArgb(128, 128, 128);
            Graph.Axes.Top.Title.Bevel.StringColorOne = "FFFFFFFF";
            Graph.Axes.Top.Title.Bevel.StringColorTwo = "FF808080";
            Graph.Axes.Top.Title.Font.Name = "||ＭＳ Ｐゴシック||";
            Graph.Axes.Top.Title.Font.Size = 9;
            Graph.Axes.Top.Title.Font.SizeFloat = 9F;
            Graph.Axes.Top.Visible = false;
            Graph.BackColor = Color.Transparent;
            Graph.BufferStyle = BufferStyle.OptimizedBuffer;
            Graph.CanMovePosLabelToHorizon = false;
            Graph.Dock = DockStyle.Fill;
            Graph.Footer.Bevel.ColorOne = Color.FromArgb(255, 255, 255);
            Graph.Footer.Bevel.ColorTwo = Color.FromArgb(128, 128, 128);
            Graph.Footer.Bevel.StringColorOne = "FFFFFFFF";
            Graph.Footer.Bevel.StringColorTwo = "FF808080";
            Graph.Footer.Font.Name = "||ＭＳ Ｐゴシック||";
            Graph.Header.Bevel.ColorOne = Color.FromArgb(255, 255, 255);
            Graph.Header.Bevel.ColorTwo = Color.FromArgb(128, 128, 128);
            Graph.Header.Bevel.StringColorOne = "FFFFFFFF";
            Graph.Header.Bevel.StringColorTwo = "FF808080";
            Graph.Header.Font.Brush.Color = Color.Black;
            Graph.Header.Font.Name = "||ＭＳ Ｐゴシック||";
            Graph.Header.Lines = new string[0];
            Graph.Header.Visible = false;
            Graph.Legend.Bevel.ColorOne = Color.FromArgb(255, 255, 255);
            Graph.Legend.Bevel.ColorTwo = Color.FromArgb(128, 128, 128);
            Graph.Legend.Bevel.StringColorOne = "FFFFFFFF";
            Graph.Legend.Bevel.StringColorTwo = "FF808080";
            Graph.Legend.Font.Name = "||ＭＳ Ｐゴシック||";
            Graph.Legend.LegendStyle = LegendStyles.Series;
            Graph.Legend.Title.Bevel.ColorOne = Color.FromArgb(255, 255, 255);
            Graph.Legend.Title.Bevel.ColorTwo = Color.FromArgb(128, 128, 128);
            Graph.Legend.Title.Bevel.StringColorOne = "FFFFFFFF";
            Graph.Legend.Title.Bevel.StringColorTwo = "FF808080";
            Graph.Legend.Title.Font.Name = "||ＭＳ Ｐゴシック||";
            Graph.Legend.Visible = false;
            Graph.Location = new Point(0, 0);
            Graph.Name = "Graph";
            Graph.Panel.Bevel.ColorOne = Color.FromArgb(255, 255, 255);
            Graph.Panel.Bevel.ColorTwo = Color.FromArgb(128, 128, 128);
            Graph.Panel.Bevel.Outer = BevelStyles.None;
            Graph.Panel.Bevel.StringColorOne = "FFFFFFFF";
            Graph.Panel.Bevel.StringColorTwo = "FF808080";
            Graph.Panel.Brush.Color = Color.FromArgb(216, 216, 216);
            Graph.Panel.Brush.Gradient.Visible = false;
            Graph.Panel.MarginBottom = 6D;
            Graph.Panel.MarginLeft = 6D;
            Graph.Panel.MarginRight = 6D;
            Graph.Panel.MarginTop = 12D;
            Graph.Panel.MarginUnits = PanelMarginUnits.Pixels;
            Graph.Panel.Transparent = true;
            Graph.Panning.Allow = ScrollModes.None;
            Graph.PosLabelBackColor = SystemColors.ControlLight;
            Graph.PosLabelForeColor = SystemColors.ControlText;
            Graph.PosLabelTextAlign = Way2H.Right;
            Graph.ShowPosLabel = false;
            Graph.Size = new Size(900, 260);
            Graph.SubFooter.Bevel.ColorOne = Color.FromArgb(255, 255, 255);
            Graph.SubFooter.Bevel.ColorTwo = Color.FromArgb(128, 128, 128);
            Graph.SubFooter.Bevel.StringColorOne = "FFFFFFFF";
            Graph.SubFooter.Bevel.StringColorTwo = "FF808080";
            Graph.SubFooter.Font.Name = "||ＭＳ Ｐゴシック||";
            Graph.SubHeader.Bevel.ColorOne = Color.FromArgb(255, 255, 255);
            Graph.SubHeader.Bevel.ColorTwo = Color.FromArgb(128, 128, 128);
            Graph.SubHeader.Bevel.StringColorOne = "FFFFFFFF";
            Graph.SubHeader.Bevel.StringColorTwo = "FF808080";
            Graph.SubHeader.Font.Name = "||ＭＳ Ｐゴシック||";
            Graph.TabIndex = 0;
            Graph.Walls.Back.Bevel.ColorOne = Color.FromArgb(255, 255, 255);
            Graph.Walls.Back.Bevel.ColorTwo = Color.FromArgb(128, 128, 128);
            Graph.Walls.Back.Bevel.StringColorOne = "FFFFFFFF";
            Graph.Walls.Back.Bevel.StringColorTwo = "FF808080";
            Graph.Walls.Back.Brush.Color = Color.White;
            Graph.Walls.Back.Brush.Gradient.Visible = false;
            Graph.Walls.Bottom.Bevel.ColorOne = Color.FromArgb(255, 255, 255);
            Graph.Walls.Bottom.Bevel.ColorTwo = Color.FromArgb(128, 128, 128);
            Graph.Walls.Bottom.Bevel.StringColorOne = "FFFFFFFF";
            Graph.Walls.Bottom.Bevel.StringColorTwo = "FF808080";
            Graph.Walls.Left.Bevel.ColorOne = Color.FromArgb(255, 255, 255);
            Graph.Walls.Left.Bevel.ColorTwo = Color.FromArgb(128, 128, 128);
            Graph.Walls.Left.Bevel.StringColorOne = "FFFFFFFF";
            Graph.Walls.Left.Bevel.StringColorTwo = "FF808080";
            Graph.Walls.Right.Bevel.ColorOne = Color.FromArgb(255, 255, 255);
            Graph.Walls.Right.Bevel.ColorTwo = Color.FromArgb(128, 128, 128);
            Graph.Walls.Right.Bevel.StringColorOne = "FFFFFFFF";
            Graph.Walls.Right.Bevel.StringColorTwo = "FF808080";
            Graph.WheelZoomAllow = null;
            Graph.Zoom.Allow = false;
            Graph.Zoom.AnimatedSteps = 16;
            Graph.Zoom.Brush.Color = Color.Blue;
            Graph.Zoom.Brush.Visible = false;
            Graph.Zoom.History = true;
            Graph.Zoom.MinPixels = 4;
            Graph.Zoom.Pen.Color = Color.Blue;
            Graph.ClickSeries += Graph_ClickSeries;
            // 
            // legendView
            // 
            legendView.CanContainInvisibleSeries = false;
            legendView.CheckVisible = false;
            legendView.ColorTextEnabled = false;
            legendView.Dock = DockStyle.Right;
            legendView.ItemAlignment = LegendItemAlignment.Top;
            legendView.ItemHeight = 30;
            legendView.ItemSeparatorSize = 4;
            legendView.ItemWidth = 100;
            legendView.Location = new Point(900, 0);
            legendView.Margin = new Padding(0);
            legendView.MarkWidth = 20;
            legendView.MinimumSize = new Size(1, 1);
            legendView.Name = "legendView";
            legendView.Size = new Size(100, 260);
            legendView.TabIndex = 3;
            legendView.WordWrap = false;
            legendView.ItemClick += legendView_ItemClick;
            // 
            // pnlMain
            // 
            pnlMain.Controls.Add(dgv);
            pnlMain.Controls.Add(splitter);
            pnlMain.Controls.Add(pnlGraph);
            pnlMain.Dock = DockStyle.Fill;
            pnlMain.Location = new Point(0, 85);
            pnlMain.Name = "pnlMain";
            pnlMain.Size = new Size(1000, 715);
            pnlMain.TabIndex = 0;
            // 
            // Step2CCtrl
            // 
            AutoScaleMode = AutoScaleMode.None;
            Controls.Add(pnlMain);
            Controls.Add(lblHeader2);
            Controls.Add(lblHeader1);
            Name = "Step2CCtrl";
            Size = new Size(1000, 800);
            ((ISupportInitialize)dgv).EndInit();
            pnlGraph.ResumeLayout(false);
            pnlMain.ResumeLayout(false);
            ResumeLayout(false);
        }

        #endregion
    }
}
