/*
 * Sets up and drives a login-statistics MDI child form: a summary grid and pie chart, a per-day
 * series chart, and a second grid whose rows are written to Excel worksheets. The constructor and
 * InitializeControl build the grid columns, combo choices and chart styles, and hook the
 * hover-text callbacks. Load applies the default date range and then runs UpdateAggregate on the
 * UI thread. Hovering a pie slice or graph series maps the mouse position to a row of
 * dgvDisplayData, which is highlighted, scrolled into view and shown as the tooltip text. GroupBy
 * rolls summary rows up to the chosen hierarchy level, and the two GridToSheet methods copy grids
 * into EPPlus sheets, the daily one pivoting dates into columns.
 */
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using Ralvero.Common.Data;
using Ralvero.Common.Data.EPPlus;
using Ralvero.Common.UI;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Controls;
using EvlaTix.KMLib.Forms;
using GalleVio;
using OfficeOpenXml;
using Steema.TeeChart;
using Steema.TeeChart.Styles;
using Steema.TeeChart.Tools;

namespace EvlaTix.KMV.Forms
{
    public partial class LoginAggregateForm : MdiChildFormBase
    {
        /// <summary>
        /// Forwards to the static GetMenuId, so the same id can be read without an instance of the
        /// form.
        /// </summary>
        public override string MenuId => GetMenuId();

        public static string GetMenuId() => "UserStatistics";

        /// <summary>
        /// Controls must exist (InitializeComponent) before fonts, skinning and column setup touch
        /// them. MousePtSerieses is get-only, so the constructor is the only place it can be
        /// created.
        /// </summary>
        public LoginAggregateForm()
        {
            this.InitializeComponent();
            ControlMixIn.ChangeFont(this);
            Gui.Init(this);

            this.MousePtSeries = null;
            this.MousePtSerieses = new List<Series>();

            this.InitializeControl();

            this.caption1.Text = LoginAggregateForm.ResStr(16);
            this.btnExcel.Text = LoginAggregateForm.ResStr(33);
            this.btnUpdate.Text = LoginAggregateForm.ResStr(35);

            this.pie1.XValues.DataMember = LoginAggregateForm.ResStr(36);
            this.pie1.YValues.DataMember = LoginAggregateForm.ResStr(37);
            // Only the font name of the grid's default cell style is replaced; the size and style
            // of the existing font are kept by CreateNameChangedFont.
            this.dgvDisplayData.DefaultCellStyle.Font = this.dgvDisplayData.DefaultCellStyle.Font.CreateNameChangedFont(LoginAggregateForm.ResStr(39));

            this.Text = LoginAggregateForm.ResStr(43);
            this.ConfigTitle = LoginAggregateForm.ResStr(53);

            // Places the hover label 20 pixels to the right of the cursor point, whatever the
            // label size.
            this.tChartEx1.CreatePosLabelLocation = (point, size) => point.GetOffset(20, 0);
            // The pie chart's hover text comes from CreatePosStr, which maps the slice under the
            // cursor to a grid row.
            this.tChartEx1.CreatePosStr = this.CreatePosStr;

            this.graph.Panning.Allow = ScrollModes.Horizontal;
            this.graph.Panning.MouseButton = MouseButtons.Left;
            this.graph.Legend.Visible = true;
            this.graph.Legend.Alignment = LegendAlignments.Right;
            this.graph.Legend.VertSpacing = 5;
            this.graph.Legend.VertMargin = 5;
            this.graph.Legend.Color = Color.Transparent;
            this.graph.Legend.Shadow.Width = 0;
            this.graph.Legend.Shadow.Height = 0;
            this.graph.Legend.Font.Size = 8;
            this.graph.Legend.Pen.Visible = false;
            this.graph.Axes.Visible = false;
            // Axis ticks are one day apart. CreateGraphPosStr rounds the axis value under the
            // cursor to a whole number and reads it as a day offset from BeginDate.
            this.graph.XAxis.Increment = TimeSpan.FromDays(1).ToDblForTChart();
            this.graph.CreatePosLabelLocation = (point, size) => point.GetOffset(20, 0);
            // The line graph's hover text comes from CreateGraphPosStr, which relies on the series
            // list kept by SeriesMouseEnter and SeriesMouseLeave.
            this.graph.CreatePosStr = this.CreateGraphPosStr;
        }

