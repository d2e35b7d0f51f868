/*
 * Queries the alarms for the current machines, the selected alarm name and the configured date
 * range, and shows them as a step-by-job matrix. AlarmResult groups the alarms by step and job and
 * holds a count and total minutes for each pair; ev picks one of the two according to the
 * configured display item. Row 0 holds the per-job totals as vertical bars, and colJobNo holds the
 * per-step totals as horizontal bars. Edits to the controls go through the editor, whose handlers
 * call CtlToConfig or ConfigToCtl and then Draw. Only Draw(true) queries again and rebuilds the
 * job columns; a plain Draw repaints from the cached _Alarms and keeps the user's row sort.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Linq;
using System.Windows.Forms;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using static Ralvero.Common.Data.BoolMixIn;
using static Ralvero.Common.Data.IDictionaryMixIn;
using static Ralvero.Common.Data.DoubleMixIn;
using static Ralvero.Common.Data.IEnumerableMixIn;
using static Ralvero.Common.Data.IListMixIn;
using static Ralvero.Common.Data.KeyValuePairMixIn;
using static Ralvero.Common.UI.ComboBoxMixIn;
using static Ralvero.Common.UI.DataGridViewMixIn;
using static Ralvero.Common.UI.DataGridViewCellMixIn;
using static EvlaTix.KaizenApp.Step3Funcs;
using static EvlaTix.KaizenApp.Controls.StepCtrlBase;
using static EvlaTix.KaizenApp.Enums.KaizenFuncType;
using static EvlaTix.KMLib.Controls.Gui;
using static EvlaTix.KMVL.KaizenApps.GraphDataTypeMixin;
using static EvlaTix.ViewerPluginBase.Program;

namespace EvlaTix.KaizenApp.Controls
{
    internal partial class Step3WelderAlarmCtrl : StepCtrlBase
    {
        /// <summary>
        /// Image and Excel output are both enabled, and the Excel export reads the same grid that
        /// is drawn on screen.
        /// </summary>
        public override bool CanOutputImage => true;
        public override bool CanOutputExcel => true;
        public override DataGridViewEx OutputExcelDgv => dgv;

        /// <summary>
        /// This is the first of Seq.CurrentMcs, or null when that list is empty; Draw then shows an
        /// empty header.
        /// </summary>
        private KMLib.MachineInfo CurrentMc => Seq.CurrentMcs.FirstOrDefault();

        // 表示用データ
        private AlarmResult _Alarms { get; set; } = new AlarmResult(new List<GalleVio.AzureDb.Plugin.IAlarm>());

        /// <summary>
        /// The live settings object; GetStepCtrlConfig hands out a clone and SetStepCtrlConfig
        /// copies into it, so outside code never holds this instance.
        /// </summary>
        private ShareConfig.Step3WelderAlarmCtrlConfig _StepCtrlConfig { get; } = new ShareConfig.Step3WelderAlarmCtrlConfig();

        public Step3WelderAlarmCtrl()
        {
            InitializeComponent();
            // The column style is applied before the design-mode check; the resource strings below
            // are loaded only at run time.
            SetColumnStyle(dgv);

            if (IsDesignMode) return;

            bolColSortIsAscending.FalseText = ResStr(8);
            bolColSortIsAscending.TrueText = ResStr(9);

            lblSortItem.Text = ResStr(10);
            label1.Text = ResStr(11);

            colStepNo.HeaderText = ResStr(12);
            colJobNo.HeaderText = ResStr(13);

            lblHeader2.Text = ResStr(14);

            label2.Text = ResStr(15);

            dgv.RowTemplate.DefaultCellStyle.WrapMode = DataGridViewTriState.True;

            // The second button panel starts hidden; Draw(true) shows it only for qualifying
            // accounts.
            elementHost2.Visible = false;
        }

        public override void Init()
        {
        }

        public override ShareConfig.StepCtrlConfig GetStepCtrlConfig()
        {
            return _StepCtrlConfig.Clone() as ShareConfig.StepCtrlConfig;
        }

        public override void SetStepCtrlConfig(ShareConfig.StepCtrlConfig stepCtrlConfig)
        {
            // Copies the values into the existing instance, then calls editor.Update with false,
            // whereas Ctrl_Changed passes true.
            _StepCtrlConfig.CopyFrom(stepCtrlConfig);

            editor.Update(false);
        }

        public override void MoveNextFuncForCondition()
        {
        }

        public override void OutputImage()
        {
            Seq.OutputImage(dgv);
        }

        public override void ConfigToCtl()
        {
            // Both combo boxes are filled from the config's lists of allowed values, with ToName
            // giving the text shown for each value.
            cboDisplayItem.Items.Set(_StepCtrlConfig.AllDisplayItemTypes, x => _StepCtrlConfig.ToName(x));
            cboDisplayItem.SelectItem(_StepCtrlConfig.DisplayItem);

            cboSortItem.Items.Set(_StepCtrlConfig.AllColSortItemTypes, x => _StepCtrlConfig.ToName(x));
            cboSortItem.SelectItem(_StepCtrlConfig.ColSortItem);
            bolColSortIsAscending.Value = _StepCtrlConfig.ColSortIsAscending;
        }

        public override void CtlToConfig()
        {
            // Writes the current selections back into the config; editor_CtlToConfig calls this
            // method.
            _StepCtrlConfig.DisplayItem = cboDisplayItem.SelectedItem<ShareConfig.Step3WelderAlarmCtrlConfig.DisplayItemType>();
            _StepCtrlConfig.ColSortItem = cboSortItem.SelectedItem<ShareConfig.Step3WelderAlarmCtrlConfig.ColSortItemType>();
            _StepCtrlConfig.ColSortIsAscending = bolColSortIsAscending.Value;
        }

        public override void ValidateConfig()
        {
            _StepCtrlConfig.Validate();

        }

        public override void Draw(bool refreshGraphData = false)
        {
            try
            {
                // The grid stays hidden while rows and columns are rebuilt, and the finally block
                // shows it again even if a step throws.
                dgv.Visible = false;

                lblHeader1.Text = CurrentMc?.Name ?? "";
                lblHeader2.Text = ResStr(1).FormatStr(Config.SelectedAlarmName);

                colStepNo.HeaderText = ResStr(2);
                // The total column's header names the current display item, so changing between
                // count and minutes renames it.
                colJobNo.HeaderText = ResStr(3).FormatStr(_StepCtrlConfig.ToName(_StepCtrlConfig.DisplayItem));

                DataGridViewColumn sortCol;
                SortOrder sortOrder;

                // Refresh path: rebuild the menu buttons, query again, rebuild the job columns,
                // then sort the step rows by their totals in descending order.
                if (refreshGraphData)
                {
                    InitButtons(menuButtonsPanel1, KMLib.MenuCategory.Ana, Seq, new[] { new KaizenFunc { Type = CreateAlarmReport } }.ToList());

                    elementHost1.AutoSize = true;

                    // The work-category button panel is built and shown only when the account
                    // attribute passes IsAdminOrOtherCompany.
                    if (ViewerPluginBase.Program.Viewer.Service.UserLocationInfo.AccountAttributeType.IsAdminOrOtherCompany())
                    {
                        InitButtons(menuButtonsPanel2, KMLib.MenuCategory.Work, Seq, new[] { new KaizenFunc { Type = ImprovementWelderError } }.ToList());

                        elementHost2.Visible = true;
                    }
                    else
                    {
                        elementHost2.Visible = false;
                    }

                    // RefreshAlarms has to run before ResetDgvColumns, because the job columns are
                    // created from the new _Alarms.Jobs.
                    RefreshAlarms();
                    ResetDgvColumns();

                    sortCol = colJobNo;
                    sortOrder = SortOrder.Descending;
                }
                else
                {
                    // Redraw path: the current sort column and order are saved here because
                    // DrawDgv clears every row, and the sort is applied again afterwards.
                    sortCol = dgv.SortedColumn;
                    sortOrder = dgv.SortOrder;
                }

                DrawDgv();
                // SortDgvColumns reads the job totals from row 0, so it must run after DrawDgv has
                // filled that row.
                SortDgvColumns();

                // The sort is skipped when the grid was not sorted (no column, or SortOrder.None).
                if (sortCol != null && Not(sortOrder.Equals(SortOrder.None)))
                {
                    dgv.Sort(sortCol, ToListSortDirection(sortOrder));
                    dgv.ClearSelection();
                }
            }
            finally
            {
                dgv.Visible = true;
            }
        }

        private void RefreshAlarms()
        {
            // Runs the query inside Skin.Progress with a progress message, and replaces _Alarms
            // only once the results are back.
            Skin.Progress(ResStr(4), () =>
            {
                // Filters to the current machine IDs, exactly one alarm content (the selected
                // alarm name) and the configured date range.
                var cond = new GalleVio.AzureDb.SearchConditions.AlarmSearchCondition()
                {
                    McIdFilterEnabled = true,
                    SelectedMcIdList = new List<string>(Config.CurrentMcIds),
                    AlarmContentFilterEnabled = true,
                    SelectedAlarmContentList = new List<string> { Config.SelectedAlarmName },
                    FromDate = Config.FromDate,
                    ToDate = Config.ToDate,
                    SortColumn = "CallerStepNo",
                };

                // The whole ResultList is turned into a new AlarmResult.
                var alarms = ViewerPluginBase.Program.Viewer.Service.SearchDwhAlarm(cond, int.MaxValue, 0).ResultList;

                _Alarms = new AlarmResult(alarms);
            });
        }

        private void ResetDgvColumns()
        {
            // The two fixed columns are put back as the first two columns; DrawDgv and
            // SortDgvColumns skip exactly two columns to reach the job columns.
            dgv.Columns.Clear();
            dgv.Columns.AddRange(new DataGridViewColumn[] { colStepNo, colJobNo });

            foreach (var job in _Alarms.Jobs)
            {
                // The column Name is the job string, so DrawDgv can look columns up by job; Jobs
                // holds distinct values, so names never repeat.
                var col = new DataGridViewTextBoxColumn
                {
                    Name = job,
                    HeaderText = job,
                    Resizable = DataGridViewTriState.True,

                    HeaderCell =
                    {
                        Style =
                        {
                            WrapMode = DataGridViewTriState.True,
                            Alignment = DataGridViewContentAlignment.MiddleCenter,
                        },
                    }
                };

                dgv.Columns.Add(col);

                // The column is sized to its content and header, then widened by 6 pixels.
                dgv.AutoResizeColumn(col.Index);
                dgv.AutoResizeColumnHeadersHeight(col.Index);
                col.Width += 6;
            }
        }

        private void DrawDgv()
        {
            // Maps each job column by name, skipping colStepNo and colJobNo.
            var columns = dgv.Columns.ToList().Skip(2).ToDictionary(col => col.Name, col => col);

            // Counts are shown as whole numbers ("0") and minutes with one decimal place ("0.0").
            string SelectFormat() => _StepCtrlConfig.DisplayItem == ShareConfig.Step3WelderAlarmCtrlConfig.DisplayItemType.AlarmCount ? "0" : "0.0";

            dgv.Rows.Clear();
            // One row for each step plus the totals row 0; for example, 3 steps give RowCount 4.
            dgv.RowCount = _Alarms.Steps.Count + 1;

            dgv[colStepNo, 0].Value = ResStr(5).FormatStr(_StepCtrlConfig.ToName(_StepCtrlConfig.DisplayItem));

            // The bar-chart cell in row 0 of the total column is replaced by a plain text cell in
            // a large font holding the grand total; the bar loop below therefore starts at row 1.
            dgv[colJobNo, 0] = new DataGridViewTextBoxCell
            {
                Value = ev(_Alarms.SumValue()),
                Style =
                {
                    Format = SelectFormat(),
                    Font = new System.Drawing.Font(dgv.Font.OriginalFontName, 16.0F),
                },
            };

            // 合計欄
            foreach (var job in _Alarms.Jobs)
            {
                // The job's total is drawn as a vertical bar. YAxisMax is the largest job total
                // times 1.1, so with a largest total of 50 the axis reaches 55 and the tallest bar
                // fills about 91% of the height.
                dgv[columns[job], 0] = new DataGridViewVBarChartCell
                {
                    Value = ev(_Alarms.JobSumValue(job)),
                    Style =
                    {
                        Format = SelectFormat(),
                        Alignment = DataGridViewContentAlignment.BottomCenter,
                    },
                    ChartValue = ev(_Alarms.JobSumValue(job)),
                    ChartColor = KMVL.KaizenApps.GraphDataTypeMixin.GraphColor(KMVL.KaizenApps.GraphDataType.Job),
                    YAxisMax = ev(_Alarms.JobMaxValue) * 1.1,
                };
            }

            // 各STEP欄
            foreach (var (step, i) in _Alarms.Steps.AndIndex())
            {
                // Step rows start at 1 because row 0 holds the totals.
                var rowNo = i + 1;

                dgv[colStepNo, rowNo].Value = step;

                dgv[colJobNo, rowNo].Value = ev(_Alarms.StepSumValue(step));

                foreach (var job in _Alarms.Jobs)
                {
                    var v = ev(_Alarms.Value(step, job));

                    var c = dgv[columns[job], rowNo];
                    // Values that Nearly0 treats as zero are left blank; a blank does not parse as
                    // a number in dgv_SortCompare, so those cells fall back to the grid's own
                    // comparison.
                    c.Value = v.Nearly0() ? "" : v;
                    c.Style.Format = SelectFormat();
                    c.Style.Alignment = DataGridViewContentAlignment.MiddleRight;
                }
            }

            // Draws each step total in colJobNo as a horizontal bar scaled to StepMaxValue, with
            // the row colour blended 0.1 toward black.
            for (int i = 1; i < dgv.RowCount; ++i)
            {
                var cell = dgv[colJobNo, i].AsHBarChart();
                var color = GetBarGraphColor(i).Blend(System.Drawing.Color.Black, 0.1);

                // The (double) unboxing works because the value came from ev, which returns a
                // double; an int stored there would throw on this cast.
                SetDgvHBarChartValue(cell, color, (double)cell.Value, ev(_Alarms.StepMaxValue), SelectFormat());
            }

            // Row 0 is made 200 pixels tall to fit the vertical bars and frozen at the top;
            // freezing column 1 keeps both fixed columns in view during horizontal scrolling.
            dgv.Rows[0].Height = 200;
            dgv.Rows[0].Frozen = true;
            dgv.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.EnableResizing;
            dgv.Columns[1].Frozen = true;
        }

        /// <summary>
        /// Picks one member of the pair according to the display item: (3, 12.5) gives 3 for
        /// AlarmCount and 12.5 for any other setting.
        /// </summary>
        private double ev((int count, double min) value)
        {
            return _StepCtrlConfig.DisplayItem == ShareConfig.Step3WelderAlarmCtrlConfig.DisplayItemType.AlarmCount ? value.count : value.min;
        }

        /// <summary>
        /// Aggregates the alarms by (step, job) into a count and a total duration in minutes, and
        /// computes the largest step total and job total for scaling the bars.
        /// </summary>
        private class AlarmResult
        {
            public List<string> Steps { get; }
            public (int count, double min) StepMaxValue { get; }
            public List<string> Jobs { get; }
            public (int count, double min) JobMaxValue { get; }

            /// <summary>
            /// Only pairs that have alarms are stored, so a missing key means no alarms for that
            /// step and job.
            /// </summary>
            private readonly Dictionary<(string step, string job), (int count, double min)> _valueDic = new Dictionary<(string, string), (int, double)>();

            public AlarmResult(List<GalleVio.AzureDb.Plugin.IAlarm> alarms)
            {
                // Empty step or job fields are replaced by resource placeholder strings, so they
                // form their own group. For example, two alarms at the same step and job lasting 2
                // and 3.5 minutes give (2, 5.5).
                foreach (var (key, value) in alarms.ToList(x => new { Step = x.OccurredRow.ToNotEmpty(ResStr(6)), Job = x.OccurredPrgNo.ToNotEmpty(ResStr(7)), x })
                                                   .GroupBy(x => (x.Step, x.Job)))
                {
                    _valueDic[key] = (value.Count(), value.Sum(x => (x.x.AlarmEndDate - x.x.AlarmStartDate).TotalMinutes));
                }

                // The row and column keys are the distinct steps and jobs found among the grouped
                // pairs.
                Steps = _valueDic.Keys.Select(x => x.step).Distinct().OrderBy().ToList();

                Jobs = _valueDic.Keys.Select(x => x.job).Distinct().OrderBy().ToList();

                // Enumerable.Max throws on an empty sequence, so when there are no alarms both
                // maximums are set to (0, 0) instead.
                if (alarms.Any())
                {
                    var steps = _valueDic.GroupBy(x => x.Key.step)
                                         .Select(g => (count: g.Sum(x => x.Value.count), min: g.Sum(x => x.Value.min)))
                                         .ToList();
                    // The largest count and the largest minute total are taken separately and can
                    // come from different steps.
                    StepMaxValue = (steps.Max(x => x.count), steps.Max(x => x.min));

                    var jobs = _valueDic.GroupBy(x => x.Key.job)
                                        .Select(g => (count: g.Sum(x => x.Value.count), min: g.Sum(x => x.Value.min)))
                                        .ToList();
                    JobMaxValue = (jobs.Max(x => x.count), jobs.Max(x => x.min));
                }
                else
                {
                    StepMaxValue = (0, 0);
                    JobMaxValue = (0, 0);
                }
            }

            public (int count, double min) Value(string step, string job)
            {
                // Goes through ValueOrDefault because pairs with no alarms are absent from the
                // dictionary.
                return _valueDic.ValueOrDefault((step, job));
            }

            /// <summary>
            /// The grand total over every pair, shown in row 0 of the total column.
            /// </summary>
            public (int count, double min) SumValue()
            {
                var values = _valueDic.Values;

                return (values.Sum(x => x.count), values.Sum(x => x.min));
            }

            public (int count, double min) StepSumValue(string step)
            {
                // Scans the whole dictionary on each call; DrawDgv calls it once for each step
                // row.
                var values = _valueDic.Where(x => x.Key.step == step).Values().ToList();

                return (values.Sum(x => x.count), values.Sum(x => x.min));
            }

            public (int count, double min) JobSumValue(string job)
            {
                var values = _valueDic.Where(x => x.Key.job == job).Values().ToList();

                return (values.Sum(x => x.count), values.Sum(x => x.min));
            }

        }
        /// <summary>
        /// Reorders only the job columns, by changing DisplayIndex while leaving the collection
        /// order unchanged, so lookups by name and by index stay valid. The key is either the job
        /// name or the job's total from row 0, reversed when the order is descending.
        /// </summary>
        private void SortDgvColumns()
        {
            var cols = dgv.Columns.ToList().Skip(2).Select(col => new { col, col.Name, value = dgv[col, 0].Value });

            var sortedCols = _StepCtrlConfig.ColSortItem == ShareConfig.Step3WelderAlarmCtrlConfig.ColSortItemType.JobNo
                ? cols.OrderBy(col => col.Name) : cols.OrderBy(col => col.value);
            var iter = _StepCtrlConfig.ColSortIsAscending ? sortedCols : sortedCols.Reverse();

            foreach (var (col, i) in iter.ToList(x => x.col).AndIndex())
            {
                // Display positions start at 2, after the two fixed columns.
                dgv.Columns[dgv.Columns.IndexOf(col)].DisplayIndex = i + 2;
            }
        }

        private void dgv_SortCompare(object sender, DataGridViewSortCompareEventArgs e)
        {
            // Any comparison involving the totals row is marked handled with SortResult left at 0.
            if (e.RowIndex1 == 0 || e.RowIndex2 == 0)
            {
                e.Handled = true;
                return;
            }

            // Compares the two cells as numbers when both parse; otherwise the event is left
            // unhandled and the grid's default comparison is used.
            if (double.TryParse(e.CellValue1.ToString(), out var x1) && double.TryParse(e.CellValue2.ToString(), out var x2))
            {
                e.SortResult = x1.CompareTo(x2);
                e.Handled = true;
                return;
            }
        }

        private void Ctrl_Changed(object sender, EventArgs e)
        {
            // Shared by the ascending toggle and both combo boxes.
            editor.Update(true);
        }

        private void editor_ConfigToCtl(object sender, EventArgs e)
        {
            ConfigToCtl();
        }

        private void editor_CtlToConfig(object sender, EventArgs e)
        {
            CtlToConfig();
        }

        private void editor_AfterUpdate(object sender, EventArgs e)
        {
            // Draws without querying again, so display and sort changes reuse the cached alarms.
            Draw();
        }

        private static string ResStr(int no)
        {
            // Looks up text number no from the resource set named "Step3WelderAlarmCtrl".
            return ViewerPlugin.ResStr.Get("Step3WelderAlarmCtrl", no);
        }

        // Override methods
        protected override void Dispose(bool disposing)
        {
            // Disposes the designer component container when disposing is true, then lets the base
            // class finish.
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        #region Designer generated code

        private IContainer components = null;

        /// <summary>
        /// Builds the layout: the header, settings row and grid on the left, and the advice text
        /// and two button panels on the right. The Japanese placeholder texts set here are replaced
        /// with resource strings in the constructor.
        /// </summary>
        private void InitializeComponent()
        {
            components = new Container();
            var dataGridViewCellStyle2 = new DataGridViewCellStyle();
            var dataGridViewMouseOverCellStyle2 = new DataGridViewMouseOverCellStyle();
            var dataGridViewCellStyle3 = new DataGridViewCellStyle();
            var dataGridViewSortOption2 = new DataGridViewSortOption();
            linerPanel1 = new LinerPanel();
            bolColSortIsAscending = new BoolBox();
            panel3 = new Panel();
            cboSortItem = new ComboBox();
            lblSortItem = new Label();
            panel2 = new Panel();
            lpDisplayItem = new LinerPanel();
            cboDisplayItem = new ComboBox();
            label1 = new Label();
            panel6 = new Panel();
            panel1 = new Panel();
            dgv = new KMLib.Controls.KmDataGridView();
            colStepNo = new DataGridViewTextBoxColumn();
            colJobNo = new DataGridViewHBarChartColumn();
            lblHeader1 = new Label();
            lblHeader2 = new Label();
            editor = new Editor(components);
            pnlRight = new Panel();
            elementHost2 = new ElementHostEx();
            menuButtonsPanel2 = new KMLib.MenuButtonsPanel();
            panel5 = new Panel();
            elementHost1 = new ElementHostEx();
            menuButtonsPanel1 = new KMLib.MenuButtonsPanel();
            panel4 = new Panel();
            linerPanel2 = new LinerPanel();
            label2 = new Label();
            pnlLeft = new Panel();
            linerPanel1.SuspendLayout();
            lpDisplayItem.SuspendLayout();
            panel6.SuspendLayout();
            panel1.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)dgv).BeginInit();
            pnlRight.SuspendLayout();
            linerPanel2.SuspendLayout();
            pnlLeft.SuspendLayout();
            SuspendLayout();
            // 
            // linerPanel1
            // 
            linerPanel1.Controls.Add(bolColSortIsAscending);
            linerPanel1.Controls.Add(panel3);
            linerPanel1.Controls.Add(cboSortItem);
            linerPanel1.Controls.Add(lblSortItem);
            linerPanel1.Controls.Add(panel2);
            linerPanel1.Controls.Add(lpDisplayItem);
            linerPanel1.Dock = DockStyle.Top;
            linerPanel1.Header.FontSize = 0F;
            linerPanel1.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            linerPanel1.Header.Padding = new Padding(0, 0, 4, 0);
            linerPanel1.Header.Text = "";
            linerPanel1.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            linerPanel1.Header.Visible = false;
            linerPanel1.Header.Width = 150;
            linerPanel1.Location = new System.Drawing.Point(0, 75);
            linerPanel1.Name = "linerPanel1";
            linerPanel1.Size = new System.Drawing.Size(550, 40);
            linerPanel1.TabIndex = 3;
            linerPanel1.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            linerPanel1.UnderlineVisible = false;
            // 
            // bolColSortIsAscending
            // 
            bolColSortIsAscending.FalseText = "||降順||";
            linerPanel1.SetHorizontalDock(bolColSortIsAscending, LinerPanelHorizontalDock.Left);
            bolColSortIsAscending.IsVertical = false;
            bolColSortIsAscending.Location = new System.Drawing.Point(449, 0);
            bolColSortIsAscending.Name = "bolColSortIsAscending";
            bolColSortIsAscending.ReversArrange = false;
            bolColSortIsAscending.Size = new System.Drawing.Size(250, 40);
            bolColSortIsAscending.Style = BoolBoxStyle.None;
            bolColSortIsAscending.TabIndex = 4;
            bolColSortIsAscending.TrueText = "||昇順||";
            bolColSortIsAscending.Value = false;
            linerPanel1.SetVerticalDock(bolColSortIsAscending, LinerPanelVerticalDock.Middle);
            bolColSortIsAscending.ValueChanged += Ctrl_Changed;
            // 
            // panel3
            // 
            linerPanel1.SetHorizontalDock(panel3, LinerPanelHorizontalDock.Left);
            panel3.Location = new System.Drawing.Point(439, 0);
            panel3.Name = "panel3";
            panel3.Size = new System.Drawing.Size(10, 40);
            panel3.TabIndex = 13;
            linerPanel1.SetVerticalDock(panel3, LinerPanelVerticalDock.Middle);
            // 
            // cboSortItem
            // 
            cboSortItem.DropDownStyle = ComboBoxStyle.DropDownList;
            cboSortItem.FormattingEnabled = true;
            linerPanel1.SetHorizontalDock(cboSortItem, LinerPanelHorizontalDock.Left);
            cboSortItem.Location = new System.Drawing.Point(285, 10);
            cboSortItem.Name = "cboSortItem";
            cboSortItem.Size = new System.Drawing.Size(154, 20);
            cboSortItem.TabIndex = 12;
            linerPanel1.SetVerticalDock(cboSortItem, LinerPanelVerticalDock.Bottom);
            cboSortItem.SelectionChangeCommitted += Ctrl_Changed;
            // 
            // lblSortItem
            // 
            lblSortItem.AutoSize = true;
            linerPanel1.SetHorizontalDock(lblSortItem, LinerPanelHorizontalDock.Left);
            lblSortItem.Location = new System.Drawing.Point(246, 14);
            lblSortItem.Name = "lblSortItem";
            lblSortItem.Size = new System.Drawing.Size(39, 12);
            lblSortItem.TabIndex = 8;
            lblSortItem.Text = "||並び順||";
            lblSortItem.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            linerPanel1.SetVerticalDock(lblSortItem, LinerPanelVerticalDock.Bottom);
            // 
            // panel2
            // 
            linerPanel1.SetHorizontalDock(panel2, LinerPanelHorizontalDock.Left);
            panel2.Location = new System.Drawing.Point(236, 0);
            panel2.Name = "panel2";
            panel2.Size = new System.Drawing.Size(10, 40);
            panel2.TabIndex = 15;
            linerPanel1.SetVerticalDock(panel2, LinerPanelVerticalDock.Middle);
            // 
            // lpDisplayItem
            // 
            lpDisplayItem.AutoSize = true;
            lpDisplayItem.AutoSizeMode = AutoSizeMode.GrowAndShrink;
            lpDisplayItem.Controls.Add(cboDisplayItem);
            lpDisplayItem.Controls.Add(label1);
            lpDisplayItem.Header.FontSize = 0F;
            lpDisplayItem.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            lpDisplayItem.Header.Padding = new Padding(0, 0, 4, 0);
            lpDisplayItem.Header.Text = "";
            lpDisplayItem.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            lpDisplayItem.Header.Visible = false;
            lpDisplayItem.Header.Width = 150;
            linerPanel1.SetHorizontalDock(lpDisplayItem, LinerPanelHorizontalDock.Left);
            lpDisplayItem.Location = new System.Drawing.Point(0, 0);
            lpDisplayItem.Name = "lpDisplayItem";
            lpDisplayItem.Size = new System.Drawing.Size(236, 40);
            lpDisplayItem.TabIndex = 14;
            lpDisplayItem.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            lpDisplayItem.UnderlineVisible = false;
            linerPanel1.SetVerticalDock(lpDisplayItem, LinerPanelVerticalDock.Middle);
            // 
            // cboDisplayItem
            // 
            cboDisplayItem.DropDownStyle = ComboBoxStyle.DropDownList;
            cboDisplayItem.FormattingEnabled = true;
            lpDisplayItem.SetHorizontalDock(cboDisplayItem, LinerPanelHorizontalDock.Left);
            cboDisplayItem.Location = new System.Drawing.Point(53, 10);
            cboDisplayItem.Name = "cboDisplayItem";
            cboDisplayItem.Size = new System.Drawing.Size(180, 20);
            cboDisplayItem.TabIndex = 6;
            lpDisplayItem.SetVerticalDock(cboDisplayItem, LinerPanelVerticalDock.Bottom);
            cboDisplayItem.SelectedIndexChanged += Ctrl_Changed;
            // 
            // label1
            // 
            label1.AutoSize = true;
            lpDisplayItem.SetHorizontalDock(label1, LinerPanelHorizontalDock.Left);
            label1.Location = new System.Drawing.Point(0, 14);
            label1.Name = "label1";
            label1.Size = new System.Drawing.Size(53, 12);
            label1.TabIndex = 0;
            label1.Text = "||表示内容||";
            label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            lpDisplayItem.SetVerticalDock(label1, LinerPanelVerticalDock.Bottom);
            // 
            // panel6
            // 
            panel6.BackColor = System.Drawing.SystemColors.Control;
            panel6.Controls.Add(panel1);
            panel6.Dock = DockStyle.Fill;
            panel6.Location = new System.Drawing.Point(0, 115);
            panel6.Name = "panel6";
            panel6.Size = new System.Drawing.Size(550, 685);
            panel6.TabIndex = 1;
            // 
            // panel1
            // 
            panel1.Controls.Add(dgv);
            panel1.Dock = DockStyle.Fill;
            panel1.Location = new System.Drawing.Point(0, 0);
            panel1.Margin = new Padding(0);
            panel1.Name = "panel1";
            panel1.Size = new System.Drawing.Size(550, 685);
            panel1.TabIndex = 0;
            // 
            // dgv
            // 
            dgv.AllowUserToAddRows = false;
            dgv.AllowUserToDeleteRows = false;
            dgv.AllowUserToResizeRows = false;
            dgv.BorderColor = System.Drawing.SystemColors.ControlDarkDark;
            dgv.BorderStyle = BorderStyle.None;
            dgv.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText;
            dataGridViewCellStyle2.Alignment = DataGridViewContentAlignment.MiddleCenter;
            dataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Control;
            dataGridViewCellStyle2.Font = new System.Drawing.Font("MS UI Gothic", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, 128);
            dataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.WindowText;
            dataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight;
            dataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText;
            dataGridViewCellStyle2.WrapMode = DataGridViewTriState.True;
            dgv.ColumnHeadersDefaultCellStyle = dataGridViewCellStyle2;
            dgv.ColumnHeadersHeight = 40;
            dgv.Columns.AddRange(new DataGridViewColumn[] { colStepNo, colJobNo });
            dgv.Dock = DockStyle.Fill;
            dgv.DoubleBuffered = true;
            dgv.HideSelection = false;
            dgv.Location = new System.Drawing.Point(0, 0);
            dataGridViewMouseOverCellStyle2.BackColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle2.ColumnFrozenIgnore = false;
            dataGridViewMouseOverCellStyle2.ForeColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle2.RowFrozenIgnore = false;
            dataGridViewMouseOverCellStyle2.SelectionBackColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle2.SelectionForeColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle2.Target = DataGridViewMouseOverCellStyleTarget.Row;
            dgv.MouseOverCellStyle = dataGridViewMouseOverCellStyle2;
            dgv.MultiSelect = false;
            dgv.Name = "dgv";
            dgv.ReadOnly = true;
            dgv.ReadOnlyCellSkip = false;
            dataGridViewCellStyle3.Alignment = DataGridViewContentAlignment.MiddleLeft;
            dataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Control;
            dataGridViewCellStyle3.Font = new System.Drawing.Font("MS UI Gothic", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, 128);
            dataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowText;
            dataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight;
            dataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText;
            dataGridViewCellStyle3.WrapMode = DataGridViewTriState.True;
            dgv.RowHeadersDefaultCellStyle = dataGridViewCellStyle3;
            dgv.RowHeadersVisible = false;
            dgv.RowTemplate.Height = 25;
            dgv.Size = new System.Drawing.Size(550, 685);
            dataGridViewSortOption2.ValueEmptyIsLast = false;
            dgv.SortOption = dataGridViewSortOption2;
            dgv.TabIndex = 0;
            dgv.UseEditMenu = false;
            dgv.VisualStyle = KMLib.Controls.DataGridViewVisualStyle.CaptionBar;
            dgv.SortCompare += dgv_SortCompare;
            // 
            // colStepNo
            // 
            colStepNo.HeaderText = "||STEP番号||";
            colStepNo.Name = "colStepNo";
            colStepNo.ReadOnly = true;
            colStepNo.Width = 180;
            // 
            // colJobNo
            // 
            colJobNo.HeaderText = "||JOB番号||";
            colJobNo.Name = "colJobNo";
            colJobNo.ReadOnly = true;
            colJobNo.Width = 180;
            // 
            // lblHeader1
            // 
            lblHeader1.Dock = DockStyle.Top;
            lblHeader1.Location = new System.Drawing.Point(0, 0);
            lblHeader1.Name = "lblHeader1";
            lblHeader1.Size = new System.Drawing.Size(550, 40);
            lblHeader1.TabIndex = 2;
            lblHeader1.Text = "***";
            lblHeader1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            // 
            // lblHeader2
            // 
            lblHeader2.Dock = DockStyle.Top;
            lblHeader2.Location = new System.Drawing.Point(0, 40);
            lblHeader2.Name = "lblHeader2";
            lblHeader2.Size = new System.Drawing.Size(550, 35);
            lblHeader2.TabIndex = 1;
            lblHeader2.Text = "||アラーム発生の詳細解析||";
            lblHeader2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            // 
            // editor
            // 
            editor.ConfigToCtl += editor_ConfigToCtl;
            editor.CtlToConfig += editor_CtlToConfig;
            editor.AfterUpdate += editor_AfterUpdate;
            // 
            // pnlRight
            // 
            pnlRight.Controls.Add(elementHost2);
            pnlRight.Controls.Add(panel5);
            pnlRight.Controls.Add(elementHost1);
            pnlRight.Controls.Add(panel4);
            pnlRight.Controls.Add(linerPanel2);
            pnlRight.Dock = DockStyle.Right;
            pnlRight.Location = new System.Drawing.Point(550, 0);
            pnlRight.Name = "pnlRight";
            pnlRight.Size = new System.Drawing.Size(450, 800);
            pnlRight.TabIndex = 1;
            // 
            // elementHost2
            // 
            elementHost2.AutoSize = true;
            elementHost2.Dock = DockStyle.Top;
            elementHost2.Location = new System.Drawing.Point(0, 391);
            elementHost2.Name = "elementHost2";
            elementHost2.Size = new System.Drawing.Size(450, 124);
            elementHost2.TabIndex = 8;
            elementHost2.Text = "elementHostEx1";
            elementHost2.Child = menuButtonsPanel2;
            // 
            // panel5
            // 
            panel5.Dock = DockStyle.Top;
            panel5.Location = new System.Drawing.Point(0, 381);
            panel5.Name = "panel5";
            panel5.Size = new System.Drawing.Size(450, 10);
            panel5.TabIndex = 15;
            // 
            // elementHost1
            // 
            elementHost1.Dock = DockStyle.Top;
            elementHost1.Location = new System.Drawing.Point(0, 93);
            elementHost1.Name = "elementHost1";
            elementHost1.Size = new System.Drawing.Size(450, 288);
            elementHost1.TabIndex = 7;
            elementHost1.Text = "elementHost1";
            elementHost1.Child = menuButtonsPanel1;
            // 
            // panel4
            // 
            panel4.Dock = DockStyle.Top;
            panel4.Location = new System.Drawing.Point(0, 83);
            panel4.Name = "panel4";
            panel4.Size = new System.Drawing.Size(450, 10);
            panel4.TabIndex = 14;
            // 
            // linerPanel2
            // 
            linerPanel2.Controls.Add(label2);
            linerPanel2.Dock = DockStyle.Top;
            linerPanel2.Header.FontSize = 0F;
            linerPanel2.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            linerPanel2.Header.Padding = new Padding(0, 0, 4, 0);
            linerPanel2.Header.Text = "";
            linerPanel2.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            linerPanel2.Header.Visible = false;
            linerPanel2.Header.Width = 150;
            linerPanel2.Location = new System.Drawing.Point(0, 0);
            linerPanel2.Name = "linerPanel2";
            linerPanel2.Size = new System.Drawing.Size(450, 83);
            linerPanel2.TabIndex = 6;
            linerPanel2.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            linerPanel2.UnderlineVisible = false;
            // 
            // label2
            // 
            label2.AutoSize = true;
            linerPanel2.SetHorizontalDock(label2, LinerPanelHorizontalDock.Center);
            label2.Location = new System.Drawing.Point(124, 23);
            label2.Name = "label2";
            label2.Size = new System.Drawing.Size(202, 36);
            label2.TabIndex = 3;
            label2.Text = "||改善可能な対処方法\r\n\r\n下記から改善方法をご確認いただけます。||";
            label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            linerPanel2.SetVerticalDock(label2, LinerPanelVerticalDock.Bottom);
            // 
            // pnlLeft
            // 
            pnlLeft.Controls.Add(panel6);
            pnlLeft.Controls.Add(linerPanel1);
            pnlLeft.Controls.Add(lblHeader2);
            pnlLeft.Controls.Add(lblHeader1);
            pnlLeft.Dock = DockStyle.Fill;
            pnlLeft.Location = new System.Drawing.Point(0, 0);
            pnlLeft.Name = "pnlLeft";
            pnlLeft.Size = new System.Drawing.Size(550, 800);
            pnlLeft.TabIndex = 1;
            // 
            // Step3WelderAlarmCtrl
            // 
            AutoScaleMode = AutoScaleMode.None;
            Controls.Add(pnlLeft);
            Controls.Add(pnlRight);
            Name = "Step3WelderAlarmCtrl";
            Size = new System.Drawing.Size(1000, 800);
            linerPanel1.ResumeLayout(false);
            linerPanel1.PerformLayout();
            lpDisplayItem.ResumeLayout(false);
            lpDisplayItem.PerformLayout();
            panel6.ResumeLayout(false);
            panel1.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)dgv).EndInit();
            pnlRight.ResumeLayout(false);
            pnlRight.PerformLayout();
            linerPanel2.ResumeLayout(false);
            linerPanel2.PerformLayout();
            pnlLeft.ResumeLayout(false);
            ResumeLayout(false);
        }

        #endregion

        private KMLib.Controls.KmDataGridView dgv;
        private Panel panel6;
        private Panel panel1;
        private LinerPanel linerPanel1;
        private BoolBox bolColSortIsAscending;
        private Panel panel3;
        private ComboBox cboSortItem;
        private Label lblSortItem;
        private Label label1;
        private LinerPanel lpDisplayItem;
        private ComboBox cboDisplayItem;
        private Label lblHeader1;
        private Label lblHeader2;
        private Editor editor;
        private Panel panel2;
        private Panel pnlRight;
        private Panel pnlLeft;
        private LinerPanel linerPanel2;
        private Label label2;
        private ElementHostEx elementHost1;
        private KMLib.MenuButtonsPanel menuButtonsPanel1;
        private ElementHostEx elementHost2;
        private KMLib.MenuButtonsPanel menuButtonsPanel2;
        /// <summary>
        /// Both fixed columns are created once here and added again by ResetDgvColumns, so their
        /// header text and widths carry over between refreshes.
        /// </summary>
        private DataGridViewTextBoxColumn colStepNo;
        private DataGridViewHBarChartColumn colJobNo;
        private Panel panel4;
        private Panel panel5;
    }
}
