using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Windows.Forms;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Controls;
using EvlaTix.KMLib.Forms;
using EvlaTix.KMLib.Plugin;
using EvlaTix.KMLib.ShareConfigs;
using EvlaTix.ToolLifeMonitor;
using EvlaTix.ToolLifeMonitor.Forms;
using GalleVio.AzureDb;
using GalleVio.Enums;
using GalleVio.SqlServerModel;
using Moq;
using Xunit;

namespace EvlaTix.ViewerPluginBase.Tests
{
    /// <summary>The tool-life monitor (091), from its menu item and hooks, against the stand-in server's tool lives</summary>
    [Collection("Viewer")]
    public class ToolLifeMonitorTests : IDisposable
    {
        readonly StandInServer Server = new StandInServer();
        readonly List<Form> Opened = new List<Form>();
        readonly MachineInfos Mcs = new MachineInfos();

        public ToolLifeMonitorTests()
        {
            PluginHost.Service = Server.Service;
            Mcs.Refresh(false);
            // the machines' loggers can take a life value set from the viewer
            foreach (var mc in Mcs) mc.LoggerVersion = "2026.09000";
            Server.Viewer.Setup(x => x.GetMachineInfos(true)).Returns(Mcs);
            Server.Viewer.Setup(x => x.ServerInfo).Returns(new GalleVio.ServerInfo { AccessableMcExists = true });
            Server.Viewer.Setup(x => x.DisableAppMenuIds).Returns(new List<string>().AsReadOnly());
            Server.Viewer.Setup(x => x.Config.App.PersonalName).Returns("Admin Test");
            Server.Viewer.Setup(x => x.DocPath).Returns(Server.DataDir);
            Server.Viewer.Setup(x => x.AddChildForm(It.IsAny<Form>())).Callback<Form>(Opened.Add);
            ViewerPlugin.Config.SelectedMcs = new List<string> { "mc-001", "mc-002" };
        }

        public void Dispose()
        {
            Opened.ForEach(x => x.Dispose());
            ViewerPlugin.Config.Clear();
            PluginHost.Service = null;
            Server.Dispose();
        }

        static T Ctl<T>(Control form, string name) where T : Control => (T)form.Controls.Find(name, true).Single();

        static void Pump(Func<bool> until)
        {
            for (var i = 0; i < 300 && !until(); i++)
            {
                Application.DoEvents();
                System.Threading.Thread.Sleep(20);
            }
        }

        /// <summary>The monitor the action opens, shown, with its grid filled from the server</summary>
        MonitorForm Show(Action open)
        {
            open();
            var form = (MonitorForm)Opened.Last();
            form.Show();
            Pump(() => Lives(form).Count > 0);
            return form;
        }

        /// <summary>The tools of each row of the grid, as their cells show them: machine, then the tool numbers in order</summary>
        static List<(string Mc, List<ToolLife> Tools)> Lives(MonitorForm form)
        {
            var dgv = Ctl<DataGridView>(form, "dgv");
            return dgv.Rows.Cast<DataGridViewRow>().Select(r => (Convert.ToString(r.Cells["clmMachinery"].Value),
                r.Cells.Cast<DataGridViewCell>().Select(c => c.Tag).OfType<ToolLife>().ToList())).ToList();
        }

        /// <summary>
        /// Runs act while playing the user: onDialog gets each dialog of the part once the part's progress is over; a message
        /// box is read and closed; a file dialog gets path. A dialog still open after a minute is cancelled, so a test fails
        /// rather than waits.
        /// </summary>
        static List<string> PlayDialogs(Action act, Action<Form> onDialog = null, string path = null)
        {
            var messages = new List<string>();
            var done = new HashSet<Form>();
            var end = DateTime.Now.AddMinutes(1);
            var timer = new Timer { Interval = 200 };
            timer.Tick += (s, e) =>
            {
                foreach (var form in Application.OpenForms.OfType<Form>().Where(x => x.Visible).ToList())
                {
                    if (form is Ralvero.Common.UI.IMsgBoxForm box)
                    {
                        messages.Add(string.Join("\n", All(form).OfType<Label>().Select(x => x.Text)));
                        box.ClickFirstButton();
                    }
                    else if (form.GetType().FullName.Contains("CommonDialog") && path != null)
                    {
                        All(form).OfType<ComboBox>().First(x => x.DropDownStyle == ComboBoxStyle.DropDown).Text = path;
                        All(form).OfType<Button>().First(x => x.Text.Replace("&", "") == "Save").PerformClick();
                        path = null;
                    }
                    else if (onDialog != null && (form is KmContextMenu || form.Modal && form.GetType().Namespace == "EvlaTix.ToolLifeMonitor.Forms")
                        && !Application.OpenForms.OfType<Ralvero.Common.UI.ProgressForm>().Any(x => x.Visible) && done.Add(form))
                        onDialog(form);
                    else if (DateTime.Now > end && form.Modal && !(form is Ralvero.Common.UI.ProgressForm))
                        form.DialogResult = DialogResult.Cancel;
                }
            };
            timer.Start();
            try { act(); }
            finally { timer.Stop(); }
            return messages;
        }