        /// <summary>
        /// editor_ConfigToCtl applies the default dates only while Initialized is false, so the
        /// editor update has to run before the flag is set. The aggregate update is started through
        /// Skin.Async and marshalled back with Invoke, because it works on the form's controls.
        /// </summary>
        private void LoginAggregate_Load(object sender, EventArgs e)
        {
            this.editor.Update(false);
            this.Initialized = true;

            Skin.Async(() =>
            {
                this.Invoke(new Action(this.UpdateAggregate));
            });
        }

        private void buttonExcel_Click(object sender, EventArgs e)
        {
            this.WriteToExcels();
        }

        private void btnUpdate_Click(object sender, EventArgs e)
        {
            this.UpdateAggregate();
        }

        /// <summary>
        /// Any bound control change pushes through the editor, which in turn runs the validate and
        /// config handlers.
        /// </summary>
        private void ctrl_Change(object sender, EventArgs e)
        {
            this.editor.Update();
        }

        /// <summary>
        /// Defaults are a week back from today through today; for example, on the 10th the range
        /// becomes the 3rd to the 10th. Once Initialized is true, later editor updates leave the
        /// pickers alone.
        /// </summary>
        private void editor_ConfigToCtl(object sender, EventArgs e)
        {
            if (this.Initialized.Not())
            {
                this.dtpBeginDate.Value = this.DefaultBeginDate;
                this.dtpEndDate.Value = this.DefaultEndDate;
            }
        }

        private void editor_CtlToConfig(object sender, EventArgs e)
        {

        }

        /// <summary>
        /// After the first check moves the end date up, both pickers hold the same value, so the
        /// range can never end inverted. For example, begin on the 12th and end on the 10th gives
        /// both on the 12th.
        /// </summary>
        private void editor_Validate(object sender, EventArgs e)
        {
            if (this.dtpBeginDate.Value > this.dtpEndDate.Value)
            {
                this.dtpEndDate.Value = this.dtpBeginDate.Value;
            }
            if (this.dtpEndDate.Value < this.dtpBeginDate.Value)
            {
                this.dtpBeginDate.Value = this.dtpEndDate.Value;
            }
        }

        /// <summary>
        /// Converts the cursor to an angle and a radius around the pie. A slice is searched for
        /// only when the point lies inside XRadius, otherwise index stays -1. Slices run in the
        /// reverse order of grid rows, so with 5 rows slice 0 maps to row 4. An index of -1 maps to
        /// Rows.Count, which SetGridScrollAndPosInfo rejects, leaving no highlight and empty text.
        /// Any exception is passed to Program.SetErr and the label is blank.
        /// </summary>
        private string CreatePosStr(Point pt)
        {
            try
            {
                var pie = (Steema.TeeChart.Styles.Pie)this.tChartEx1.Series[0];

                var angle = pie.PointToAngle(pt.X, pt.Y);
                var radius = LoginAggregateForm.PointToRadius(pt, pie);
                var index = -1;
                // Points outside the drawn radius never match a slice, even when their angle falls
                // inside one.
                if (pie.XRadius >= radius)
                {
                    for (var i = 0; i < pie.Angles.Length; i++)
                    {
                        var pieAngle = pie.Angles[i];
                        if (pieAngle.Contains(angle))
                        {
                            index = i;
                            break;
                        }
                    }
                }

                var names = new List<string>();
                var valueStrs = new List<string>();
                // Row index = last row minus slice index.
                this.SetGridScrollAndPosInfo(this.dgvDisplayData.Rows.Count - 1 - index, names, valueStrs);

                return this.tChartEx1.JoinPosInfo(names, valueStrs);
            }
            catch (Exception e)
            {
                Program.SetErr(e);
                return "";
            }
        }

