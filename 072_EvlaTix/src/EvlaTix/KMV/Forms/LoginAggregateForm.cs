/*
 * Loads viewer login history for a chosen date range and shows it grouped by an organisational
 * unit, as a bar chart of totals, a stacked area chart per day and two grids, with export of both
 * grids to an Excel workbook. UpdateAggregate fetches totals and daily rows, filters and sorts
 * them, and then calls UpdateChart through Invoke. UpdateChart groups the totals into _group,
 * fills the first grid and the bars, and builds _dates, one entry per day. It then groups the
 * daily rows into _groupDayly, fills the padded daily grid, and adds one stacked area per bar
 * label in that bar's colour. WriteToExcels asks for a path and then lets WriteExcel copy both
 * grids into two sheets.
 */
using System;
using System.Collections.Generic;
using System.Data;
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
using Steema.TeeChart.Drawing;
using Steema.TeeChart.Styles;

namespace EvlaTix.KMV.Forms
{
    public partial class LoginAggregateForm : MdiChildFormBase
    {
        private void tChartEx1_MouseLeave(object sender, EventArgs e)
        {
            // 色をクリアする
            foreach (DataGridViewRow row in dgvDisplayData.Rows)
            {
                // Color.Empty drops the per-row override, so each row falls back to the grid's
                // inherited background.
                row.DefaultCellStyle.BackColor = Color.Empty;
            }
        }

        private void UpdateAggregate()
        {
            // Both bounds are local midnights; the end bound is pushed one day past EndDate so the
            // last day is fully covered. For example, 1st to 3rd queries from the 1st 00:00 to the
            // 4th 00:00 local time, converted to UTC.
            BeginDate = dtpBeginDate.Value.Date;
            var utcBeginDate = BeginDate.ToUniversalTime();
            EndDate = dtpEndDate.Value.Date;
            var utcEndDate = EndDate.AddDays(1).ToUniversalTime();
            Skin.Async(() =>
            {
                Skin.Progress(ResStr(1), () =>
                {
                    try
                    {
                        // Totals and per-day rows come from two separate service calls over the
                        // same UTC range; the daily call also receives the local time zone in
                        // serialized form.
                        var result = Program.Service.GetViewerLoginHistory(utcBeginDate, utcEndDate);
                        var resultDaily = Program.Service.GetViewerLoginHistoryDailyUtc2(
                            utcBeginDate, utcEndDate, TimeZoneInfo.Local.ToSerializedString()); // D2025-01-31
                        // The fetched lists are assigned and the charts rebuilt inside Invoke, so
                        // the grid and chart updates run on the form's thread.
                        Invoke(new Action(() =>
                        {
                            // Rows for which InfoIsEmpty is true are discarded before sorting;
                            // UpdateChart later re-sorts the grouped rows by the chosen metric.
                            _summary = result.ResultList.Where(x => x.InfoIsEmpty().Not()).ToList();
                            _summary = _summary
                                .OrderBy(x => x.CompanyName)
                                .ThenBy(x => x.Place)
                                .ThenBy(x => x.Department)
                                .ThenBy(x => x.Group)
                                .ThenBy(x => x.Division)
                                .ToList();
                            // Daily rows are ordered by day first. UpdateChart later matches
                            // LoginDate exactly against the local-midnight values in _dates.
                            _summaryDayly = resultDaily.ResultList.Where(x => x.InfoIsEmpty().Not()).ToList();
                            _summaryDayly = _summaryDayly
                                .OrderBy(x => x.LoginDate)
                                .ThenBy(x => x.CompanyName)
                                .ThenBy(x => x.Place)
                                .ThenBy(x => x.Department)
                                .ThenBy(x => x.Group)
                                .ThenBy(x => x.Division)
                                .ToList();
                            UpdateChart();
                        }));
                    }
                    catch (Exception ex)
                    {
                        // A failed query or UI update is recorded and shown to the user; the
                        // earlier _summary and _summaryDayly stay in place.
                        Program.SetErr(ex);
                        Program.ShowErrMsgBox(ex);
                    }
                });
            });
        }

