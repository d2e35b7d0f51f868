using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using EvlaTix.KMLib;
using EvlaTix.KMV.Controls;
using EvlaTix.KMV.Forms;
using EvlaTix.KMV.LoadResultForms;
using OfficeOpenXml;
using Xunit;

namespace EvlaTix.KMV.Tests
{
    /// <summary>The time chart: the menu's item opens LoadResultForm, which draws the machines' operating states of the stand-in's logs</summary>
    public class TimeChartTests : IClassFixture<ServerFixture>
    {
        readonly ServerFixture Fx;

        public TimeChartTests(ServerFixture fx)
        {
            Fx = fx;
        }

        static readonly DateTime Day = new DateTime(2026, 11, 10);

        LoadResultForm OpenFromMenu()
        {
            Fx.Start();
            HistoryDataSearchTests.ShowMainForm();
            new MenuForm().GetMenuItems().Single(x => x.MenuId == "TimeChart").Action();
            var form = Application.OpenForms.OfType<LoadResultForm>().Last();
            Application.DoEvents();
            return form;
        }

        [Fact]
        public void The_time_chart_of_two_machines_and_a_day_writes_each_machines_states_to_excel()
        {
            var form = OpenFromMenu();
            var mcs = Program.Service.GetAllMcInfosAndFullAccessMcIds().Item1.ToMachineInfos();
            form.Result.Config.TargetMc = mcs.Single(x => x.McId == "mc-001");
            form.Result.Config.AddMcList = new List<MachineInfo> { mcs.Single(x => x.McId == "mc-002") };
            form.Result.Config.BeginDate = Day;
            form.Result.Config.EndDate = Day;
            form.DrawGraphCtrls(false, 0);
            Application.DoEvents();
            // The detailed mode, clicked on the «Simple | Detail» switch (it lies inside each of its parents): each state
            // as its log gives it (the simple mode joins a program's pauses into its work)
            var detail = (RadioButton)form.View.Controls.Find("bolUseSimple", true).Single().Controls.Find("rbFalse", true).Single();
            for (Control c = detail; c != form.View; c = c.Parent)
                Assert.True(c.Parent.ClientRectangle.Contains(c.Bounds), c.Name);
            detail.PerformClick();
            Assert.False(((Ralvero.Common.UI.BoolBox)detail.Parent.Parent).Value);

            var file = Path.Combine(Path.GetTempPath(), $"timechart-{Guid.NewGuid():N}.xlsx");
            Assert.True(form.View.ResultOutput(file));
            using (var pkg = new ExcelPackage(new FileInfo(file)))
            {
                var ws = pkg.Workbook.Worksheets.First();
                // One block of three columns a row of the chart (machine and day); rows 5…: begin, state, minutes
                List<(string, string, double)> Block(int c) => Enumerable.Range(5, 10).TakeWhile(r => ws.Cells[r, c].Text != "")
                    .Select(r => (ws.Cells[r, c].Text, ws.Cells[r, c + 1].Text, Convert.ToDouble(ws.Cells[r, c + 2].Value))).ToList();
                var first = Block(1);
                var second = Block(4);
                Assert.Equal(new[] { ("07:00:00", 180d), ("10:00:00", 240d), ("14:00:00", 240d) }, first.Select(x => (x.Item1, x.Item3)).ToArray());
                Assert.Equal(new[] { ("06:00:00", 150d), ("08:30:00", 30d), ("09:00:00", 180d), ("12:00:00", 60d), ("13:00:00", 420d) }, second.Select(x => (x.Item1, x.Item3)).ToArray());
                Assert.Equal(OperationType.Pause.Name(), second[1].Item2);
            }
            form.Close();
        }

        [Fact]
        public void The_time_chart_without_a_machine_says_so()
        {
            var form = OpenFromMenu();
            form.Result.Config.TargetMc = new MachineInfo();
            var ex = Assert.ThrowsAny<Exception>(() => form.DrawGraphCtrls(false, 0));
            Assert.Contains(LoadResultForm.ResStr(7), ex.Message);
            form.Close();
        }
    }
}