        /// <summary>
        /// Builds the graph tooltip from the most recently entered series that the mouse has not
        /// yet left. The series' position in graph.Series is used as the grid row index, so the
        /// series are expected to be added in grid-row order. The date is BeginDate plus the
        /// rounded axis position. For example, BeginDate on the 3rd and a position of 1.6 gives day
        /// 2, the 5th. A position beyond the series' points throws, and the exception is reported
        /// and yields an empty string.
        /// </summary>
        private string CreateGraphPosStr(Point pt)
        {
            try
            {
                var names = new List<string>();
                var valueStrs = new List<string>();
                
                // The last entry is the newest enter event still active, so overlapping series
                // resolve to the one entered most recently.
                this.MousePtSeries = this.MousePtSerieses.LastOrDefault();
                if (this.MousePtSeries == null)
                {
                    return "";
                }

                var seriesIndex = this.graph.Series.IndexOf(this.MousePtSeries);
                var dayIndex = (int)this.graph.XAxis.CalcPosPoint(pt.X).Round(0);
                // Positions left of the first day have no data point and give no tooltip.
                if (dayIndex < 0)
                {
                    return "";
                }
                
                this.SetGridScrollAndPosInfo(seriesIndex, names, valueStrs);
                var date = this.BeginDate.Date.AddDays(dayIndex);
                names.Add(LoginAggregateForm.ResStr(47));
                valueStrs.Add(date.ToString(LoginAggregateForm.ResStr(48)));

                names.Add(LoginAggregateForm.ResStr(49));
                // Shows the series' second value list, the Y value, at the hovered day.
                valueStrs.Add(this.MousePtSeries.ValuesLists[1].Value[dayIndex].ToString());

                return this.graph.JoinPosInfo(names, valueStrs);
            }
            catch (Exception e)
            {
                Program.SetErr(e);
                return "";
            }
        }

        /// <summary>
        /// Changing the grouping unit redraws the chart from the current data.
        /// </summary>
        private void cboUnit_SelectedValueChanged(object sender, EventArgs e)
        {
            this.UpdateChart();
        }

        /// <summary>
        /// Switching between login minutes and login count redraws the chart.
        /// </summary>
        private void cboItem_SelectedValueChanged(object sender, EventArgs e)
        {
            this.UpdateChart();
        }

