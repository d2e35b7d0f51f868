/*
 * A daily operation-rate monitor. The user picks machines, a date range and a sort column in the
 * side panel. The form fetches per-machine daily aggregates and shows them in a grid with two
 * header rows (month, day) and one row per machine, each value cell colored by a threshold, and it
 * can export every value type to an Excel workbook. Flow1 binds the search controls to
 * EditingConfig, and Flow2 binds the value-type combo to the form's ValueType and redraws on
 * ConfigToCtl. A completed fetch copies EditingConfig into ResultConfig, so layout, filtering,
 * sorting and export follow the last fetched conditions, and a null Result tells RefreshReport to
 * query again.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Diagnostics;
using System.Drawing;
using System.Linq;
using System.Threading.Tasks;
using System.Windows.Forms;
using Ralvero.Common;
using Ralvero.Common.Data;
using Ralvero.Common.Data.EPPlus;
using Ralvero.Common.UI;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Controls;
using EvlaTix.KMLib.Forms;
using EvlaTix.KMLib.Work;
using EvlaTix.KMV.DataSources;
using EvlaTix.KMV.LoadResultForms;
using EvlaTix.KMV.OperationRates;
using EvlaTix.KMV.Properties;
using JetBrains.Annotations;
using GalleVio;
using GalleVio.AzureDb;
using GalleVio.AzureDb.SearchConditions;
using GalleVio.LoadViews;
using GalleVio.OperationRates;
using OfficeOpenXml;
using OfficeOpenXml.Style;

namespace EvlaTix.KMV.Forms
{
    public partial class OperationRateForm : MdiChildFormBase
    {
        /// <summary>
        /// Last fetched aggregate; null means the next RefreshReport queries the service instead of
        /// redrawing from memory.
        /// </summary>
        private SearchResult<AggDailyOperationRate> Result { get; set; }
        /// <summary>
        /// Leading non-date columns in grid order; their count is also the offset of the first date
        /// column in both the grid and the Excel sheet.
        /// </summary>
        private List<GridDisplayInfo> FixedColumns { get; }
        /// <summary>
        /// Machine master list, read from DbManager on first access and reused for the form's
        /// lifetime.
        /// </summary>
        private Lazy<List<MachineInfo>> McsLazy { get; } = Ralvero.Common.Data.Lazy.New(() => Program.DbManager.GetMcList(false, true, false, false, true));
        /// <summary>
        /// DisplayProperty names of the fixed columns to show; persisted by SaveConfig and restored
        /// by LoadConfig.
        /// </summary>
        private List<string> DisplayFixedColumnNames { get; set; } = new List<string>();

        #region エディタ

        /// <summary>
        /// Snapshot of the conditions behind Result, copied from EditingConfig only when a fetch
        /// finishes.
        /// </summary>
        private OperationRateReportConfig ResultConfig { get; } = new OperationRateReportConfig();
        /// <summary>
        /// Conditions as currently edited in the side panel; read by the next fetch and by
        /// SaveConfig.
        /// </summary>
        private OperationRateReportConfig EditingConfig { get; } = new OperationRateReportConfig();
        private EditorFlow<OperationRateReportConfig> Flow1 { get; }

        /// <summary>
        /// Metric shown in the grid; it picks the daily values, the average and the coloring
        /// threshold.
        /// </summary>
        private OperationRateValueType ValueType { get; set; }
        /// <summary>
        /// Binds the form itself, so the combo reads and writes the ValueType property above.
        /// </summary>
        private EditorFlow<OperationRateForm> Flow2 { get; }

        #endregion

        #region コンスタラクタ

        public OperationRateForm()
        {
            // Designer setup must come first because every later line touches the controls it
            // creates.
            InitializeComponent();
            this.ChangeFont();
            EvlaTix.KMLib.Controls.Gui.Init(this);

            #region UI

            caption4.Text = ResStr(23);
            btnRefresh.Text = ResStr(24);
            radioSortDesc.Text = ResStr(25);
            radioSortAsc.Text = ResStr(26);
            btnSortSelect.Text = ResStr(27);
            caption3.Text = ResStr(28);

            labelSelectedMc.Text = ResStr(29);
            btnMcSelect.Text = ResStr(30);

            caption2.Text = ResStr(31);

            ConfigTitle = ResStr(32);
            btnClmVisible.Text = ResStr(33);

            btnClmVisible.Text = ResStr(34);
            btnExcelOut.Text = ResStr(35);

            Text = ResStr(37);

            btnConfig.Text = ResStr(42);

            #endregion

            #region 固定列

            // The Avg entry maps to no machine field; GetFixedColumnValue gives it an empty string
            // and DrawDgvColor or the Excel writer fills in the average.
            FixedColumns = new List<GridDisplayInfo> {
                new GridDisplayInfo { DisplayProperty = "Country", Header = ResStr(38) , Width = 150, IsDetail = true },
                new GridDisplayInfo { DisplayProperty = "Company", Header = ResStr(5)  , Width = 180, IsDetail = true },
                new GridDisplayInfo { DisplayProperty = "Factory", Header = ResStr(6)  , Width = 150, IsDetail = true },
                new GridDisplayInfo { DisplayProperty = "Building", Header = ResStr(7)  , Width = 130, IsDetail = true },
                new GridDisplayInfo { DisplayProperty = "LineName", Header = ResStr(8)  , Width = 150, IsDetail = true },
                new GridDisplayInfo { DisplayProperty = "EquipmentName", Header = ResStr(9)  , Width = 150 ,IsDetail = false },
                new GridDisplayInfo { DisplayProperty = "PcName"       , Header = "PAD ID"  , Width = 170 ,IsDetail = true  },
                new GridDisplayInfo { DisplayProperty = AvgDisplayProperty, Header = ResStr(39)          , Width = 170 ,IsDetail = true  },
            };

            #endregion

            #region 検索条件

            Flow1 = new EditorFlow<OperationRateReportConfig>(EditingConfig);
            // Shows the count of selected machines, or 0 when the list is null.
            Flow1.Add(() => labelSelectedMc.Text = string.Format(ResStr(15), EditingConfig.Mcs?.Count ?? 0));
            Flow1.Add(dtpStart, x => x.BeginDate);
            Flow1.Add(dtpEnd, x => x.EndDate);

            // Shows the header of the chosen sort column, or an empty label when SortColumn
            // matches no fixed column.
            Flow1.Add(() => lblSortColumn2.Text = FixedColumns.FirstOrDefault(x => x.DisplayProperty == EditingConfig.SortColumn)?.Header ?? "");
            // Both radio buttons bind the same bool: Asc checked means true and Desc checked means
            // false.
            Flow1.Add(radioSortAsc, x => x.Acending, true);
            Flow1.Add(radioSortDesc, x => x.Acending, false);

            #endregion

            #region 表示設定

            Flow2 = new EditorFlow<OperationRateForm>(this);

            // The combo items are rebuilt before its selection is bound, so the available types
            // follow the machines that currently pass the filter.
            Flow2.Add(() => cboValueType.Items.Set(ValueTypes, t => t.NameAndUnit()));
            Flow2.Add(cboValueType, x => x.ValueType);

            // Any editor2 push to the controls redraws the grid, and while Result is non-null that
            // redraw reuses the fetched data without a query.
            Flow2.AddConfigToCtl(() => RefreshReport());

            #endregion
        }

        #endregion

        public override string MenuId => GetMenuId();

        public static string GetMenuId() => "OperatingStatusMonitor";

        private List<MachineInfo> Mcs => McsLazy.Value;

        /// <summary>
        /// Value types are derived from the distinct major types of the filtered machines, so they
        /// change with ResultConfig.Mcs and the filter view.
        /// </summary>
        private List<OperationRateValueType> ValueTypes => OperationRateValueTypeMixIn.GetAll(GetFilteredMcs().Select(x => x.MajorType).Distinct().ToList());

        [UsedImplicitly]
        private List<MachineInfo> SelectedMcInfos => EditingConfig.Mcs;

        /// <summary>
        /// Rows 0 and 1 are the month and day header rows, and machine rows start at index 2.
        /// </summary>
        private List<int> HeaderRows { get; } = new List<int> { 0, 1 };

        /// <summary>
        /// An empty selection keeps the previous machine list; the finally block refreshes the
        /// controls and saves the config even after an error.
        /// </summary>
        private void btnMcSelect_Click(object sender, EventArgs e)
        {
            try
            {
                List<MachineInfo> selected = Mcs.SelectItems(this, EditingConfig.Mcs, false, int.MaxValue, true, null, false);

                if (selected.Count > 0)
                    EditingConfig.Mcs.Initialize(selected);
            }
            catch (Exception ex)
            {
                Program.SetErr(ex);
            }
            finally
            {
                editor1.Update(false);
                SaveConfig();
            }
        }

        private void btnRefresh_Click(object sender, EventArgs e)
        {
            // The day count is inclusive, e.g. 1 Jan to 31 Dec of a non-leap year gives 364 + 1 =
            // 365, and anything over 1095 days is rejected.
            if ((EditingConfig.EndDate - EditingConfig.BeginDate).Days + 1 > 1095)
            {
                Program.ShowErrMsgBox(ResStr(1));
                return;
            }

            if (EditingConfig.Mcs.IsNullOrEmpty())
            {
                Program.ShowErrMsgBox(ResStr(2));
                return;
            }

            // Clearing Result forces RefreshReport to query with the current EditingConfig.
            Result = null;
            RefreshReport();
            SaveConfig();
        }

        private void btnSortSelect_Click(object sender, EventArgs e)
        {
            // Maps header text back to DisplayProperty; ToDictionary throws if two fixed columns
            // share a header.
            Dictionary<string, string> keys = FixedColumns.ToDictionary(c => c.Header, c => c.DisplayProperty);

            KmSelectForm<string> frm = new KmSelectForm<string>();
            frm.SetItems(FixedColumns.Select(c => c.Header).ToList());
            if (frm.ShowDialogAndDispose().IsNotOk()) return;

            // Only EditingConfig changes here; SortDgv reads ResultConfig, so the grid order
            // follows after the next fetch.
            EditingConfig.SortColumn = keys[frm.SelectedValue];
            editor1.Update(false);
        }

        /// <summary>
        /// Rebuilds all columns and the two header rows from ResultConfig: fixed headers span both
        /// rows, there is one column per day, and month cells are merged across their days.
        /// </summary>
        private void BuildReportHeader()
        {
            DateTime bd = ResultConfig.BeginDate;
            DateTime ed = ResultConfig.EndDate;
            bool[] fr = new bool[FixedColumns.Count];

            dgvReport.Columns.Clear();
            dgvReport.Rows.Clear();

            DataGridViewColumnCollection cols = dgvReport.Columns;
            DataGridViewRowCollection rows = dgvReport.Rows;

            // A column must exist before rows can be added to a DataGridView, so col0 is created
            // ahead of rows.Add(2).
            cols.Add($"col0", "");
            cols[0].SortMode = DataGridViewColumnSortMode.NotSortable;
            cols[0].Width = FixedColumns[0].Width;
            rows.Add(2);
            DataGridViewRow month = rows[0];
            DataGridViewRow day = rows[1];
            month.Height = 30;
            day.Height = 30;
            month.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter;
            day.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter;

            int i;
            Dictionary<string, string> dic = FixedColumns.Select(p => p.DisplayProperty).ToDictionary(p => p, p => p);

            for (i = 0; i < FixedColumns.Count; i++)
            {
                // Index 0 already exists from the step above; the later indexes are created here.
                if (cols.ContainsIndex(i).Not())
                {
                    cols.Add("col" + i, "");
                    cols[i].SortMode = DataGridViewColumnSortMode.NotSortable;
                    cols[i].Width = FixedColumns[i].Width;
                }

                cols[i].Tag = FixedColumns[i];
                fr[i] = dic.ContainsKey(FixedColumns[i].DisplayProperty);

                DataGridViewTextBoxCell c = new DataGridViewTextBoxCell
                {
                    Value = FixedColumns[i].Header
                };
                month.Cells[i] = c;
                // Span is one column wide and two rows tall, so each fixed header covers both the
                // month and the day rows.
                month.Cells[i].SetSpan(1, 2);
            }

            // After the loop i equals FixedColumns.Count, so the last fixed column is frozen,
            // which in a DataGridView also freezes every column to its left.
            cols[i - 1].Frozen = true;
            // Freezing the day row also freezes the month row above it, so both headers stay
            // visible while rows scroll.
            day.Frozen = true;

            // Inclusive span, e.g. 1 Mar to 3 Mar gives 2 + 1 = 3 date columns.
            int s = (ed - bd).Days + 1;
            {
                for (int c = 0; c < s; c++)
                {
                    cols.Add("col" + i, "");
                    DateTime date = bd.AddDays(c);
                    month.Cells[i].Value = date.Month;
                    day.Cells[i].Value = date.Day + ResStr(3);
                    Color color = Gui.LittleLightBackColor;
                    // Saturday cells are blended 30% toward blue and Sunday cells 30% toward red.
                    if (date.DayOfWeek == DayOfWeek.Saturday) color = color.Blend(Color.Blue, 0.3);
                    if (date.DayOfWeek == DayOfWeek.Sunday) color = color.Blend(Color.Red, 0.3);
                    day.Cells[i].Style.SetColors(color);
                    // Updated acc. to ValueType
                    cols[i].Width = ValueType.IsPm1() ? 80 : 61;
                    cols[i].DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter;
                    i++;
                }
            }

            // For each run of adjacent date columns with the same month value, the first month
            // cell spans the run, e.g. 30 Jan to 2 Feb gives months 1,1,2,2 and two spans of two
            // columns.
            int si = FixedColumns.Count;
            while (si < cols.Count)
            {
                object monthValue = month.Cells[si].Value;
                int n = si;
                while (n + 1 < cols.Count && month.Cells[n + 1].Value?.ToString() == monthValue.ToString()) n++;
                month.Cells[si].SetSpan(n - si + 1, 1);
                si = n + 1;
            }

            // Fixed-column visibility is applied last, after every column exists.
            for (int c = 0; c < FixedColumns.Count; c++)
            {
                dgvReport.Columns[c].Visible = DisplayFixedColumnNames.Contains(FixedColumns[c].DisplayProperty);
            }

            month.DefaultCellStyle.SetColors(Gui.TextColor, Gui.LittleLightBackColor);
            day.DefaultCellStyle.SetColors(Gui.TextColor, Gui.LittleLightBackColor);
        }

        private void dgvReport_CellDoubleClick(object sender, DataGridViewCellEventArgs e)
        {
            // Header rows carry no machine, and the row Tag is set only on data rows in
            // DrawDgvColor.
            if (e.RowIndex < HeaderRows.Count) return;

            MachineInfo mc = dgvReport.Rows[e.RowIndex].TagOrDefault<MachineInfo>();
            List<KmSelectFormItem<System.Action>> sel = new List<KmSelectFormItem<System.Action>>();
            sel.Add(ResStr(40), () => ShowTimeChart(mc, e.ColumnIndex), Properties.Resources.TimeChart);

            // Welder productivity is offered only for welder-robot machines when the plugin
            // manager reports support.
            if (mc.MajorType.IsWelderRobot() && Program.PluginMng.WelderProductivitySupport)
                sel.Add(ResStr(41), () => ShowWelderProductivity(mc), Properties.Resources.WelderProductivity);

            if (sel.Count <= 0) return;

            // A single option runs at once; otherwise a selection dialog picks the action, and
            // cancel does nothing.
            if (sel.Count == 1)
            {
                sel.First().Value();
                return;
            }

            KmSelectForm<System.Action> frm = new KmSelectForm<System.Action>();
            frm.SetItems(sel);
            frm.ShowDialogAndDispose();
            if (frm.DialogResult.IsCancel()) return;

            frm.SelectedValue();
        }

        /// <summary>
        /// Opens a time chart for a copy of the machine, using the default load-result config with
        /// the daily timechart settings.
        /// </summary>
        private void ShowTimeChart(MachineInfo mc, int colIndex)
        {
            LoadResult load = new LoadResult();
            load.Config.CopyFrom(Program.Config.LoadResultConfig);
            load.Config.TargetMc = new MachineInfo();
            load.Config.TargetProcess.PrgName = "-";
            load.Config.TargetMc.CopyFrom(mc);

            load.Config.GraphType = LoadGraphType.Timechart;
            load.Config.AggregateType = LoadAggregateType.Day;
            load.Config.EndDate = ResultConfig.EndDate;
            load.Config.BeginDate = ResultConfig.BeginDate;

            // A click on a date column narrows to a 7-day window ending on that date, e.g. begin 1
            // Mar and column FixedColumns.Count + 10 give 5 Mar to 11 Mar; a fixed column keeps
            // the whole fetched range.
            if (colIndex >= FixedColumns.Count)
            {
                load.Config.EndDate = ResultConfig.BeginDate.AddDays(colIndex - FixedColumns.Count);
                load.Config.BeginDate = load.Config.EndDate.AddDays(-6);
            }

            LoadResultFormSeq.ShowAndDraw(load, true);
        }

        private void ShowWelderProductivity(MachineInfo mc)
        {
            Program.PluginMng.ShowWelderProductivityForm(mc.McId, ResultConfig.BeginDate, ResultConfig.EndDate);
        }

        private void dgvReport_SortCompare(object sender, DataGridViewSortCompareEventArgs e)
        {
            // A SortOrder of None is treated as ascending.
            bool acending = dgvReport.SortOrder.EqualsAny(SortOrder.Ascending, SortOrder.None);

            // Header rows are compared by row index alone, with the sign following the grid's sort
            // direction, so their values never take part in the data ordering.
            if (HeaderRows.Contains(e.RowIndex1) || HeaderRows.Contains(e.RowIndex2))
            {
                e.SortResult = e.RowIndex1.CompareTo(e.RowIndex2) * (acending ? 1 : -1);
                e.Handled = true;
                return;
            }

            int sortResult = 0;
            System.Collections.Comparer comparer = new System.Collections.Comparer(System.Globalization.CultureInfo.CurrentCulture);

            // Ties fall through to the next fixed column to the right until one differs; for a
            // column at or beyond FixedColumns.Count the loop does not run and rows compare equal.
            for (int i = e.Column.Index; i < FixedColumns.Count; i++)
            {
                GridDisplayInfo dispInfo = dgvReport.Columns[i].TagOrDefault<GridDisplayInfo>();

                // The Avg column holds formatted numbers and is compared numerically; other fixed
                // columns are compared as text under the current culture.
                if (dispInfo == null || dispInfo.DisplayProperty == AvgDisplayProperty)
                {
                    sortResult = GetCellDouble(dgvReport[i, e.RowIndex1]).CompareTo(GetCellDouble(dgvReport[i, e.RowIndex2]));
                }
                else
                {
                    sortResult = comparer.Compare(dgvReport[i, e.RowIndex1].Value, dgvReport[i, e.RowIndex2].Value);
                }

                if (sortResult != 0) break;
            }

            e.SortResult = sortResult;
            e.Handled = true;
        }

        private double GetCellDouble(DataGridViewCell cell)
        {
            // Strips '%' before parsing, e.g. "85.3%" gives 85.3, while "-" or empty text gives
            // InvalidValue.
            return (cell.Value?.ToString() ?? "").Replace("%", "").ToDbl(InvalidValue);
        }

        private void DgvResize(DataGridViewColumn clm, IEnumerable<string> lbls)
        {
            Mixin.DgvResize(dgvReport, clm, lbls, false, 10);
        }

        private void DgvValid()
        {
            int tw = 0;

            for (int i = 0; i < FixedColumns.Count; i++) tw += dgvReport.Columns[i].Width;
            // Fixed columns stay frozen only when their total width leaves more than 50 px of the
            // grid, e.g. 900 px in a 984 px grid: 900 < 934, so they freeze.
            bool isFrozen = tw < dgvReport.Width - 50;

            for (int i = 0; i < FixedColumns.Count; i++)
            {
                dgvReport.Columns[i].Frozen = isFrozen;
            }
        }

        private Color GetColor(double value)
        {
            return GetColorWithType(value, this.ValueType);
        }

        private static Color GetColorWithType(double value, OperationRateValueType type)
        {
            // The threshold is looked up per value type, so the same number can color differently
            // in each type.
            OperationRateThreshold threshold = EvlaTix.KMV.OperationRates.OperationRateThresholdMixIn.GetThreshold(type);
            return threshold.GetColor(value, type, false);
        }

        private void labelSelectedMc_DoubleClick(object sender, EventArgs e)
        {
            MsgBox.Show(EditingConfig.Mcs.Select(x => x.McStr(",")).JoinStr("\n"), ResStr(10));
        }

        private void LoadConfig()
        {
            DisplayFixedColumnNames = Program.EditedConfig.RunningTimeRateReportSearchConfig.DisplayColumnList.ToList();
            // With nothing saved, only non-detail columns are shown, which here is just
            // EquipmentName.
            if (DisplayFixedColumnNames.Count == 0)
                DisplayFixedColumnNames = FixedColumns.Where(x => !x.IsDetail).Select(c => c.DisplayProperty).ToList();

            EditingConfig.Mcs.Clear();
            List<string> selMcIds = Program.EditedConfig.RunningTimeRateReportSearchConfig.SelectedMcIdList;
            Dictionary<string, MachineInfo> dic = Mcs.ToDictionary(m => m.McId, m => m);

            // Saved machine ids missing from the current master list are dropped silently.
            foreach (string mcId in selMcIds)
                if (dic.ContainsKey(mcId)) EditingConfig.Mcs.Add(dic[mcId]);

            // The date range is not persisted; it always resets to the month ending today.
            EditingConfig.EndDate = DateTime.Now.Date;
            EditingConfig.BeginDate = EditingConfig.EndDate.AddMonths(-1);

            EditingConfig.SortColumn = Program.EditedConfig.RunningTimeRateReportSearchConfig.SortColumn;
            EditingConfig.Acending = Program.EditedConfig.RunningTimeRateReportSearchConfig.Acending;
        }

        private Dictionary<int, int> MonthDayPair()
        {
            Dictionary<int, int> dic = new Dictionary<int, int>();
            for (DateTime bd = ResultConfig.BeginDate; bd <= ResultConfig.EndDate; bd = bd.AddDays(1))
            {
                // Key is year*100+month, e.g. Feb 2024 gives 202402, and each value counts the
                // range's days in that month.
                int key = bd.Year * 100 + bd.Month;
                if (dic.ContainsKey(key).Not()) dic[key] = 0;
                dic[key]++;
            }

            return dic;
        }

        private void OperationRateReportForm_FormClosing(object sender, FormClosingEventArgs e)
        {
            // Closing is blocked while pnlMain is disabled, which happens during initial loading
            // and during a fetch.
            if (pnlMain.Enabled.Not()) e.Cancel = true;
        }

        private void OperationRateReportForm_Load(object sender, EventArgs e)
        {
            // The work is marshalled back to the UI thread through Invoke; the finally block
            // re-enables the panel and runs the first refresh even if LoadConfig throws.
            Task.Factory.StartNew(() =>
            {
                try
                {
                    Invoke(() =>
                    {
                        pnlMain.Enabled = false;
                        LoadConfig();
                        editor1.Update(false);
                    });
                }
                finally
                {
                    Invoke(() =>
                    {
                        pnlMain.Enabled = true;
                        // Result is still null here, so this refresh queries the service.
                        RefreshReport();
                        editor2.Update(false);
                    });
                }
            });
        }

        private void RefreshReport()
        {
            if (Result == null)
            {
                // The query uses EditingConfig and covers whole days: ToDate is the next midnight
                // minus one tick, e.g. 31 Mar becomes 31 Mar 23:59:59.9999999.
                AggregateSearchCondition cond = new AggregateSearchCondition
                {
                    SelectedMcIdList = EditingConfig.Mcs.Select(m => m.McId).ToList(),
                    FromDate = EditingConfig.BeginDate.Date,
                    ToDate = EditingConfig.EndDate.Date.AddDays(1).AddTicks(-1),
                    McIdFilterEnabled = false,
                    SelectedAggregateType = AggregateType.Day,
                    Acending = false,
                    SortColumn = "McId"
                };

                cond.FromDate = cond.FromDate.ToUnspecifiedTime();
                cond.ToDate = cond.ToDate.ToUnspecifiedTime();

                Ralvero.Common.Data.Skin.Progress(ResStr(13), () =>
                {
                    try
                    {
                        pnlMain.Enabled = false;
                        Result = Program.Service.GetAggregatedDailyOperationRate(cond);
                        pnlMain.Enabled = true;

                        if (string.IsNullOrWhiteSpace(Result.Message).Not())
                        {
                            Program.ShowErrMsgBox(Result.Message);
                        }
                    }
                    finally
                    {
                        pnlMain.Enabled = true;
                        // Done in finally, so ResultConfig matches the attempted conditions even
                        // when the service call throws.
                        ResultConfig.CopyFrom(EditingConfig);
                    }
                });

                // The available value types depend on ResultConfig.Mcs, which has just changed, so
                // the combo is pushed again.
                editor2.Update(false);
            }

            // The header is rebuilt on every refresh because the day count and column widths
            // depend on ResultConfig and ValueType.
            BuildReportHeader();

            List<MachineInfo> mcInfos = GetFilteredMcs();
            if (mcInfos.Count <= 0) return;

            Ralvero.Common.Data.Skin.Progress(ResStr(14), () =>
            {
                // Adds one row per filtered machine after the two header rows; DrawDgvColor fills
                // them in the same order.
                dgvReport.Rows.Add(mcInfos.Count);

                DrawDgvColor();
            });
        }

        /// <summary>
        /// Fills every machine row with fixed values, the average and colored daily cells, then
        /// sizes, freezes and sorts; also reused after threshold changes to recolor.
        /// </summary>
        private void DrawDgvColor()
        {
            List<MachineInfo> mcInfos = GetFilteredMcs();
            if (mcInfos.Count <= 0) return;

            int days = (ResultConfig.EndDate - ResultConfig.BeginDate).Days + 1;
            int rowIndex = HeaderRows.Count;

            foreach (MachineInfo mcInfo in mcInfos)
            {
                // Machines with no matching result get "-" in every date cell below.
                AggDailyOperationRate result = Result?.ResultList?.FirstOrDefault(r => r.McId == mcInfo.McId);

                DataGridViewRow line = dgvReport.Rows[rowIndex];
                FixedColumns.ForEach((i, col) =>
                {
                    line.Cells[i].Value = GetFixedColumnValue(col, mcInfo);

                    // AVG
                    if (col.DisplayProperty == AvgDisplayProperty)
                    {
                        double avg = GetAvg(result);
                        SetCellValue(avg, line.Cells[i]);
                        line.Cells[i].Style.Alignment = DataGridViewContentAlignment.MiddleCenter;
                    }
                });

                // The Tag lets the double-click handler recover the machine after sorting reorders
                // rows.
                line.Tag = mcInfo;

                if (result == null)
                {
                    for (int k = 0; k < days; k++)
                    {
                        SetEmptyCell(dgvReport[FixedColumns.Count + k, rowIndex]);
                    }
                }
                else
                {
                    foreach (KeyValuePair<DateTimeOffset, double> day in result.GetValues(ValueType))
                    {
                        (DateTimeOffset date, double value) = day;
                        // Each value lands at FixedColumns.Count plus its day offset from
                        // BeginDate; days with no entry keep their blank cell.
                        SetCellValue(value, dgvReport[FixedColumns.Count + DateToIndex(date), rowIndex]);
                    }
                }

                rowIndex++;
            }

            FixedColumns.ForEach((i, _) =>
            {
                // Fixed columns are auto-sized from the data row text only, skipping the header
                // rows.
                IEnumerable<string> lbls = dgvReport.Rows.ToList().Skip(HeaderRows.Count).Select(x => x.Cells[i].Value?.ToString() ?? "");
                DgvResize(dgvReport.Columns[i], lbls);
            });
            DgvValid();
            SortDgv();
        }

        private int DateToIndex(DateTimeOffset date)
        {
            // Uses the date part in the value's own offset, e.g. begin 1 Mar and 4 Mar give index
            // 3.
            return (date.Date - ResultConfig.BeginDate).Days;
        }

        private string GetFixedColumnValue(GridDisplayInfo col, MachineInfo mcInfo)
        {
            // Avg yields an empty string that callers overwrite with the average; any other
            // unmatched name reaches the terminal Exception() call.
            return col.DisplayProperty.Switch()
                .Case<string>("Country", _ => mcInfo.Country)
                .Case("Company", _ => mcInfo.Company)
                .Case("Factory", _ => mcInfo.Factory)
                .Case("Building", _ => mcInfo.Building)
                .Case("LineName", _ => mcInfo.LineName)
                .Case("EquipmentName", _ => mcInfo.Name)
                .Case("PcName", _ => mcInfo.RunningPcName)
                .Case(AvgDisplayProperty, "")
                .Exception();
        }

        private double GetAvg(AggDailyOperationRate result)
        {
            // A null result, null Averages or a missing type all yield InvalidValue.
            double? avg = result?.Averages?.ValueOrDefault(this.ValueType, InvalidValue);

            if (avg == null) return InvalidValue;
            return avg.Value;
        }

        /// <summary>
        /// Same as GetAvg but with an explicit type, so each Excel sheet can use its own metric
        /// instead of the on-screen one.
        /// </summary>
        private double GetAvgWithType(AggDailyOperationRate result, OperationRateValueType type)
        {
            double? avg = result?.Averages?.ValueOrDefault(type, InvalidValue);

            if (avg == null) return InvalidValue;
            return avg.Value;
        }

        private static double InvalidValue => AggDailyOperationRate.InvalidValue;

        private static string AvgDisplayProperty => "Avg";

        internal static string ResStr(int no)
        {
            // Every localized text of this form comes from the "OperationRateReportForm" section.
            return Program.ResStr.Get("OperationRateReportForm", no);
        }

        private void SaveConfig()
        {
            // Persists visible columns, machine ids and sort settings; the dates are not stored.
            Program.EditedConfig.RunningTimeRateReportSearchConfig.DisplayColumnList = DisplayFixedColumnNames;
            Program.EditedConfig.RunningTimeRateReportSearchConfig.SelectedMcIdList = EditingConfig.Mcs.Select(m => m.McId).ToList();

            Program.EditedConfig.RunningTimeRateReportSearchConfig.SortColumn = EditingConfig.SortColumn;
            Program.EditedConfig.RunningTimeRateReportSearchConfig.Acending = EditingConfig.Acending;

            Program.EditedConfig.Write();
        }

        private void SetCellValue(double value, DataGridViewCell cell)
        {
            // An invalid value shows "-" with default colors; any other value gets the threshold
            // color as background and a contrasting foreground.
            if (value.NearlyEquals(InvalidValue))
            {
                SetEmptyCell(cell);
                return;
            }

            Color backColor = GetColor(value);
            cell.Style.SetColors(backColor.BackToFore(), backColor);
            cell.Value = ValueType.Format(value);
        }

        private static void SetEmptyCell(DataGridViewCell cell)
        {
            cell.Style.SetColors(Color.Empty, Color.Empty);
            cell.Value = "-";
        }

        private void SortDgv()
        {
            bool asc = ResultConfig.Acending;
            // IndexOf returns -1 when SortColumn names no fixed column; ToOver(0) is applied
            // before the index is used to pick a column.
            int idx = FixedColumns.Select(x => x.DisplayProperty).ToList().IndexOf(ResultConfig.SortColumn);
            idx = idx.ToOver(0);

            dgvReport.Sort(dgvReport.Columns[idx], asc ? ListSortDirection.Ascending : ListSortDirection.Descending);
        }

        /// <summary>
        /// Sheet layout: row 1 has a title in merged A1:D1 and month labels merged over their days,
        /// row 2 has the fixed headers and day labels, and machine rows start at row 3.
        /// </summary>
        private void WriteExcelWithType(ExcelWorksheet sheet, OperationRateValueType type)
        {
            int rowStart = 2;
            Dictionary<int, int> monthDic = MonthDayPair();

            for (int i = 0; i < FixedColumns.Count; i++)
                sheet.WriteCell(rowStart, i + 1, FixedColumns[i].Header);

            // Freezes above row 3 and left of the first date column, matching the grid's frozen
            // headers and fixed columns.
            sheet.View.FreezePanes(3, FixedColumns.Count + 1);

            int column = FixedColumns.Count + 1;
            int mColumn = column;

            foreach (int m in monthDic.Keys.ToList())
            {
                int day = monthDic[m];
                // Month ranges run consecutively from the first date column, e.g. 30 Jan to 2 Feb
                // with 8 fixed columns merges columns 9–10 and 11–12.
                ExcelRange r = sheet.Cells[1, mColumn, 1, mColumn + day - 1];
                r.Value = string.Format(ResStr(17), m % 100);
                r.Merge = true;
                r.Style.VerticalAlignment = ExcelVerticalAlignment.Center;
                r.Style.HorizontalAlignment = ExcelHorizontalAlignment.Center;

                mColumn += day;
            }

            for (DateTime bd = ResultConfig.BeginDate; bd <= ResultConfig.EndDate; bd = bd.AddDays(1))
            {
                ExcelRange r = sheet.Cells[rowStart, column];
                r.Value = string.Format(ResStr(18), bd.Day);
                r.Style.VerticalAlignment = ExcelVerticalAlignment.Center;
                r.Style.HorizontalAlignment = ExcelHorizontalAlignment.Center;
                column++;
            }

            List<MachineInfo> mcInfos = GetFilteredMcs();
            List<AggDailyOperationRate> datas = Result.ResultList;

            int firstRow = rowStart + 1;
            sheet.Cells[1, 1, 1, 4].Merge = true;
            sheet.Cells[1, 1].Value = type.NameAndUnit();

            for (int r = 0; r < mcInfos.Count; r++)
            {
                int writeRow = firstRow + r;
                MachineInfo mc = mcInfos[r];
                AggDailyOperationRate data = datas.FirstOrDefault(x => x.McId.Equals(mc.McId));

                FixedColumns.ForEach((c, col) =>
                {
                    ExcelRange range = sheet.Cells[writeRow, c + 1];
                    range.Value = GetFixedColumnValue(col, mc);

                    // AVG
                    if (col.DisplayProperty == AvgDisplayProperty)
                    {
                        double avg = GetAvgWithType(data, type);
                        // Negative averages and daily values are left blank rather than written as
                        // "-" as in the grid.
                        if (avg.IsMinus()) return;
                        range.Value = type.FormattedDouble(avg);
                        range.Style.SetColor(GetColorWithType(avg, type).BackToFore(), GetColorWithType(avg, type));
                    }
                });

                if (data == null)
                    continue;

                foreach (KeyValuePair<DateTimeOffset, double> day in data.GetValues(type))
                {
                    (DateTimeOffset date, double value) = day;
                    if (value.IsMinus()) continue;

                    ExcelRange range = sheet.Cells[writeRow, FixedColumns.Count + 1 + DateToIndex(date)];

                    range.Value = type.FormattedDouble(value);
                    range.Style.SetColor(GetColorWithType(value, type).BackToFore(), GetColorWithType(value, type));
                }
            }

            // EPPlus AutoFitColumns here takes 50 as the minimum column width.
            sheet.Cells.AutoFitColumns(50);
        }

        private void WriteExcel(string writePath)
        {
            // A false return from the workbook writer is turned into an exception, which
            // WriteToExcels reports.
            if (ExcelEPPlus.Write(writePath, "", wb =>
            {
                // One worksheet per value type available for the filtered machines, each named
                // after its type.
                foreach (OperationRateValueType type in ValueTypes)
                {
                    ExcelWorksheet sheet = wb.Worksheets.Add(type.Name());
                    WriteExcelWithType(sheet, type);
                }

                wb.Worksheets.Delete(1);
            }).Not())
                Program.ThrowException();
        }

        private List<MachineInfo> GetFilteredMcs()
        {
            // Starts from the machines of the last fetch, not the pending edit, and keeps those
            // the filter view matches.
            return ResultConfig.Mcs.Where(x => machineSelectView.Match(x)).ToList();
        }

        private void WriteToExcels()
        {
            string writePath;
            try
            {
                DateTime bd = DateTime.Now;
                // Default path is the document folder plus "OperatingRatio" and a timestamp; an
                // empty dialog result means cancel.
                string path = "{0}\\{1}".FormatStr(Program.DocPath, "{0}{1}.xlsx".FormatStr("OperatingRatio", bd.ToYYMMDD_HHMMSS(true)));
                writePath = KmSaveFileDialog.ShowAndOpen(this, "xlsx", path);
                if (writePath.IsNullOrEmpty()) return;

                Ralvero.Common.Data.Skin.Progress(string.Format(ResStr(19)), () =>
                {
                    WriteExcel(writePath);
                });
            }
            catch (Exception ex)
            {
                Program.SetErr(ex);
                Toast.Show("{0}\n{1}".FormatStr(ResStr(20), ex.Message));
                return;
            }

            // The success toast is shown only when no exception reached the catch block.
            Toast.Show(ResStr(21));
        }

        private void btnClmVisible_Click(object sender, EventArgs e)
        {
            HashSet<string> selected = new HashSet<string>(DisplayFixedColumnNames);
            HashSet<string> sel = CommonColumnVisibleSelectForm.Select(this, FixedColumns, selected, false);
            // A canceled or empty selection keeps the current columns; the grid is redrawn only
            // when data has been fetched.
            if (sel != null && sel.Count > 0)
            {
                DisplayFixedColumnNames = sel.ToList();

                if (Result != null)
                    RefreshReport();

                SaveConfig();
            }
        }

        private void btnExcelOut_Click(object sender, EventArgs e)
        {
            // Export needs a fetched, non-empty result.
            if (Result == null || Result.Count <= 0)
            { MsgBox.Show(ResStr(16)); return; }

            WriteToExcels();
        }

        private void editor1_ConfigToCtl(object sender, EventArgs e)
        {
            Flow1.ConfigToCtl();
        }

        private void editor1_CtlToConfig(object sender, EventArgs e)
        {
            Flow1.CtlToConfig();
        }

        private void editor1_Validate(object sender, EventArgs e)
        {
            EditingConfig.Validate();
        }

        private void ctl1_Change(object sender, EventArgs e)
        {
            // Date and sort-radio changes go through editor1, which moves control values into
            // EditingConfig via Flow1.
            editor1.Update();
        }

        private void editor2_ConfigToCtl(object sender, EventArgs e)
        {
            Flow2.ConfigToCtl();
        }

        private void editor2_CtlToConfig(object sender, EventArgs e)
        {
            Flow2.CtlToConfig();
        }

        private void editor2_Validate(object sender, EventArgs e)
        {
            // ValueType is checked against the types available for the filtered machines whenever
            // editor2 validates.
            ValueType = ValueTypes.ValidateValue(ValueType);
        }

        private void ctl2_Change(object sender, EventArgs e)
        {
            // Value-type and machine-filter changes go through editor2, whose ConfigToCtl ends in
            // RefreshReport.
            editor2.Update();
        }

        private void btnConfig_Click(object sender, EventArgs e)
        {
            // Colors are redrawn only when the threshold dialog reports a change.
            if (OperationRateThresholdForm.ShowDialog().Not()) return;
            DrawDgvColor();
        }
    }
}