        static IEnumerable<Control> All(Control c) => c.Controls.Cast<Control>().SelectMany(x => new[] { x }.Concat(All(x)));

        static void Click(Control form, string button) => typeof(Control).GetMethod("OnClick", BindingFlags.NonPublic | BindingFlags.Instance)
            .Invoke(Ctl<Control>(form, button), new object[] { EventArgs.Empty });

        /// <summary>Double-clicks the tool's cell, then picks the menu's item (the reset: 62, the life value: 63), with the other dialogs played by onDialog</summary>
        static List<string> OpenToolMenu(MonitorForm form, string mc, string toolNo, int menuItem, Action<Form> onDialog = null)
        {
            var dgv = Ctl<DataGridView>(form, "dgv");
            var cell = dgv.Rows.Cast<DataGridViewRow>().Where(r => Convert.ToString(r.Cells["clmMachinery"].Value) == mc)
                .SelectMany(r => r.Cells.Cast<DataGridViewCell>()).First(c => (c.Tag as ToolLife)?.ToolNo == toolNo);
            var handler = typeof(MonitorForm).GetMethod("dgv_CellDoubleClick", BindingFlags.NonPublic | BindingFlags.Instance);
            var text = ViewerPlugin.ResStr.Get(nameof(MonitorForm), menuItem);
            // the menu's choice and the dialog's buttons are clicked from the message loop, not inside the player's timer
            return PlayDialogs(() =>
            {
                handler.Invoke(form, new object[] { dgv, new DataGridViewCellEventArgs(cell.ColumnIndex, cell.RowIndex) });
                Pump(() => !Application.OpenForms.OfType<Form>().Any(x => x.Visible && (x is KmContextMenu || x.Modal && !(x is MonitorForm))));
            }, dialog => dialog.BeginInvoke((Action)(() =>
            {
                if (dialog is KmContextMenu menu) All(menu).OfType<Button>().First(x => x.Text == text).PerformClick();
                else onDialog?.Invoke(dialog);
            })));
        }

        /// <summary>Switches the monitor's resets on, without a time limit</summary>
        static void EnableResets(MonitorForm form) => PlayDialogs(() => Ctl<Ralvero.Common.UI.BoolBox>(form, "blnToolLifeResetEnabled").Value = true,
            dialog => Click(dialog, "btnYes2"));

        [Fact]
        public void The_menu_item_opens_the_monitor_with_each_machines_tools_most_worn_first()
        {
            var item = new ViewerPlugin().GetMenuItems().Single();
            Assert.Equal(ViewerPlugin.MenuId, item.MenuId);
            var form = Show(item.Action);

            var lives = Lives(form);
            Assert.Equal(new[] { "MC-1 Vertical center", "MC-2 Horizontal center" }, lives.Select(x => x.Mc));
            // the sort switches show «life», descending
            Assert.Equal((true, false), (Ctl<Ralvero.Common.UI.BoolBox>(form, "blnIsSortedByLife").Value, Ctl<Ralvero.Common.UI.BoolBox>(form, "blnIsAscOrder").Value));
            // used 36600 of 36000 s, 930 of 1000, 200 of 800, 120 of 500
            Assert.Equal(new[] { "3", "2", "4", "1" }, lives[0].Tools.Select(x => x.ToolNo));
            Assert.Equal(new[] { 101.7, 93, 25, 24 }, lives[0].Tools.Select(x => Math.Round(x.DisplayLifePercent, 1)));
            var cells = Ctl<DataGridView>(form, "dgv").Rows[0].Cells.Cast<DataGridViewCell>().Where(x => x.Tag != null).Cast<Ralvero.Common.UI.DataGridViewVBarChartCell>().ToList();
            // past the change threshold (80 %) red, under the pre-change one (70 %) green
            Assert.Equal(new[] { MonitorForm.ToolChangeColor, MonitorForm.ToolChangeColor, MonitorForm.OkColor, MonitorForm.OkColor }, cells.Select(x => x.ChartColor));
            Assert.StartsWith("T3\nEnd mill", Convert.ToString(cells[0].Value));
        }