        /// <summary>
        /// Builds the display-grid columns hidden and sortable only in code. Each column's width is
        /// its header text width plus 65, but at least 100. For example, a header 40 px wide gives
        /// 105, and one 20 px wide gives 100. Then fills both combos, with minutes and Place
        /// selected first, and builds the export grid.
        /// </summary>
        private void InitializeControl()
        {
            var headerList = new[] { new { Header = LoginAggregateForm.ResStr(2), DisplayProperty = "CompanyName" },
                new { Header = LoginAggregateForm.ResStr(3), DisplayProperty = "Place" },
                new { Header = LoginAggregateForm.ResStr(4), DisplayProperty = "Department" },
                                    new { Header = LoginAggregateForm.ResStr(5), DisplayProperty = "Group" },
                new { Header = LoginAggregateForm.ResStr(6), DisplayProperty = "Division" },
                new { Header = LoginAggregateForm.ResStr(7), DisplayProperty = "LoginCount" },
                new { Header = LoginAggregateForm.ResStr(8), DisplayProperty = "LoginMinutes" }
            };
            // Column Name and DataPropertyName are both the property name, so cells bind by
            // property and columns can be looked up by that name.
            foreach (var header in headerList)
            {
                var width = Math.Max(FontMixIn.PreferredWidth(this.dgvDisplayData.Font, header.Header) + 65, 100);
                var column = new DataGridViewTextBoxColumn
                { 
                    HeaderText = header.Header, Name = header.DisplayProperty, DataPropertyName = header.DisplayProperty, MinimumWidth = width, Width = width, ReadOnly = true, SortMode = DataGridViewColumnSortMode.Programmatic, Visible = false
                };
                this.dgvDisplayData.Columns.Add(column);
            }

            var comboBox = this.cboItem;
            comboBox.DisplayMember = "Name";
            comboBox.ValueMember = "Value";
            // The combo's value is the enum itself, so handlers can read SelectedValue directly as
            // a SummaryTarget.
            comboBox.DataSource = new[] { 
                new { Name = LoginAggregateForm.ResStr(10), Value = LoginAggregateForm.SummaryTarget.LoginMinutes },
                new { Name = LoginAggregateForm.ResStr(9), Value = LoginAggregateForm.SummaryTarget.LoginCount }
            };
            comboBox.SelectedValue = LoginAggregateForm.SummaryTarget.LoginMinutes;

            comboBox = this.cboUnit;
            comboBox.DisplayMember = "Name";
            comboBox.ValueMember = "Value";
            comboBox.DataSource = new[] { 
                new { Name = LoginAggregateForm.ResStr(11), Value = LoginAggregateForm.SummaryUnit.CompanyName  },
                new { Name = LoginAggregateForm.ResStr(12), Value = LoginAggregateForm.SummaryUnit.Place },
                new { Name = LoginAggregateForm.ResStr(13), Value = LoginAggregateForm.SummaryUnit.Department },
                new { Name = LoginAggregateForm.ResStr(14), Value = LoginAggregateForm.SummaryUnit.Group },
                new { Name = LoginAggregateForm.ResStr(15), Value = LoginAggregateForm.SummaryUnit.Division },
            };
            comboBox.SelectedValue = LoginAggregateForm.SummaryUnit.Place;
            
            this.capItem.Text = LoginAggregateForm.ResStr(17);
            this.capUnit.Text = LoginAggregateForm.ResStr(18);

            //ExcelSheet
            var headerList2 = new[] { new { Header = LoginAggregateForm.ResStr(2), DisplayProperty = "CompanyName" },
                    new { Header = LoginAggregateForm.ResStr(3), DisplayProperty = "Place" },
                    new { Header = LoginAggregateForm.ResStr(4), DisplayProperty = "Department" },
                    new { Header = LoginAggregateForm.ResStr(5), DisplayProperty = "Group" },
                    new { Header = LoginAggregateForm.ResStr(6), DisplayProperty = "Division" },
                    new { Header = LoginAggregateForm.ResStr(44), DisplayProperty = "LoginDate" },
                    new { Header = LoginAggregateForm.ResStr(7), DisplayProperty = "LoginCount" },
                    new { Header = LoginAggregateForm.ResStr(8), DisplayProperty = "LoginMinutes" }
            };
            foreach (var header2 in headerList2)
            {
                var width = Math.Max(FontMixIn.PreferredWidth(this.dgvExcelData.Font, header2.Header) + 65, 100);
                var column = new DataGridViewTextBoxColumn
                {
                    HeaderText = header2.Header, Name = header2.DisplayProperty, DataPropertyName = header2.DisplayProperty, MinimumWidth = width, Width = width, ReadOnly = true, SortMode = DataGridViewColumnSortMode.NotSortable
                };
                this.dgvExcelData.Columns.Add(column);
            }
            // With auto-generation off, binding a list to the export grid shows only the columns
            // declared above.
            this.dgvExcelData.AutoGenerateColumns = false;
        }

        /// <summary>
        /// Builds a comma-joined label that lists every hierarchy level down to the chosen unit.
        /// For example, Department gives "company,place,department". Any unit without its own case,
        /// such as PcUser, falls back to Place alone.
        /// </summary>
        private static string GetLabel(SummaryUnit unit, ViewerLoginSummary item)
        {
            switch (unit)
            {
                case SummaryUnit.CompanyName:
                    return item.CompanyName;
                case SummaryUnit.Place:
                    return item.CompanyName + "," + item.Place;
                case SummaryUnit.Department:
                    return item.CompanyName + "," + item.Place + "," + item.Department;
                case SummaryUnit.Group:
                    return item.CompanyName + "," + item.Place + "," + item.Department + "," + item.Group;
                case SummaryUnit.Division:
                    return item.CompanyName + "," + item.Place + "," + item.Department + "," + item.Group + "," + item.Division;
                default:
                    return item.Place;
            }
        }

