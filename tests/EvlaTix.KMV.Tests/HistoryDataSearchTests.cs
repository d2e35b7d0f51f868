using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;
using EvlaTix.KMV.DataSources;
using EvlaTix.KMV.Forms;
using GalleVio.AzureDb;
using GalleVio.AzureDb.SearchConditions;
using Xunit;

namespace EvlaTix.KMV.Tests
{
    /// <summary>The history data search: the menu's items open HistoryDataSearchForm, which lists the stand-in's rows</summary>
    public class HistoryDataSearchTests : IClassFixture<ServerFixture>
    {
        readonly ServerFixture Fx;

        public HistoryDataSearchTests(ServerFixture fx)
        {
            Fx = fx;
        }

        static readonly DateTime From = new DateTime(2026, 11, 1), To = new DateTime(2026, 11, 30, 23, 59, 0);

        /// <summary>Starts the viewer, sets the settings' condition of the kind (machines mc-001 and mc-002, November) and opens the menu's item</summary>
        HistoryDataSearchForm OpenFromMenu(MessageType type)
        {
            Fx.Start();
            ShowMainForm();
            var c = HistoryDataSearchForm.ConditionOf(type);
            var range = (IDateRangeCondition)c;
            range.FromDate = From;
            range.ToDate = To;
            var mcs = (IMcIdSelectableCondition)c;
            mcs.McIdFilterEnabled = true;
            mcs.SelectedMcIdList = new List<string> { "mc-001", "mc-002" };
            new MenuForm().GetMenuItems().Single(x => x.MenuId == HistoryDataSearchForm.MenuIdOf(type)).Action();
            var form = Application.OpenForms.OfType<HistoryDataSearchForm>().Last();
            Application.DoEvents();
            return form;
        }

        /// <summary>The main window the viewer's Main shows after the login (the history forms are its MDI children)</summary>
        internal static void ShowMainForm()
        {
            if (Program.MainForm == null || Program.MainForm.IsDisposed)
                typeof(Program).GetProperty(nameof(Program.MainForm)).SetValue(null, new MainForm());
            Program.MainForm.Show();
            Application.DoEvents();
        }

        [Fact]
        public void The_alarm_history_lists_the_rows_of_the_two_machines_inside_the_range()
        {
            var form = OpenFromMenu(MessageType.Alarm);
            form.BeginSearch();

            var rows = form.Rows.Cast<AlarmColumns>().ToList();
            Assert.Equal(new[] { ("mc-001", "1001"), ("mc-001", "2005"), ("mc-002", "1001") },
                rows.Select(x => (x.McId, x.AlarmNo)).OrderBy(x => x).ToArray());
            Assert.All(rows, x => Assert.InRange(x.AlarmStartDate, From, To));
            Assert.Equal(3, form.dgv.Rows.Count);
            form.Close();
        }
    }
}
