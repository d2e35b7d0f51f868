using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using EvlaTix.KMLib;
using GalleVio.AzureDb.SearchConditions;
using GalleVio.ServiceArgses;
using OfficeOpenXml;
using Xunit;

namespace EvlaTix.KMV.Tests
{
    /// <summary>The monthly alarm report that the viewer offers the Kaizen app (OutputDwhAlarmData): its template filled with a machine's alarms</summary>
    public class AlarmReportTests : IClassFixture<ServerFixture>
    {
        readonly ServerFixture Fx;

        public AlarmReportTests(ServerFixture fx)
        {
            Fx = fx;
        }

        /// <summary>What the Kaizen app hands the viewer for the machine's month: the alarms, the aggregates and the stand-in's alarm infos</summary>
        string WriteReport(string mcId, DateTime from, DateTime to)
        {
            var service = KMVL.Program.Viewer.Service;
            var mcIds = new List<string> { mcId };
            var cond = new AlarmSearchCondition { SortColumn = "AlarmStartDate", McIdFilterEnabled = true, SelectedMcIdList = mcIds, FromDate = from, ToDate = to };
            var alarms = service.SearchDwhAlarm(cond, int.MaxValue, 0).ResultList;
            var aggregates = service.SearchDwhAggregate(new AggregateSearchCondition
            {
                SortColumn = "AggregateFrom", McIdFilterEnabled = true, SelectedMcIdList = mcIds, FromDate = from, ToDate = to,
            }, int.MaxValue, 0).ResultList;
            var infos = service.SearchKaizenAlarmInfos(new SearchKaizenAlarmInfoArgs { McIds = mcIds, StartDate = from, EndDate = to });
            var mcs = Program.Service.GetAllMcInfosAndFullAccessMcIds().Item1.ToMachineInfos().Where(x => x.McId == mcId).ToList();
            var file = Path.Combine(Fx.Root, $"alarm-report-{Guid.NewGuid():N}.xlsx");
            KMVL.Program.Viewer.OutputDwhAlarmData(mcs, alarms, aggregates, file, infos, cond);
            Assert.False(File.Exists(file + ".tmp"));
            return file;
        }

        [Fact]
        public void The_report_holds_the_machines_worst_alarm_counts_sums_and_history()
        {
            Fx.Start();
            var file = WriteReport("mc-001", new DateTime(2026, 11, 1), new DateTime(2026, 11, 30));

            using (var pkg = new ExcelPackage(new FileInfo(file)))
            {
                var book = pkg.Workbook;
                string Cell(string name, int row = 0, int col = 0) => book.Names[name].Offset(row, col).Text;
                // mc-001 in November: Spindle overload 90 s on 11/02, Door open 40 s on 11/10; powered on 2 x 28800 (x 60)
                Assert.Equal("AlarmReport 26/11", Cell("ReportTitleDate"));
                Assert.Equal("Spindle overload", Cell("ReportWorstAlarmName"));
                Assert.Equal("90", Cell("ReportWorstAlarmTime"));
                Assert.Equal("1", Cell("ReportWorstAlarmRate"));
                Assert.Equal("2", Cell("ReportTotalAlarmCount"));
                Assert.Equal("130 / 3456000", book.Names["ReportTotalAlarmRate"].Formula);
                Assert.Equal(new[] { "Spindle overload", "Door open" }, new[] { Cell("BackDataErrName"), Cell("BackDataErrName", 1) });
                Assert.Equal(90.0 / 130, (double)book.Names["BackDataErrTimeRate"].Value, 6);
                // the total rows after the ten padded rows (the viewer runs in Japanese here)
                Assert.Equal(new[] { "合計", "130" }, new[] { Cell("BackDataErrName", 10), Cell("BackDataErrTimeSum", 10) });
                Assert.Equal(new[] { "合計", "2" }, new[] { Cell("BackDataCountErrName", 10), Cell("BackDataErrCountSum", 10) });
                // the graph's days 11/01..11/30, one column an alarm with its count per day
                Assert.Equal(new[] { "2026/11/01", "2026/11/30" }, new[] { Cell("BackDataAlarmDate"), Cell("BackDataAlarmDate", 29) });
                Assert.Equal(new[] { "Spindle overload", "0", "1" }, new[] { Cell("BackDataAlarmDateSeries"), Cell("BackDataAlarmDateSeries", 1), Cell("BackDataAlarmDateSeries", 2) });
                Assert.Equal(2, book.Worksheets["AlarmHistory"].Cells.Count(c => c.Text == "Spindle overload" || c.Text == "Door open"));
                // the machine kind's picture beside the title (a bitmap of Mono's 0 dpi until the report gives it 96)
                Assert.Contains("McImage", book.Worksheets.SelectMany(x => x.Drawings).Select(x => x.Name));
            }
        }
    }
}