        private void UpdateChart()
        {
            // Nothing is drawn until both combo boxes have a selected value, so early change
            // events do nothing.
            if (cboItem.SelectedValue == null ||
                cboUnit.SelectedValue == null)
            {
                return;
            }

            var unit = (SummaryUnit)cboUnit.SelectedValue;
            var target = (SummaryTarget)cboItem.SelectedValue;

            #region Graph1

            // Both charts are cleared first, so the empty-data path below leaves them blank.
            tChartEx1.Series[0].Clear();
            GraphSeriesClear();
            // With no totals the first grid is bound to an empty list and the method returns, so
            // _dates, _groupDayly and the daily grid are not rebuilt here.
            if (_summary.IsNullOrEmpty())
            {
                graph.Axes.Visible = false;
                tChartEx1.ShowPosLabel = false;
                graph.ShowPosLabel = false;

                _group = new List<ViewerLoginSummary>();
                UpdateGroupGrid(unit, target, _group);
                return;
            }
            _group = GroupBy(unit, _summary);
            // Groups are ranked by the chosen metric, largest first, with ties broken by the
            // organisational fields. Any other target keeps the order GroupBy returned.
            if (target == SummaryTarget.LoginCount)
            {
                _group = _group
                    .OrderByDescending(x => x.LoginCount)
                    .ThenBy(x => x.CompanyName)
                    .ThenBy(x => x.Place)
                    .ThenBy(x => x.Department)
                    .ThenBy(x => x.Group)
                    .ThenBy(x => x.Division)
                    .ToList();
            }
            else if (target == SummaryTarget.LoginMinutes)
            {
                _group = _group
                    .OrderByDescending(x => x.LoginMinutes)
                    .ThenBy(x => x.CompanyName)
                    .ThenBy(x => x.Place)
                    .ThenBy(x => x.Department)
                    .ThenBy(x => x.Group)
                    .ThenBy(x => x.Division)
                    .ToList();
            }
            UpdateGroupGrid(unit, target, _group);

            var dictIndex2Label = new Dictionary<int, string>();
            var xIndex = 0;
            // Iterating in reverse adds the smallest group first. For totals 50, 30 and 10, the
            // bars get indexes 0→10, 1→30 and 2→50, and dictIndex2Label remembers each index's
            // label for the area chart.
            foreach (var x in _group.ToList().Reverse<ViewerLoginSummary>())
            {
                var value = target == SummaryTarget.LoginCount ? x.LoginCount : x.LoginMinutes;
                var label = GetLabel(unit, x);
                // Each bar takes the standard colour for its index blended with white at 0.3. The
                // area series later reads this colour back by index.
                var color = tChartEx1.GetStandardBarColor(xIndex).Blend(Color.White, 0.3); // D2024-11-01
                tChartEx1.Series[0].Add(value, label, color);

                dictIndex2Label.Add(xIndex, label);

                xIndex++;
            }
            tChartEx1.ShowPosLabel = true;

            #endregion

            #region list of DateTime

            _dates.Clear();
            var dayIncrement = TimeSpan.FromDays(1);
            // One entry per local day from BeginDate to EndDate inclusive; 1st to 3rd gives three
            // dates. An end before the begin gives an empty list.
            for (var date = BeginDate.Date; date < EndDate.Date.AddDays(1); date = date.Add(dayIncrement))
            {
                _dates.Add(date);
            }
            #endregion

            #region Graph2

            _groupDayly.Clear();
            foreach (var date in _dates)
            {
                // Each day's rows are grouped separately, and every grouped row is stamped with
                // that day, so the lookups by date below find it.
                var groupDaily = GroupBy(unit, _summaryDayly.Where(x => x.LoginDate.Equals(date)).ToList());
                groupDaily.ForEach(x => x.LoginDate = date);
                _groupDayly.AddRange(groupDaily);
            }

            UpdateGroupGrid2(unit, target, _groupDayly, _dates);

            #region Common Params

            graph.Axes.Visible = true;
            // Area x positions are 0 to day count minus 1, and dates2 holds the formatted date
            // text at the same index.
            var dates1 = List.FromRange(0.0, _dates.Count - 1.0);
            var dates2 = new StringList();
            foreach (var date in _dates)
            {
                dates2.Add(date.ToString(ResStr(45)));
            }

            #endregion

            #region group by key

            // Maps a group label to its per-day value; despite the name, the value is the login
            // count when that target is selected. Add throws on a repeated date, so each label may
            // occur at most once per day.
            var dictLabel2Date2Minutes = new Dictionary<string /*label*/, Dictionary<DateTime /*utcDate*/, double /*minutes*/>>();
            foreach (var x in _groupDayly)
            {
                Dictionary<DateTime, double> dictMinutes;
                var label = GetLabel(unit, x);
                if (dictLabel2Date2Minutes.ContainsKey(label))
                {
                    dictMinutes = dictLabel2Date2Minutes[label];
                }
                else
                {
                    dictMinutes = new Dictionary<DateTime, double>();
                    dictLabel2Date2Minutes.Add(label, dictMinutes);
                }
                var value = target == SummaryTarget.LoginCount ? x.LoginCount : x.LoginMinutes;
                dictMinutes.Add(x.LoginDate, value);
            }
            #endregion

            var sum = 0.0;
            // Each area takes the colour of the bar at the same index, so both charts use matching
            // colours. Labels with no daily rows get no area.
            foreach (var kv in dictIndex2Label.Reverse())
            {
                if (dictLabel2Date2Minutes.ContainsKey(kv.Value).Not())
                {
                    continue;
                }
                var dictMinutes = dictLabel2Date2Minutes[kv.Value];
                var minutesList = new List<double>();
                // Missing days are filled with 0.0, so every area has exactly one value per x
                // position. sum counts only real values.
                foreach (var date in _dates)
                {
                    if (dictMinutes.ContainsKey(date))
                    {
                        minutesList.Add(dictMinutes[date]);
                        sum += dictMinutes[date];
                    }
                    else
                    {
                        minutesList.Add(0.0);
                    }
                }

                #region graph2 Params

                var color = tChartEx1.Series[0].ValueColor(kv.Key);
                var series = graph.AddAreaSeries(dates1, minutesList, color);

                series.Stairs = false;
                series.AreaLines.Visible = false;
                series.Labels = dates2;
                series.Title = kv.Value;
                series.ShowInLegend = true;
                // Stacking draws each area on top of the previous ones, so the top edge shows the
                // day's total over all plotted groups.
                series.MultiArea = MultiAreas.Stacked;
                // Alpha is forced to 255 while keeping the RGB value, so the area is drawn fully
                // opaque.
                series.Color = Color.FromArgb(255, series.Color); // fix bug
                series.MouseEnter += SeriesMouseEnter;
                series.MouseLeave += SeriesMouseLeave;

                #endregion
            }

            // When every plotted value is zero, the y axis gets a fixed maximum of 1 so it still
            // has a range.
            if (sum.Nearly0())
            {
                graph.YAxis.AutomaticMaximum = false;
                graph.YAxis.Maximum = 1;
            }
            else
            {
                graph.YAxis.AutomaticMaximum = true;
            }

            graph.YAxis.Title.Text = target == SummaryTarget.LoginCount ? ResStr(9) : ResStr(10);
            graph.YAxis.Title.Visible = true;
            graph.XAxis.Title.Text = ResStr(46);
            graph.XAxis.Title.Visible = false;
            graph.XAxis.Minimum = 0;
            // Ten positions are visible at first, and the scroll limit is the larger of the day
            // count and 10. Three days gives a limit of 10; thirty days gives 30.
            graph.XAxis.Maximum = graph.XAxis.Minimum + 10;
            graph.XAxis.SetLimitMin(graph.XAxis.Minimum);
            graph.XAxis.SetLimitMax(Math.Max(_dates.Count, graph.XAxis.Maximum));
            graph.XAxis.AdjustLimit();

            // The dummy series is added when no area was created, for example when no label had
            // daily rows.
            if (graph.Series.Count <= 0)
            {
                graph.AddDummySeries();
            }
            graph.ShowPosLabel = true;
            graph.Refresh();
            #endregion
        }

