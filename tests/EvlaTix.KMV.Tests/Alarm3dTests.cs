using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;
using EvlaTix.KMLib;
using EvlaTix.KMLib.CutResults.CutPaths;
using EvlaTix.KMLib.Forms;
using EvlaTix.KMV.AlarmHistory3Ds;
using EvlaTix.KMV.DataSources;
using EvlaTix.KMV.Forms;
using GalleVio.AzureDb;
using GalleVio.AzureDb.SearchConditions;
using Ralvero.Common.UI;
using Xunit;

namespace EvlaTix.KMV.Tests
{
    /// <summary>The 3D alarm history, opened from the alarm history's row menu: the machine and process page, then the 3D page</summary>
    public class Alarm3dTests : IClassFixture<ServerFixture>
    {
        readonly ServerFixture Fx;

        public Alarm3dTests(ServerFixture fx)
        {
            Fx = fx;
        }

        static T Find<T>(Control form, string name) where T : Control => (T)form.Controls.Find(name, true).Single();
        static IEnumerable<Control> All(Control c) => c.Controls.Cast<Control>().SelectMany(x => new[] { x }.Concat(All(x)));

        /// <summary>Searches the alarms of mc-001..003 in November and December and opens the 3D alarm history from a row's menu</summary>
        (HistoryDataSearchForm, Alarm3dForm) Open()
        {
            Fx.Start();
            HistoryDataSearchTests.ShowMainForm();
            var c = (AlarmSearchCondition)HistoryDataSearchForm.ConditionOf(MessageType.Alarm);
            c.FromDate = new DateTime(2026, 11, 1);
            c.ToDate = new DateTime(2026, 12, 31, 23, 59, 0);
            c.McIdFilterEnabled = true;
            c.SelectedMcIdList = new List<string> { "mc-001", "mc-002", "mc-003" };
            new MenuForm().GetMenuItems().Single(x => x.MenuId == HistoryDataSearchForm.MenuIdOf(MessageType.Alarm)).Action();
            var search = Application.OpenForms.OfType<HistoryDataSearchForm>().Last();
            Application.DoEvents();
            search.BeginSearch();
            var items = (List<KmSelectFormItem<System.Action>>)typeof(HistoryDataMenu).GetMethod("MessageActions", System.Reflection.BindingFlags.Instance | System.Reflection.BindingFlags.NonPublic)
                .Invoke(search.CreateMenu(search.Rows.First()), new object[] { MessageType.Alarm });
            Assert.All(items, x => Assert.NotEmpty(x.Name));
            items.Single(x => x.Name == Program.ResStr.Get("HistoryDataMenu", 54)).Value();
            var form = Application.OpenForms.OfType<Alarm3dForm>().Last();
            Application.DoEvents();
            Assert.Equal(Program.ResStr.Get("HistoryDataMenu", 54), form.Text);
            return (search, form);
        }

        [Fact]
        public void The_3D_page_shows_the_alarms_of_the_machine_and_process_with_most_alarms_at_their_positions()
        {
            var (search, form) = Open();
            try
            {
                // mc-001 has three of the five alarms, two of them in P-10's rough process (O1000)
                Assert.Equal("mc-001", form.Seq.McInfo.McId);
                var frame = Find<NavigationFrame>(form, "navigationFrame");
                var select = Assert.IsType<Alarm3dMcSelect>(frame.CurrentPage);
                var dgv = Find<DataGridView>(select, "dgv");
                Assert.Equal(new[] { "P-10 , Finish , O1001", "P-10 , Rough , O1000" }, dgv.Rows.Cast<DataGridViewRow>().Select(x => (string)x.Cells[0].Value));
                Assert.Equal("P-10 , Rough , O1000", dgv.SelectedRows.Cast<DataGridViewRow>().Single().Cells[0].Value);

                select.GoForward();
                Application.DoEvents();
                var page = Assert.IsType<Alarm3DView>(frame.CurrentPage);
                // Newest first: the door open of 12/01 at B90, the spindle overload of 11/02
                Assert.Equal(new[] { "2005:Door open", "1001:Spindle overload" }, page.lstLegends.Items.Cast<string>());
                Assert.Equal(new[] { (-30.2, 15.0, -60.0), (120.5, 40.0, -35.0) }, page.view.Labels.Select(x => (Math.Round(x.Position.X, 1), x.Position.Y, x.Position.Z)));
                Assert.NotNull(page.Model);
                Assert.NotEmpty(page.view.Entities);

                // Machine coordinates, narrowed to the angle B90: the door open alone, at its machine position
                page.cmbCoordinate.SelectedItem = McAxisCoordinate.MachineCoordinate;
                Assert.Equal(new[] { "A,B,C: *", "A0, B0, C0", "A0, B90, C0" }, page.cmbAngle.Items.Cast<object>().Select(x => x.ToString()));
                page.cmbAngle.SelectedItem = new AngleAxisValue(0, 90, 0);
                Assert.Equal(new[] { "2005:Door open" }, page.lstLegends.Items.Cast<string>());
                Assert.Equal(new[] { (-530.2, -235.0, -460.0) }, page.view.Labels.Select(x => (Math.Round(x.Position.X, 1), x.Position.Y, x.Position.Z)));
            }
            finally
            {
                form.Close();
                search.Close();
            }
        }

        [Fact]
        public void Going_on_with_no_process_chosen_gives_its_message()
        {
            var (search, form) = Open();
            string shown = null;
            var timer = new Timer { Interval = 100 };
            timer.Tick += (s, e) =>
            {
                var box = Application.OpenForms.OfType<Form>().FirstOrDefault(x => x is IMsgBoxForm && x.Visible);
                if (box == null) return;
                shown = string.Join(" ", All(box).OfType<Label>().Select(x => x.Text));
                box.Close();
            };
            try
            {
                var select = (Alarm3dMcSelect)Find<NavigationFrame>(form, "navigationFrame").CurrentPage;
                Find<DataGridView>(select, "dgv").ClearSelection();
                timer.Start();
                select.GoForward();
                Assert.Contains(Program.ResStr.Get(nameof(Alarm3dMcSelect), 1), shown);
                Assert.IsType<Alarm3dMcSelect>(Find<NavigationFrame>(form, "navigationFrame").CurrentPage);
            }
            finally
            {
                timer.Dispose();
                form.Close();
                search.Close();
            }
        }
    }
}
