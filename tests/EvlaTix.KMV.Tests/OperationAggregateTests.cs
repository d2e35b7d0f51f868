using System;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using EvlaTix.KMLib;
using EvlaTix.KMV.Forms;
using EvlaTix.KMV.LoadResultForms;
using GalleVio.LoadViews;
using OfficeOpenXml;
using Xunit;

namespace EvlaTix.KMV.Tests
{
    /// <summary>The operation aggregate: the menu's item opens LoadResultForm with OperationAggeregateView, which sums the stand-in's logged states per period</summary>
    public class OperationAggregateTests : IClassFixture<ServerFixture>
    {
        readonly ServerFixture Fx;

        public OperationAggregateTests(ServerFixture fx)
        {
            Fx = fx;
        }

        LoadResultForm Draw(LoadAggregateType type)
        {
            Fx.Start();
            HistoryDataSearchTests.ShowMainForm();
            new MenuForm().GetMenuItems().Single(x => x.MenuId == "OperationAggregate").Action();
            var form = Application.OpenForms.OfType<LoadResultForm>().Last();
            Application.DoEvents();
            var mcs = Program.Service.GetAllMcInfosAndFullAccessMcIds().Item1.ToMachineInfos();
            form.Result.Config.TargetMc = mcs.Single(x => x.McId == "mc-002");
            form.Result.Config.BeginDate = new DateTime(2026, 11, 10);
            form.Result.Config.EndDate = new DateTime(2026, 11, 10);
            form.Result.Config.AggregateType = type;
            form.DrawGraphCtrls(false, 0);
            Application.DoEvents();
            return form;
        }

        static ExcelWorksheet Write(LoadResultForm form, ExcelPackage pkg)
        {
            var file = Path.Combine(Path.GetTempPath(), $"aggregate-{Guid.NewGuid():N}.xlsx");
            Assert.True(form.View.ResultOutput(file));
            pkg.Load(File.OpenRead(file));
            return pkg.Workbook.Worksheets.First();
        }

        [Fact]
        public void The_day_aggregate_sums_the_machines_states_its_rate_and_its_production_and_writes_them_to_excel()
        {
            var form = Draw(LoadAggregateType.Day);
            Assert.Equal(LoadResultForm.ResStr(9), form.Text);
            using var pkg = new ExcelPackage();
            var ws = Write(form, pkg);
            double Cell(OperationType type) => Convert.ToDouble(ws.Cells[3, Enumerable.Range(2, 10).First(c => ws.Cells[2, c].Text == type.Name())].Value);
            // mc-002's 11/10: cutting 06:00-08:30, 09:00-12:00, 13:00-20:00; a pause 08:30-09:00; a stop 12:00-13:00; the rest of the day off
            Assert.Equal(750d, Cell(OperationType.Cut));
            Assert.Equal(30d, Cell(OperationType.Pause));
            Assert.Equal(60d, Cell(OperationType.Stop));
            Assert.Equal(600d, Cell(OperationType.MachineOff));
            // the program's states (cut and pause) over the whole day, and the day's two production volumes (25 + 10)
            Assert.Equal(780d / 1440 * 100, Convert.ToDouble(ws.Cells[3, 9].Value), 6);
            Assert.Equal(35d, Convert.ToDouble(ws.Cells[3, 10].Value));
            form.Close();
        }

        [Fact]
        public void The_pause_reason_aggregate_takes_the_m_code_of_the_pause_history()
        {
            var form = Draw(LoadAggregateType.PauseReason);
            using var pkg = new ExcelPackage();
            var ws = Write(form, pkg);
            // one M code row (M1, the pause history's "M01"), one reason column: its 30 minutes
            Assert.Equal("M1", ws.Cells[3, 1].Text);
            Assert.Equal(30d, Convert.ToDouble(ws.Cells[3, 2].Value));
            form.Close();
        }

        static string Texts(Control c) => c.Text + " " + string.Join(" ", c.Controls.Cast<Control>().Select(Texts));

        [Fact]
        public void The_pause_by_program_output_without_pauses_of_the_filters_reason_says_so()
        {
            var form = Draw(LoadAggregateType.PRGPauseReason);
            form.Result.Config.PauseReasonFilter = GalleVio.KaizenApps.PauseReasons.Teaching;
            form.DrawGraphCtrls(true, 0);
            Application.DoEvents();
            string message = null;
            var timer = new Timer { Interval = 200 };
            timer.Tick += (s, e) =>
            {
                var box = Application.OpenForms.OfType<Form>().FirstOrDefault(x => x is Ralvero.Common.UI.IMsgBoxForm && x.Visible);
                if (box == null) return;
                message = Texts(box);
                box.Close();
            };
            timer.Start();
            var written = form.View.ResultOutput(Path.Combine(Path.GetTempPath(), $"aggregate-{Guid.NewGuid():N}.xlsx"));
            timer.Stop();
            Assert.False(written);
            Assert.Contains(Program.ResStr.Get("OperationAggeregateView", 9), message);
            form.Close();
        }
    }
}
