using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Windows.Forms;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Forms;
using EvlaTix.KomMicsWebView2;
using EvlaTix.LoggerConfigManagePlugin;
using EvlaTix.LoggerConfigManagePlugin.Forms;
using EvlaTix.LoggerConfigManagePlugin.NoLoggerInits;
using Moq;
using OfficeOpenXml;
using Xunit;

namespace EvlaTix.ViewerPluginBase.Tests
{
    /// <summary>
    /// The logger management plug-in (076): the logger settings page (075's browser view on the stand-in's
    /// logger_config.html), the edge device initialisation wizard (logger_devices.csv, supported_major_types.csv)
    /// and the registration of machines without a logger from a workbook (mc_types.csv, machine_makers.csv)
    /// </summary>
    [Collection("Viewer")]
    public class LoggerConfigManageTests : PluginJobTest
    {
        readonly MachineInfos Mcs;

        /// <summary>The admin's company is a machine maker here, so that it sees another company's machine (mc-101)</summary>
        public LoggerConfigManageTests() : base(dir => File.WriteAllText(Path.Combine(dir, "settings.ini"),
            File.ReadAllText(Path.Combine(dir, "settings.ini")).Replace("MachineMakers=", "MachineMakers=Sample Works")))
        {
            Mcs = new MachineInfos { Service = Service };
            Mcs.Refresh(false);
            Viewer.Setup(x => x.GetMachineInfos(true)).Returns(Mcs);
            Viewer.Setup(x => x.GetMachineInfo(It.IsAny<string>())).Returns<string>(id => Mcs.First(x => x.McId == id));
            Viewer.Setup(x => x.ServerInfo).Returns(Service.ServerInfo);
            Viewer.Setup(x => x.DisableAppMenuIds).Returns(new ReadOnlyCollection<string>(new List<string>()));
            Viewer.Setup(x => x.ExePath).Returns(AppDomain.CurrentDomain.BaseDirectory.TrimEnd('/', '\\'));
        }

        static KMLib.MenuItem Item(string text) => new LoggerConfigManagePlugin.ViewerPlugin().GetMenuItems().Single(x => x.Text == text);

        static void WaitFor(Func<bool> done)
        {
            var until = DateTime.Now.AddSeconds(10);
            while (!done() && DateTime.Now < until) { Application.DoEvents(); System.Threading.Thread.Sleep(20); }
        }

        /// <summary>The settings page once loaded: what it shows of the arguments the viewer opened it with</summary>
        static (Func<Form, bool>, Action<Form>) ReadPage(Action<string> shown) => (Is<WebBrowserForm>(), f =>
        {
            var seq = (WebBrowserFormSeqBase)typeof(WebBrowserForm).GetProperty("Seq", BindingFlags.NonPublic | BindingFlags.Instance).GetValue(f);
            WaitFor(() => seq.WebBrowserVisible);
            shown(seq.ExecuteScriptAsync("document.getElementById('args').textContent").Result?.ToString());
            f.Close();
        });

        static (Func<Form, bool>, Action<Form>) Ok(Action<string> message) =>
            (IsMessage, box => { message(MessageOf(box)); Find<Button>(box).First(x => x.Text == "OK").PerformClick(); });

        [Fact]
        public void The_menu_item_opens_the_settings_page_of_the_machine_picked()
        {
            string page = null;
            Play(() => Item("Logger settings").Action(),
                (Is<McSelectForm>(), f =>
                {
                    ((McSelectForm)f).View.SetSelectedValues(Mcs.Where(x => x.McId == "mc-002"));
                    Find<Button>(f).First(x => x.Text == "OK").PerformClick();
                }),
                ReadPage(x => page = x));

            Assert.Equal("\"View machine mc-002 device - (admin, EN)\"", page);
        }

        [Fact]
        public void The_viewers_hook_refuses_another_companys_machine_and_support_ends_when_the_menu_is_disabled()
        {
            var plugin = new LoggerConfigManagePlugin.ViewerPlugin();
            Assert.True(plugin.LoggerConfigManageSupport);
            var other = Mcs.Single(x => !x.IsMyCompany);
            string message = null;
            Play(() => plugin.ShowLoggerConfigManage(other.McId), Ok(x => message = x));
            Assert.Equal("The logger settings of another company's machine cannot be opened.", message);

            Viewer.Setup(x => x.DisableAppMenuIds).Returns(new ReadOnlyCollection<string>(new List<string> { plugin.LoggerConfigMenuId }));
            Assert.False(plugin.LoggerConfigManageSupport);
        }