        /// <summary>
        /// Groups rows on the hierarchy fields down to the chosen unit and sums LoginCount and
        /// LoginMinutes within each group. Only the key fields and the two sums are copied into the
        /// new T. Every other property, such as levels below the unit, keeps its default from new
        /// T(). Rows with identical keys merge into one, and an empty source yields an empty list.
        /// PcUser groups on company and place but keeps only Place. Any other value throws
        /// ArgumentOutOfRangeException.
        /// </summary>
        private List<T> GroupBy<T>(SummaryUnit unit, List<T> source) where T : ViewerLoginSummary, new() =>
            unit switch
            {
                SummaryUnit.CompanyName => source.GroupBy(s => s.CompanyName)
                                                 .Select(g => new T { CompanyName = g.Key,
                                                                      LoginCount = g.Sum(s => s.LoginCount),
                                                                      LoginMinutes = g.Sum(s => s.LoginMinutes) })
                                                 .ToList(),
                SummaryUnit.Place => source.GroupBy(s => new { s.CompanyName, s.Place })
                                             .Select(g => new T { CompanyName = g.Key.CompanyName,
                                                                  Place = g.Key.Place,
                                                                  LoginCount = g.Sum(s => s.LoginCount),
                                                                  LoginMinutes = g.Sum(s => s.LoginMinutes) })
                                                 .ToList(),
                SummaryUnit.Department => source.GroupBy(s => new { s.CompanyName, s.Place, s.Department })
                                                 .Select(g => new T { CompanyName = g.Key.CompanyName,
                                                                      Place = g.Key.Place,
                                                                      Department = g.Key.Department,
                                                                      LoginCount = g.Sum(s => s.LoginCount),
                                                                      LoginMinutes = g.Sum(s => s.LoginMinutes) })
                                                 .ToList(),
                SummaryUnit.Group => source.GroupBy(s => new { s.CompanyName, s.Place, s.Department, s.Group })
                                                 .Select(g => new T { CompanyName = g.Key.CompanyName,
                                                                      Place = g.Key.Place,
                                                                      Department = g.Key.Department,
                                                                      Group = g.Key.Group,
                                                                      LoginCount = g.Sum(s => s.LoginCount),
                                                                      LoginMinutes = g.Sum(s => s.LoginMinutes) })
                                                 .ToList(),
                SummaryUnit.Division => source.GroupBy(s => new { s.CompanyName, s.Place, s.Department, s.Group, s.Division })
                                                 .Select(g => new T { CompanyName = g.Key.CompanyName,
                                                                      Place = g.Key.Place,
                                                                      Department = g.Key.Department,
                                                                      Group = g.Key.Group,
                                                                      Division = g.Key.Division,
                                                                      LoginCount = g.Sum(s => s.LoginCount),
                                                                      LoginMinutes = g.Sum(s => s.LoginMinutes)})
                                                 .ToList(),
                SummaryUnit.PcUser => source.GroupBy(s => new { s.CompanyName, s.Place })
                                                 .Select(g => new T { Place = g.Key.Place,
                                                                      LoginCount = g.Sum(s => s.LoginCount),
                                                                      LoginMinutes = g.Sum(s => s.LoginMinutes) })
                                                 .ToList(),
                _ => throw new ArgumentOutOfRangeException(nameof(unit), unit, null),
            };

