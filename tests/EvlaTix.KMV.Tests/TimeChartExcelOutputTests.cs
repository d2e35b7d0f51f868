using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Windows.Forms;
using EvlaTix.KMLib;
using EvlaTix.KMLib.TimeChartFuncs;
using EvlaTix.KMV.Controls;
using EvlaTix.KMV.Forms;
using EvlaTix.KMV.LoadResultForms;
using OfficeOpenXml;
using Xunit;

namespace EvlaTix.KMV.Tests
{
    /// <summary>The time chart's «time chart output»: KMLib's ExcelOutPutSeq writes the drawn machines' processes, alarms and operating states</summary>
    public class TimeChartExcelOutputTests : IClassFixture<ServerFixture>
    {
        readonly ServerFixture Fx;

        public TimeChartExcelOutputTests(ServerFixture fx)
        {
            Fx = fx;
        }

        [Fact]
        public void The_time_chart_output_writes_the_process_alarm_and_state_sheets()
        {
            Fx.Start();
            HistoryDataSearchTests.ShowMainForm();
            new MenuForm().GetMenuItems().Single(x => x.MenuId == "TimeChart").Action();
            var form = Application.OpenForms.OfType<LoadResultForm>().Last();
            Application.DoEvents();
            var mcs = Program.Service.GetAllMcInfosAndFullAccessMcIds().Item1.ToMachineInfos();
            form.Result.Config.TargetMc = mcs.Single(x => x.McId == "mc-002");
            form.Result.Config.AddMcList = new List<MachineInfo>();
            form.Result.Config.BeginDate = form.Result.Config.EndDate = new DateTime(2026, 11, 10);
            form.Result.Config.AppValues.Set(typeof(TimeChartView), "UseSimple", false);
            form.DrawGraphCtrls(false, 0);
            Application.DoEvents();

            // what the item hands KMLib's writer once its save dialog has given the file
            var file = Path.Combine(Path.GetTempPath(), $"timechart-out-{Guid.NewGuid():N}.xlsx");
            object Member(string name) => typeof(TimeChartView).GetProperty(name, BindingFlags.NonPublic | BindingFlags.Instance)?.GetValue(form.View)
                ?? typeof(TimeChartView).GetField(name, BindingFlags.NonPublic | BindingFlags.Instance).GetValue(form.View);
            Assert.True(new ExcelOutPutSeq((List<GraphIndexInfo>)Member("VisibleInfos"), (Dictionary<string, KMLib.Operation.Operations>)Member("OperationsDic"),
                (Dictionary<string, KMLib.Mc.McAlarms>)Member("InfoMcErrors")).OutPut(file));

            using (var pkg = new ExcelPackage(new FileInfo(file)))
            {
                // mc-002's two program runs (O2000 06:00-12:00 with its pause, O2100 13:00-20:00), its states one row each
                var names = pkg.Workbook.Worksheets.Select(x => x.Name).ToList();
                Assert.Equal(3, names.Count);
                var process = pkg.Workbook.Worksheets[1];
                var cells = process.Cells.Where(c => c.Text == "O2000" || c.Text == "O2100").Select(c => c.Text).ToList();
                Assert.Equal(new[] { "O2000", "O2100" }, cells.Distinct().ToArray());
                var states = pkg.Workbook.Worksheets[3];
                Assert.Equal(5, states.Cells.Count(c => c.Text == OperationType.Cut.Name() || c.Text == OperationType.Pause.Name() || c.Text == OperationType.Stop.Name()));
            }
            form.Close();
        }
    }
}