        private void UpdateGroupGrid(SummaryUnit unit, SummaryTarget target, List<ViewerLoginSummary> source)
        {
            var grid = dgvDisplayData;
            // Binding replaces the rows; columns are found by property name. Organisational
            // columns show down to the chosen level, so Department shows company, place and
            // department. Only the selected metric column is visible.
            grid.DataSource = source;

            grid.Columns["CompanyName"].Visible = true; // always
            grid.Columns["Place"].Visible = unit == SummaryUnit.Place || unit == SummaryUnit.Department || unit == SummaryUnit.Group || unit == SummaryUnit.Division;
            grid.Columns["Department"].Visible = unit == SummaryUnit.Department || unit == SummaryUnit.Group || unit == SummaryUnit.Division;
            grid.Columns["Group"].Visible = unit == SummaryUnit.Group || unit == SummaryUnit.Division;
            grid.Columns["Division"].Visible = unit == SummaryUnit.Division;

            grid.Columns["LoginMinutes"].Visible = target == SummaryTarget.LoginMinutes;
            grid.Columns["LoginCount"].Visible = target == SummaryTarget.LoginCount;
        }

        private void UpdateGroupGrid2(SummaryUnit unit, SummaryTarget target, List<ViewerLoginSummaryDaily> source, List<DateTime> dateTimes)
        {
            var grid = dgvExcelData;
            // Padding rows go into addsource only; the list passed in gets none.
            var addsource = new List<ViewerLoginSummaryDaily>();
            addsource.CopyFrom(source);

            // 選択日分のデータを用意する
            foreach (var x in source)
            {
                // A null field on an existing row matches only a null field. Rows filled in for earlier
                // entries are also counted, so later entries with the same keys find every date
                // present and add nothing.
                var exits = addsource.Where(y =>
                    string.Equals(y.CompanyName, x.CompanyName) &&
                    string.Equals(y.Place, x.Place) &&
                    string.Equals(y.Department, x.Department) &&
                    string.Equals(y.Group, x.Group) &&
                    string.Equals(y.Division, x.Division)
                ).ToList();
                // A key that already has one row per selected day is treated as complete. With
                // three days and a row for day 1 only, zero rows are added for days 2 and 3.
                if (exits.Count != dateTimes.Count)
                {
                    var existDates = exits.Select(y => y.LoginDate).ToList();
                    foreach (var dateTime in dateTimes)
                    {
                        if (existDates.Contains(dateTime).Not())
                        {
                            var newvalue = new ViewerLoginSummaryDaily
                            {
                                CompanyName = x.CompanyName,
                                Place = x.Place,
                                Department = x.Department,
                                Group = x.Group,
                                Division = x.Division,
                                LoginDate = dateTime,
                                LoginMinutes = 0,
                                LoginCount = 0,
                            };
                            addsource.Add(newvalue);
                        }
                    }
                }
            }

            // データを並び替え
            addsource.Sort((x, y) =>
            {
                var result = string.Compare(x.CompanyName, y.CompanyName, StringComparison.Ordinal);
                if (result != 0)
                {
                    return result;
                }

                result = string.Compare(x.Place, y.Place, StringComparison.Ordinal);
                if (result != 0)
                {
                    return result;
                }

                result = string.Compare(x.Department, y.Department, StringComparison.Ordinal);
                if (result != 0)
                {
                    return result;
                }

                result = string.Compare(x.Group, y.Group, StringComparison.Ordinal);
                if (result != 0)
                {
                    return result;
                }

                result = string.Compare(x.Division, y.Division, StringComparison.Ordinal);
                if (result != 0)
                {
                    return result;
                }

                return x.LoginDate.CompareTo(y.LoginDate);
            });

            // This padded grid is the one exported to the daily sheet.
            grid.DataSource = addsource;

            grid.Columns["CompanyName"].Visible = true; // always
            grid.Columns["Place"].Visible = unit == SummaryUnit.Place || unit == SummaryUnit.Department || unit == SummaryUnit.Group || unit == SummaryUnit.Division;
            grid.Columns["Department"].Visible = unit == SummaryUnit.Department || unit == SummaryUnit.Group || unit == SummaryUnit.Division;
            grid.Columns["Group"].Visible = unit == SummaryUnit.Group || unit == SummaryUnit.Division;
            grid.Columns["Division"].Visible = unit == SummaryUnit.Division;

            grid.Columns["LoginMinutes"].Visible = target == SummaryTarget.LoginMinutes;
            grid.Columns["LoginCount"].Visible = target == SummaryTarget.LoginCount;
        }