        [Fact]
        public void The_wizard_takes_the_device_its_kind_and_a_new_machine_to_the_settings_page_and_refuses_an_unknown_id()
        {
            string unknown = null, page = null;
            List<string> kinds = null;
            Play(() => Item("Edge device initial setup").Action(),
                (Is<EdgeDeviceInitializeForm>(), f =>
                {
                    Named<TextBox>(f, "txtDeviceId").Text = "EDGE-9999";
                    Click(f, "btnNext");
                }),
                Ok(x => unknown = x),
                (Is<EdgeDeviceInitializeForm>(), f =>
                {
                    Named<TextBox>(f, "txtDeviceId").Text = "edge-0001";
                    Click(f, "btnNext");
                    var grid = Named<DataGridView>(f, "dgvItems");
                    WaitFor(() => grid.Visible && grid.Rows.Count > 0);
                    kinds = grid.Rows.Cast<DataGridViewRow>().Select(x => x.Cells["colText"].Value?.ToString()).ToList();
                    grid.Rows[1].Selected = true;
                    Click(f, "btnNext");
                    WaitFor(() => Named<Control>(f, "ctrlStep3").Visible);
                    Click(f, "btnMcAdd");
                }),
                ReadPage(x => page = x));

            Assert.Equal("The device ID is not registered.", unknown);
            Assert.Equal(new[] { "MachiningCenter", "Machine", "ARCWELDER" }, kinds);
            Assert.Equal("\"Add machine (new) device EDGE-0001 kind 4 (admin, EN)\"", page);
            Assert.DoesNotContain(Application.OpenForms.Cast<Form>(), x => x is EdgeDeviceInitializeForm);
        }

        [Fact]
        public void Machines_without_a_logger_are_registered_from_the_workbook_the_screen_writes()
        {
            NoLoggerInitForm form = null;
            Viewer.Setup(x => x.AddChildForm(It.IsAny<Form>())).Callback<Form>(f => { form = (NoLoggerInitForm)f; f.Show(); });
            var file = Path.Combine(DataDir, "UnconnectedMachines.xlsx");
            string message = null;
            // The screen's dialogs start at the desktop: one that is there. Without it, Mono's dialog shows the folder it kept
            // from an earlier dialog (~/.mono/mwf_config), or Desktop:// once that is deleted, and refuses the path typed
            var desktop = Environment.GetEnvironmentVariable("XDG_DESKTOP_DIR");
            Environment.SetEnvironmentVariable("XDG_DESKTOP_DIR", AppDomain.CurrentDomain.BaseDirectory);
            try
            {
                Item("Unconnected machine initial setup").Action();
                Play(() => Click(form, "btnExcelCreate"), FileDialog(file, "Save"));
                Assert.True(File.Exists(file));
                using (var book = new ExcelPackage(new FileInfo(file)))
                {
                    var lists = book.Workbook.Worksheets["Lists"];
                    Assert.Equal(new object[] { "Compressor", "Crane", null }, new[] { lists.Cells["A2"].Value, lists.Cells["A3"].Value, lists.Cells["A4"].Value });
                    Assert.Equal("Sample Machine Works", lists.Cells["B2"].Value);
                    var sheet = book.Workbook.Worksheets["Machines"];
                    foreach (var (row, values) in new[] { (2, new[] { "Nagoya", "B3", "Line C", "Compressor 1", "Compressor", "", "Unknown maker" }), (3, new[] { "Nagoya", "", "Line C", "Compressor 2", "Compressor", "", "" }) })
                        for (var c = 0; c < values.Length; c++) sheet.Cells[row, c + 1].Value = values[c];
                    // a crane: its items named as the crane kinds' names
                    foreach (var (c, value) in new[] { (1, "Nagoya"), (2, "B3"), (3, "Line C"), (4, "Crane 1"), (5, "Crane"), (27, "Hoist"), (28, "Wire"), (29, "12"), (30, "20"), (31, "8"), (32, "Sample"), (33, "Wireless") })
                        sheet.Cells[4, c].Value = value;
                    book.Save();
                }
                Play(() => Click(form, "btnExcelImport"), FileDialog(file, "Open"), Ok(x => message = x));
            }
            finally
            {
                Environment.SetEnvironmentVariable("XDG_DESKTOP_DIR", desktop);
                form?.Close();
                form?.Dispose();
                // the «written» toast closes itself after 2 s
                Application.OpenForms.OfType<Ralvero.Common.UI.Toast>().ToList().ForEach(x => x.Close());
            }

            Assert.Contains("Compressor 1", message);
            Assert.Contains("The building is empty.", message);
            var added = Service.GetMcInfos(true, false).Where(x => x.MajorType == GalleVio.MachineMajorType.LoggerLess).ToList();
            Assert.Equal(new[] { "Compressor 1", "Crane 1" }, added.Select(x => x.Name));
            Assert.True(File.Exists(Path.Combine(DataDir, "logger_configs", added[0].McId + ".ini")));
        }

        /// <summary>The file dialog: the file's path typed as its name, then its button</summary>
        static (Func<Form, bool>, Action<Form>) FileDialog(string file, string button) => (x => x.GetType().Name == "DialogForm", f =>
        {
            Find<ComboBox>(f).First(x => x.DropDownStyle == ComboBoxStyle.DropDown).Text = file;
            Find<Button>(f).First(x => x.Text.Replace("&", "") == button).PerformClick();
        });
    }
}