        /// <summary>
        /// Pivots a daily grid into one sheet row per group. The grouping columns come first, then
        /// one login-count column per date, then one login-minutes column per date. The grid rows
        /// must come in runs of exactly _dates.Count rows per group, in date order. For example,
        /// with 5 grouping columns and 3 dates, counts go to columns 6–8 and minutes to 9–11. Grid
        /// row 4 lands on sheet row 3 at count column 7 and minutes column 10.
        /// </summary>
        private void GridToSheetDaily(ExcelWorksheet sheet, DataGridView grid)
        {
            var index = grid.Columns["LoginDate"].Index;
            var login_count = grid.Columns["LoginCount"].Index;
            var login_minutes = grid.Columns["LoginMinutes"].Index;

            for (var i = 0; i < grid.Columns.Count; i++)
            {
                // Row 1 gets the headers of the grouping columns only; the three daily columns are
                // replaced by the date headers below.
                if (i != index && i != login_minutes && i != login_count)
                {
                    EPPlusMixIn.WriteCell(sheet, 1, i + 1, grid.Columns[i].HeaderText, false);
                    // Freezing at cell (2,1) keeps the header row fixed while scrolling; repeating
                    // the call gives the same result.
                    sheet.View.FreezePanes(2, 1);
                }
            }

            // Counts the grouping columns, which assumes LoginDate, LoginCount and LoginMinutes
            // are the last three grid columns.
            var condition_count = grid.Columns.Count - 3;
            var index2 = condition_count;
            // Each date is written twice: once over its count column and once, _dates.Count
            // columns further right, over its minutes column.
            foreach (var date1 in this._dates)
            {
                EPPlusMixIn.WriteCell(sheet, 1, index2 + 1, date1.ToShortDateString() + "  ", false);
                EPPlusMixIn.WriteCell(sheet, 1, index2 + this._dates.Count + 1, date1.ToShortDateString() + "  ", false);
                index2++;
            }
            var currentIndex = 0;
            var rowIndex = 2;
            for (var i = 0; i < grid.Rows.Count; i++)
            {
                // After _dates.Count grid rows, one group is complete, so output moves to the next
                // sheet row and back to the first date.
                if (currentIndex >= this._dates.Count)
                {
                    currentIndex = 0;
                    rowIndex++;
                }
                // Grouping values are written only from the first grid row of each run, and
                // DateTime values become short date strings.
                if (currentIndex == 0)
                {
                    for (var j = 0; j < grid.Columns.Count; j++)
                    {
                        if ((j != index) && (j != login_minutes) && (j != login_count))
                        {
                            var data = grid[j, i].Value;
                            if (data is DateTime)
                            {
                                data = (data as DateTime?)?.ToShortDateString();
                            }
                            EPPlusMixIn.WriteCell(sheet, rowIndex, j + 1, data, false);
                        }
                    }
                }

                // Count and minutes for the current date fill the matching column in the count
                // block and in the minutes block.
                var data1 = grid[login_count, i].Value;
                EPPlusMixIn.WriteCell(sheet, rowIndex, condition_count + currentIndex + 1, data1, false);

                var data2 = grid[login_minutes, i].Value;
                EPPlusMixIn.WriteCell(sheet, rowIndex, condition_count + this._dates.Count + currentIndex + 1, data2, false);
                currentIndex++;
            }
            
            index2 = condition_count;
            // Loops over the grouping and count columns. For each date column, it also fits the
            // matching minutes column. Hidden state follows the grid, so a hidden LoginCount or
            // LoginMinutes column hides its whole block.
            for (var i = 0; i < condition_count + this._dates.Count; i++)
            {
                sheet.Column(i + 1).AutoFit();
                if (i < condition_count)
                {
                    sheet.Column(i + 1).Hidden = grid.Columns[i].Visible.Not();
                }
                else 
                {
                    sheet.Column(index2 + 1).Hidden = grid.Columns[login_count].Visible.Not();
                    sheet.Column(index2 + this._dates.Count + 1).AutoFit();
                    sheet.Column(index2 + this._dates.Count + 1).Hidden = grid.Columns[login_minutes].Visible.Not();
                    index2++;
                }
            }
        }

        /// <summary>
        /// Copies a grid cell by cell: headers in row 1 and data from row 2, with DateTime values
        /// as short date strings. Sheet columns are then auto-fitted and hidden wherever the grid
        /// column is hidden.
        /// </summary>
        private void GridToSheet(ExcelWorksheet sheet, DataGridView grid)
        {
            for (var i = 0; i < grid.Columns.Count; i++)
            {
                EPPlusMixIn.WriteCell(sheet, 1, i + 1, grid.Columns[i].HeaderText, false);
                sheet.View.FreezePanes(2, 1);
            }
            for (var i = 0; i < grid.Rows.Count; i++)
            {
                for (var j = 0; j < grid.Columns.Count; j++)
                {
                    var data = grid[j, i].Value;
                    if (data is DateTime)
                    {
                        data = (data as DateTime?)?.ToShortDateString();
                    }
                    EPPlusMixIn.WriteCell(sheet, i + 2, j + 1, data, false);
                }
            }

            for (var i = 0; i < grid.Columns.Count; i++)
            {
                sheet.Column(i + 1).AutoFit();
                sheet.Column(i + 1).Hidden = grid.Columns[i].Visible.Not();
            }
        }

