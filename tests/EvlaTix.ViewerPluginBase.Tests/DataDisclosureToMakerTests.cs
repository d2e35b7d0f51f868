using System;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using EvlaTix.DataDisclosureToMakerPlugin;
using EvlaTix.KMLib.Controls;
using Ralvero.Valvario.KMC;
using Xunit;

namespace EvlaTix.ViewerPluginBase.Tests
{
    /// <summary>The data disclosure plug-in's dialogs, against the stand-in server started here on 127.0.0.1</summary>
    [Collection("Viewer")]
    public class DataDisclosureToMakerTests : IDisposable
    {
        readonly StandInServer Server = new StandInServer();
        string DataDir => Server.DataDir;
        WebService Service => Server.Service;

        public void Dispose()
        {
            Server.Dispose();
        }

        /// <summary>Runs the menu item; while its dialog is open, hands the dialog's grid to act, then clicks the button named</summary>
        static void RunMenuItem(KMLib.MenuItem item, Action<Form, KmDataGridView> act, string button)
        {
            var timer = new Timer { Interval = 100 };
            Exception error = null;
            var done = false;
            var ticks = 0;
            timer.Tick += (s, e) =>
            {
                // Still open 20 s on, or a message box: closed, so the test fails instead of hanging
                var box = Application.OpenForms.OfType<Form>().FirstOrDefault(x => x is Ralvero.Common.UI.IMsgBoxForm && x.Visible);
                if (box != null || ++ticks > 200)
                {
                    error = error ?? new Exception("left open: " + box?.Text);
                    foreach (var f in Application.OpenForms.OfType<Form>().Where(x => x.Visible).ToList()) f.Dispose();
                    return;
                }
                var form = Application.OpenForms.OfType<Form>().FirstOrDefault(x => x.GetType().Name == "DataDisclosureForm" && x.Visible && !x.IsDisposed);
                if (form == null || done) return;
                done = true;
                try { act(form, (KmDataGridView)Field(form, "dgvInfos")); }
                catch (Exception ex) { error = ex; }
                // Clicked after this tick returns: the server calls must not run inside the tick
                form.BeginInvoke(new System.Action(((Button)Field(form, button)).PerformClick));
            };
            timer.Start();
            // (no progress windows: they open on threads of their own)
            Ralvero.Common.Data.Skin.ProgressDisable(() => item.Action());
            timer.Dispose();
            if (error != null) throw error;
        }

        /// <summary>A click on a cell, as the grid gets it from the mouse</summary>
        static void Click(KmDataGridView grid, int column, int row) =>
            typeof(DataGridView).GetMethod("OnCellClick", System.Reflection.BindingFlags.NonPublic | System.Reflection.BindingFlags.Instance).Invoke(grid, new object[] { new DataGridViewCellEventArgs(column, row) });

        static object Field(Form form, string name) => form.GetType().GetField(name, System.Reflection.BindingFlags.NonPublic | System.Reflection.BindingFlags.Instance).GetValue(form);

        [Fact]
        public void The_machine_maker_item_lists_the_company_makers_with_whether_they_have_an_account()
        {
            var items = new ViewerPlugin().GetMenuItems();
            Assert.Equal(new[] { "Data disclosure to machine makers", "Data disclosure to tool makers" }, items.Select(x => x.Text));
            string[][] rows = null;
            var allOffVisible = true;
            RunMenuItem(items[0], (form, grid) =>
            {
                rows = grid.Rows.Cast<DataGridViewRow>().Select(r => r.Cells.Cast<DataGridViewCell>().Select(c => c.Value?.ToString()).ToArray()).ToArray();
                allOffVisible = ((Control)Field(form, "pnlAllOff")).Visible;
            }, "btnCancel");

            // Hokuriku Seiki's company has a user in users.csv; the other maker has none. Only tool makers can be all turned off.
            Assert.Equal(new[] { new[] { "True", "Kisaragi Koki", "No" }, new[] { "False", "Hokuriku Seiki", "No" } }, rows);
            Assert.False(allOffVisible);
        }

        [Fact]
        public void Ticks_and_share_with_none_are_stored_on_ok_and_read_back_while_cancel_keeps_the_old()
        {
            var items = new ViewerPlugin().GetMenuItems();
            RunMenuItem(items[1], (form, grid) =>
            {
                Assert.Equal("Yes", grid.Rows[0].Cells[2].Value);
                Click(grid, 0, 0);
                Click(grid, 0, 1);
                ((CheckBox)Field(form, "chkAllOff")).Checked = true;
            }, "btnOk");
            RunMenuItem(items[0], (form, grid) => Click(grid, 0, 1), "btnCancel");

            Assert.Equal(new[] { false, true }, Service.GetDataDisclosuresToToolMaker().Items.Select(x => x.IsDisclosure));
            Assert.True(Service.GetToolMakerDisclosureAllOff());
            Assert.Equal(new[] { true, false }, Service.GetDataDisclosuresToMachineMaker().Items.Select(x => x.IsDisclosure));
            Assert.Contains("Sample Works,Tool,三河ツール,Mikawa Tool,true", File.ReadAllLines(Path.Combine(DataDir, "data_disclosures.csv")));
        }
    }
}