        [Fact]
        public void A_life_value_set_for_a_tool_is_sent_as_its_reset_request_and_read_back_marked()
        {
            var form = Show(() => new ViewerPlugin().GetMenuItems().Single().Action());
            EnableResets(form);
            var messages = OpenToolMenu(form, "MC-2 Horizontal center", "5", 63, dialog =>
            {
                // 75 of 300 minutes used: set to 10 minutes
                Ctl<Ralvero.Common.UI.NumericBox>(dialog, "numValue").Value = 10;
                Click(dialog, "btnWrite");
            });
            Assert.Contains(ViewerPlugin.ResStr.Get(nameof(ToolLifeValueEditSeq), 3), messages);

            var request = Server.Service.GetToolLifeResetList(new List<string> { "mc-002" }).Single();
            Assert.Equal(("5", ToolLifeResetType.Ui, ToolChangeValueType.TimeValue, 600d, "Admin Test"),
                (request.ToolNo, request.ResetType, request.SetToolLifeType, request.SetToolLifeValue, request.ResetUserName));
            Click(form, "btnUpdate");
            Pump(() => Ctl<DataGridView>(form, "dgv").Rows[1].Cells.Cast<DataGridViewCell>().Any(x => x.Style.ForeColor == MonitorForm.ResetColor));
            var marked = Ctl<DataGridView>(form, "dgv").Rows[1].Cells.Cast<DataGridViewCell>().Single(x => x.Style.ForeColor == MonitorForm.ResetColor);
            Assert.Equal("5", ((ToolLife)marked.Tag).ToolNo);
        }

        [Fact]
        public void A_life_value_copied_from_another_machines_tool_is_sent_for_the_tool_copied_to()
        {
            var form = Show(() => new ViewerPlugin().GetMenuItems().Single().Action());
            EnableResets(form);
            var messages = OpenToolMenu(form, "MC-2 Horizontal center", "1", 63, dialog =>
            {
                Ctl<Ralvero.Common.UI.BoolBox>(dialog, "bolDirect").Value = false;
                var copy = Ctl<ToolLifeValueCopyCtrl>(dialog, "toolLifeValueCopyCtrl");
                var dgv = (DataGridView)typeof(ToolLifeValueCopyCtrl).GetField("dgv", BindingFlags.NonPublic | BindingFlags.Instance).GetValue(copy);
                var from = dgv.Rows.Cast<DataGridViewRow>().SelectMany(r => r.Cells.Cast<DataGridViewCell>())
                    .First(c => (c.Tag as ToolLife)?.McId == "mc-001" && ((ToolLife)c.Tag).ToolNo == "1");
                typeof(ToolLifeValueCopyCtrl).GetMethod("dgv_CellDoubleClick", BindingFlags.NonPublic | BindingFlags.Instance)
                    .Invoke(copy, new object[] { dgv, new DataGridViewCellEventArgs(from.ColumnIndex, from.RowIndex) });
                Click(dialog, "btnWrite");
            });
            Assert.Contains(ViewerPlugin.ResStr.Get(nameof(ToolLifeValueEditSeq), 6), messages);

            // mc-001's tool 1 (120 used) copied to mc-002's tool 1
            var request = Server.Service.GetToolLifeResetList(new List<string> { "mc-002" }).Single();
            Assert.Equal(("1", ToolLifeResetType.Ui, ToolChangeValueType.CountValue, 120d), (request.ToolNo, request.ResetType, request.SetToolLifeType, request.SetToolLifeValue));
        }