        /// <summary>
        /// Measures the cursor's distance from the pie centre, which AngleToPos gives for zero
        /// radii, and adds the vertical axis minimum. For example, a point at (130,100) with the
        /// centre at (100,60) gives 50 plus the minimum. When the axis range is nearly zero the
        /// result is 0, which CreatePosStr treats as inside the pie.
        /// </summary>
        private static double PointToRadius(Point pt, Circular pie)
        {
            var radius = 0d;
            if ((pie.GetVertAxis.Maximum - pie.GetVertAxis.Minimum).Nearly0().Not())
            {
                pie.AngleToPos(0, 0, 0, out var pos_x, out var pos_y);
                var diff_x = pt.X - pos_x;
                double diff_y = pt.Y - pos_y;
                radius = Math.Sqrt(diff_x * diff_x + diff_y * diff_y) + pie.GetVertAxis.Minimum;
            }
            return radius;
        }

        /// <summary>
        /// Looks up a localized string by number in the LoginAggregate string set; every caption
        /// and label on this form comes from here.
        /// </summary>
        internal static string ResStr(int no) => Program.ResStr.Get("LoginAggregate", no);

        /// <summary>
        /// Keeps the pie panel exactly as wide as the left pane when the splitter moves.
        /// </summary>
        private void splitContainer1_SplitterMoved(object sender, SplitterEventArgs e)
        {
            this.pnlPie.Width = this.splitContainer1.SplitterDistance;
        }

        /// <summary>
        /// Entering appends the series, so it becomes the one CreateGraphPosStr reports; entering
        /// twice adds it twice.
        /// </summary>
        private void SeriesMouseEnter(object s, EventArgs e)
        {
            var series = (Series)s;
            this.MousePtSerieses.Add(series);
        }

        /// <summary>
        /// Removes every copy of the series, so a duplicate entry from repeated enter events cannot
        /// stay behind.
        /// </summary>
        private void SeriesMouseLeave(object s, EventArgs e)
        {
            if (this.MousePtSerieses.Contains(s))
            {
	            this.MousePtSerieses.RemoveAll(x => x.Equals(s));
            }
        }

        /// <summary>
        /// Handlers are detached before the series are cleared, and the hover list is emptied too,
        /// so later tooltips cannot refer to removed series.
        /// </summary>
        private void GraphSeriesClear()
        {
            foreach (Series series in this.graph.Series)
            {
                series.MouseEnter -= this.SeriesMouseEnter;
                series.MouseLeave -= this.SeriesMouseLeave;
            }
            this.graph.Series.Clear();
            this.MousePtSerieses.Clear();
        }

        /// <summary>
        /// Clears the highlight from all rows and counts the rows on screen. A valid index gets
        /// highlighted in a colour matching dark mode and is scrolled toward the middle. For
        /// example, with 10 rows visible, index 23 becomes the first shown row at 18. The visible
        /// cells of that row add their header and value to the two lists. An out-of-range index
        /// only clears the highlight and leaves the lists empty.
        /// </summary>
        private void SetGridScrollAndPosInfo(int index, List<string> names, List<string> valueStrs)
        {
            var displayCount = 0;
            foreach (DataGridViewRow row in this.dgvDisplayData.Rows)
            {
                row.DefaultCellStyle.BackColor = System.Drawing.Color.Empty;
                if (row.Displayed)
                {
                    displayCount++;
                }
            }

            if (0 <= index && index < this.dgvDisplayData.Rows.Count)
            {
                var rowNo = index;
                this.dgvDisplayData.Rows[rowNo].DefaultCellStyle.BackColor = Gui.DarkMode ? Color.DarkOrange : Color.PaleTurquoise;

                var scroll = rowNo - displayCount / 2;
                this.dgvDisplayData.FirstDisplayedScrollingRowIndex = scroll >= 0 ? scroll : 0; // 負にならないように

                foreach (DataGridViewCell cell in this.dgvDisplayData.Rows[rowNo].Cells)
                {
                    if (cell.Visible.Not()) continue;
                    names.Add(cell.OwningColumn.HeaderText);
                    // A null cell value adds a null string, keeping names and valueStrs the same
                    // length.
                    valueStrs.Add(cell.Value?.ToString());
                }
            }
        }