        private void WriteExcel(string writePath, SkinCancelableProgressArgs args)
        {
            // The first sheet always takes the totals grid. The second sheet is reused if present,
            // otherwise added. A false result from Write calls Program.ThrowException.
            if (ExcelEPPlus.Write(writePath, "",
                wb =>
                {
                    var sheet1 = wb.Worksheets.First();
                    sheet1.Name = ResStr(20);
                    GridToSheet(sheet1, dgvDisplayData);

                    var sheet2 = wb.Worksheets.Count < 2 ? EPPlusMixIn.Add(wb.Worksheets, "") : wb.Worksheets[1];
                    sheet2.Name = ResStr(50);
                    GridToSheetDaily(sheet2, dgvExcelData);
                }).Not())
            {
                Program.ThrowException();
            }
        }

        private void WriteToExcels()
        {
            // An empty total list shows a message and writes nothing.
            if (_summary.Count <= 0)
            {
                MsgBox.Show(ResStr(21), ResStr(22));
                return;
            }

            try
            {
                var now = DateTime.Now;
                // The suggested file is ResStr(23) plus a timestamp with .xlsx, under
                // Program.DocPath. An empty result from the dialog is taken as a cancel.
                var fileName = "{0}{1}.xlsx".FormatStr(ResStr(23), now.ToYYMMDD_HHMMSS(true));
                var framePath = @"{0}\{1}".FormatStr(Program.DocPath, fileName);
                var writePathBase = KmSaveFileDialog.ShowAndOpen(this, "xlsx", framePath); // D2024-09-06
                if (writePathBase.IsNullOrEmpty())
                {
                    return;
                }
                // Any exception from the dialog or the write is caught below and reported in a
                // toast with its message. The success toast is shown only when no exception
                // occurred.
                Skin.CancelableProgress(ResStr(24), obj =>
                {
                    obj.Message = ResStr(25);
                    WriteExcel(writePathBase, obj);
                });
            }
            catch (Exception ex)
            {
                Program.SetErr(ex);
                Toast.Show("{0}\n{1}".FormatStr(ResStr(26), ex.Message));
                return;
            }
            Toast.Show(ResStr(27));
        }

        /// <summary>
        /// 使用中のリソースをすべてクリーンアップします。
        /// </summary>
        /// <param name="disposing">マネージ リソースを破棄する場合は true を指定し、その他の場合は false を指定します。</param>
        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }
    }
}
