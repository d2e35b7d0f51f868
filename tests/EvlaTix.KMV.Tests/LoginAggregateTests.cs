using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;
using EvlaTix.KMV.Forms;
using GalleVio;
using Xunit;

namespace EvlaTix.KMV.Tests
{
    /// <summary>The user statistics: the menu's item opens LoginAggregateForm, which sums the stand-in's viewer logins</summary>
    public class LoginAggregateTests : IClassFixture<ServerFixture>
    {
        readonly ServerFixture Fx;

        public LoginAggregateTests(ServerFixture fx)
        {
            Fx = fx;
        }

        static T Find<T>(Control form, string name) where T : Control => (T)form.Controls.Find(name, true).Single();

        [Fact]
        public void The_user_statistics_count_the_logins_of_each_user_of_the_company_in_the_period()
        {
            Fx.Start();
            HistoryDataSearchTests.ShowMainForm();
            new MenuForm().GetMenuItems().Single(x => x.MenuId == LoginAggregateForm.GetMenuId()).Action();
            var form = Application.OpenForms.OfType<LoginAggregateForm>().Last();
            Application.DoEvents();
            Find<DateTimePicker>(form, "dtpBeginDate").Value = new DateTime(2026, 11, 9);
            Find<DateTimePicker>(form, "dtpEndDate").Value = new DateTime(2026, 11, 10);
            Find<ComboBox>(form, "cboItem").SelectedValue = LoginAggregateForm.SummaryTarget.LoginCount;
            Find<ComboBox>(form, "cboUnit").SelectedValue = LoginAggregateForm.SummaryUnit.Division;
            var grid = Find<DataGridView>(form, "dgvDisplayData");
            grid.DataSource = null;
            Find<Button>(form, "btnUpdate").PerformClick();
            var until = DateTime.Now.AddSeconds(60);
            while ((grid.DataSource as List<ViewerLoginSummary>).IsNullOrEmptyList() && DateTime.Now < until)
                Application.DoEvents();

            // Each user a division of the sample company; the other company's login and the 11th's are left out
            var rows = ((List<ViewerLoginSummary>)grid.DataSource).ToDictionary(x => x.Division, x => (x.LoginCount, x.LoginMinutes));
            Assert.Equal(new Dictionary<string, (int, double)> { ["Machining"] = (2, 135), ["Welding"] = (2, 150), ["Support"] = (1, 20) }, rows);
            form.Close();
        }
    }

    static class ListTestMixIn
    {
        public static bool IsNullOrEmptyList<T>(this List<T> list) => list == null || list.Count == 0;
    }
}