        /// <summary>
        /// Controls created by InitializeComponent; dgvExcelData holds the rows written to the
        /// Excel sheets and uses the columns built in InitializeControl.
        /// </summary>
        private System.ComponentModel.IContainer components = null;
        private System.Windows.Forms.DateTimePicker dtpBeginDate;
        private System.Windows.Forms.DateTimePicker dtpEndDate;
        private Steema.TeeChart.Styles.Pie pie1;
        private EvlaTix.KMLib.Controls.KmSplitContainer splitContainer1;
        private System.Windows.Forms.Panel panel4;
        private System.Windows.Forms.Panel panel7;
        private EvlaTix.KMLib.Controls.KmDataGridView dgvDisplayData;
        private System.Windows.Forms.Panel pnlPie;
        private System.Windows.Forms.ComboBox cboUnit;
        private System.Windows.Forms.ComboBox cboItem;
        private EvlaTix.KMLib.Controls.KmButton btnExcel;
        private EvlaTix.KMLib.Controls.PrimaryButton btnUpdate;
        private Ralvero.Common.UI.Editor editor;
        private Steema.TeeChart.Tools.DragMarks dragMarks1;
        private Ralvero.Common.UI.TChartEx graph;
        private EvlaTix.KMLib.Controls.KmDataGridView dgvExcelData;
        private Ralvero.Common.UI.TChartEx tChartEx1;
        private Ralvero.Common.UI.LinerPanel linerPanel2;
        private Ralvero.Common.UI.Caption caption1;
        private Ralvero.Common.UI.LinerPanel linerPanel5;
        private Ralvero.Common.UI.LinerPanel linerPanel1;
        private Ralvero.Common.UI.LinerPanel linerPanel8;
        private EvlaTix.KMLib.Controls.KmPictureBox picDate;
        private System.Windows.Forms.Panel pnlDate;
        private System.Windows.Forms.Panel pnlAggregate;
        private Ralvero.Common.UI.Caption capItem;
        private Ralvero.Common.UI.Caption capUnit;
        private Ralvero.Common.UI.LinerPanel linerPanel4;
        private Ralvero.Common.UI.LinerPanel linerPanel3;

        /// <summary>
        /// Day zero for the graph tooltip dates.
        /// </summary>
        private DateTime BeginDate { get; set; }
        private DateTime EndDate { get; set; }
        /// <summary>
        /// False until Load has applied the default dates; it stops later editor updates from
        /// resetting the pickers.
        /// </summary>
        private bool Initialized { get; set; }
        /// <summary>
        /// Set on each graph hover to the series the tooltip describes.
        /// </summary>
        private Series MousePtSeries { get; set; }
        /// <summary>
        /// Series the mouse is currently over, in the order entered; kept by the series mouse
        /// handlers and cleared with the graph.
        /// </summary>
        private List<Series> MousePtSerieses { get; }

        /// <summary>
        /// Recomputed from the clock on each read, so the default range follows the current day.
        /// </summary>
        private DateTime DefaultBeginDate => DateTime.Now.Date.AddDays(-7);
        private DateTime DefaultEndDate => DateTime.Now.Date;

        /// <summary>
        /// Dates spread across the daily sheet; its count is the run length per group in
        /// GridToSheetDaily.
        /// </summary>
        private readonly List<DateTime> _dates = new List<DateTime>();
        private List<ViewerLoginSummary> _group = new List<ViewerLoginSummary>();
        private readonly List<ViewerLoginSummaryDaily> _groupDayly = new List<ViewerLoginSummaryDaily>();
        private List<ViewerLoginSummary> _summary = new List<ViewerLoginSummary>();
        private List<ViewerLoginSummaryDaily> _summaryDayly = new List<ViewerLoginSummaryDaily>();
    }
}