        [Fact]
        public void A_reset_asks_first_then_stores_the_servers_reset_request_and_a_second_one_is_refused()
        {
            var form = Show(() => new ViewerPlugin().GetMenuItems().Single().Action());
            EnableResets(form);
            var messages = OpenToolMenu(form, "MC-2 Horizontal center", "5", 62);
            Assert.StartsWith("Reset the life of tool 5 (dia 32, Boring bar, life 25.0%)", messages.First());

            var request = Server.Service.GetToolLifeResetList(new List<string> { "mc-002" }).Single();
            Assert.Equal(("5", 0, ToolLifeResetType.RestartToolLife), (request.ToolNo, request.PathNo, request.ResetType));
            Click(form, "btnUpdate");
            Pump(() => Ctl<DataGridView>(form, "dgv").Rows[1].Cells.Cast<DataGridViewCell>().Any(x => x.Style.ForeColor == MonitorForm.ResetColor));
            Assert.Contains(ViewerPlugin.ResStr.Get(nameof(MonitorForm), 6), OpenToolMenu(form, "MC-2 Horizontal center", "5", 62));
            Assert.Single(Server.Service.GetToolLifeResetList(new List<string> { "mc-002" }));
        }

        [Fact]
        public void The_share_file_written_opens_the_monitor_on_its_machines_again()
        {
            var form = Show(() => new ViewerPlugin().GetMenuItems().Single().Action());
            var file = Path.Combine(Server.DataDir, "monitor" + DataShareConfigBase.Extension);
            PlayDialogs(Ctl<OutputShortcutFileCtrl>(form, "outputShortcutFileCtrl").PerformClick, path: file);
            Pump(() => File.Exists(file));

            ViewerPlugin.Config.SelectedMcs = new List<string>();
            var plugin = new ViewerPlugin();
            var config = plugin.ReadShareConfig(ToolLifeMonitorShareConfig.Guid, file);
            plugin.OpenFronShareConfig(config);
            var reopened = Show(() => { });
            Assert.NotSame(form, reopened);
            Assert.Equal(new[] { "MC-1 Vertical center", "MC-2 Horizontal center" }, Lives(reopened).Select(x => x.Mc));
        }

        [Fact]
        public void The_hook_opens_the_monitor_on_the_machine_given()
        {
            ViewerPlugin.Config.SelectedMcs = new List<string>();
            var form = Show(() => ((ViewerPluginBase)new ViewerPlugin()).OpenToolLifeMonitorFromMcId(new List<string> { "mc-002" }));
            Assert.Equal(new[] { "MC-2 Horizontal center" }, Lives(form).Select(x => x.Mc));
            Assert.Equal(new[] { "1", "5" }, Lives(form)[0].Tools.Select(x => x.ToolNo));
        }

        [Fact]
        public void The_life_display_settings_button_opens_its_dialog_as_wide_as_its_grid()
        {
            var form = Show(() => new ViewerPlugin().GetMenuItems().Single().Action());
            var shown = (Width: 0, Grid: 0, Columns: 0);
            PlayDialogs(() => Click(form, "btnLifeColorConfig"), dialog =>
            {
                var dgv = Ctl<DataGridView>(dialog, "dgv");
                shown = (dialog.Width, dgv.ClientSize.Width, dgv.Columns.GetColumnsWidth(DataGridViewElementStates.Visible));
                dialog.DialogResult = DialogResult.Cancel;
            });
            // the designer's width (minimum 780), with every column of the grid inside it
            Assert.True(shown.Width >= 780 && shown.Columns <= shown.Grid && shown.Grid > 700, shown.ToString());
        }

        [Fact]
        public void A_tool_the_machine_manages_itself_is_not_reset_with_its_message()
        {
            var form = Show(() => new ViewerPlugin().GetMenuItems().Single().Action());
            EnableResets(form);
            Assert.StartsWith(ViewerPlugin.ResStr.Get(nameof(MonitorForm), 34), OpenToolMenu(form, "MC-1 Vertical center", "4", 62).First());
            Assert.Empty(Server.Service.GetToolLifeResetList(new List<string> { "mc-001" }));
        }

        [Fact]
        public void Showing_the_tools_in_use_leaves_a_machine_of_no_known_state_empty_with_its_reason()
        {
            var states = Path.Combine(Server.DataDir, "mc_states.csv");
            File.WriteAllLines(states, File.ReadAllLines(states).Where(x => !x.StartsWith("mc-002")));
            var form = Show(() => new ViewerPlugin().GetMenuItems().Single().Action());
            Ctl<Ralvero.Common.UI.BoolBox>(form, "bolDisplayTool").Value = false;
            Assert.Empty(Lives(form)[1].Tools);
            Assert.Contains(ViewerPlugin.ResStr.Get(nameof(MonitorForm), 49), Ctl<DataGridView>(form, "dgv").Rows[1].Cells.Cast<DataGridViewCell>().Select(x => x.Value));
        }
    }
}
