using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Net;
using System.Net.Sockets;
using System.Reflection;
using System.Threading;
using System.Threading.Tasks;
using System.Windows.Forms;
using EvlaTix.ExcelLinkagePlugin;
using EvlaTix.KMLib.DataSearchs;
using GalleVio.AzureDb.SearchConditions;
using KmcServer;
using Ralvero.Common;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using Xunit;

namespace EvlaTix.ViewerPluginBase.Tests
{
    /// <summary>
    /// The viewer's start (login to the stand-in server on 127.0.0.1 with a copy of its sample data, the plug-ins loaded
    /// from the exe's folder, the main window), which the Excel linkage's tests share
    /// </summary>
    public sealed class ExcelLinkageViewerStart : IDisposable
    {
        public readonly string Root = Path.Combine(Path.GetTempPath(), "vpb-excel-" + Guid.NewGuid().ToString("N"));
        readonly System.ServiceModel.ServiceHost Host;

        public ExcelLinkageViewerStart()
        {
            var data = Path.Combine(Root, "server");
            var sample = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "SampleData");
            foreach (var f in Directory.GetFiles(sample, "*", SearchOption.AllDirectories))
            {
                var to = Path.Combine(data, f.Substring(sample.Length + 1));
                Directory.CreateDirectory(Path.GetDirectoryName(to));
                File.Copy(f, to);
            }
            // The row the data search is to find beside the sample's
            File.AppendAllText(Path.Combine(data, "process_ends.csv"), "mc-002,2026-11-21T13:00:00,2026-11-21T13:04:00,W-2077,P-77,Cover,Rough,O2077,SS400,240,200,0,0\n");
            var listener = new TcpListener(IPAddress.Loopback, 0);
            listener.Start();
            var address = "http://127.0.0.1:" + ((IPEndPoint)listener.LocalEndpoint).Port;
            listener.Stop();
            Host = KmcServer.Program.Open(address, new DataStore(data));
            KMV.Program.SetPaths(Root);
            Assert.True(KMV.Program.Start(() => { KMV.Program.Login("admin", "admin123", address); return true; }));
            ResString.Language = "EN";
            typeof(KMV.Program).GetProperty(nameof(KMV.Program.MainForm)).SetValue(null, new KMV.MainForm());
            KMV.Program.MainForm.Show();
        }

        public void Dispose()
        {
            KMV.Program.MainForm.Close();
            KMV.Program.Term();
            KMV.Program.Service.Dispose();
            KMVL.Program.Viewer = null;
            // The error boxes' handlers the start and EditConfig set
            foreach (var (type, name) in new[] { (typeof(KMV.Program), "ShowThreadException"), (typeof(RemoteServer), "Application_ThreadException") })
                Application.ThreadException -= (ThreadExceptionEventHandler)Delegate.CreateDelegate(typeof(ThreadExceptionEventHandler), type.GetMethod(name, BindingFlags.NonPublic | BindingFlags.Static));
            // The add-in's channel, whose listening thread would otherwise outlive the tests
            foreach (var channel in System.Runtime.Remoting.Channels.ChannelServices.RegisteredChannels.OfType<IpcBothConnectionChannel>().ToList())
            {
                channel.StopListening(null);
                System.Runtime.Remoting.Channels.ChannelServices.UnregisterChannel(channel);
            }
            Host.Close();
            Directory.Delete(Root, true);
        }
    }

    /// <summary>The Excel linkage (part 053): its screen from the viewer's menu, and its IPC server answering the Excel add-in</summary>
    [Collection("Viewer")]
    public class ExcelLinkageTests : IClassFixture<ExcelLinkageViewerStart>
    {
        /// <summary>The add-in's side of the channel, as the add-in calls it</summary>
        class AddIn : RemoteClientBase
        {
            public void VerifyVersion(Version version) => Server.VerifyVersion(new VerifyVersionArgs { Version = version });
            public ExcelLinkageResult EditConfig(string configStr) => Server.EditConfig(new EditConfigArgs { ConfigStr = configStr });
            public ExcelLinkageResult RefreshData(string configStr) => Server.RefreshData(new RefreshDataArgs { ConfigStr = configStr });
        }

        public ExcelLinkageTests(ExcelLinkageViewerStart start)
        {
        }

        /// <summary>
        /// Runs the add-in's call on another thread (as from Excel) while the windows' loop runs here; each step acts on the
        /// window on top when it is its window. The call's exception comes out here.
        /// </summary>
        static T Call<T>(Func<AddIn, T> call, params (Func<Form, bool> isIt, Action<Form> act)[] steps)
        {
            var left = new Queue<(Func<Form, bool>, Action<Form>)>(steps);
            var task = Task.Run(() =>
            {
                var addIn = new AddIn();
                addIn.Connect();
                using (addIn)
                    return call(addIn);
            });
            var timer = new System.Windows.Forms.Timer { Interval = 100 };
            timer.Tick += (s, e) =>
            {
                var top = Application.OpenForms.Cast<Form>().LastOrDefault(x => x.Visible);
                if (left.Count == 0 || top == null || !left.Peek().Item1(top)) return;
                var act = left.Dequeue().Item2;
                top.BeginInvoke(new System.Action(() => act(top)));
            };
            timer.Start();
            var until = DateTime.Now.AddSeconds(60);
            while (!task.IsCompleted && DateTime.Now < until)
            {
                Application.DoEvents();
                Thread.Sleep(20);
            }
            timer.Stop();
            Assert.True(task.IsCompleted, "the call has not returned in 60 s");
            Assert.True(left.Count == 0, left.Count + " step(s) not reached");
            return task.GetAwaiter().GetResult();
        }

        static string MessageOf(Form box) => string.Join(" ", Find<Label>(box).Select(x => x.Text));

        static IEnumerable<T> Find<T>(Control c) =>
            c.Controls.Cast<Control>().SelectMany(x => (x is T t ? new[] { t } : new T[0]).Concat(Find<T>(x)));

        /// <summary>The condition the add-in keeps in its sheet: the process ends of mc-001 and mc-002 in November 2026</summary>
        static string ProcessEndConfig()
        {
            var condition = new ProcessEndSearchCondition { FromDate = new DateTime(2026, 11, 1), ToDate = new DateTime(2026, 11, 30, 23, 59, 0), McIdFilterEnabled = true };
            condition.SelectedMcIdList = new List<string> { "mc-001", "mc-002" };
            return new ExcelLinkageConfig { Type = DataSearchType.MessageTypeProcessEnd, ConfigStr = condition.ToConfigString() }.ToConfigString();
        }

        static List<object> Column(ExcelLinkageResult result, int col)
        {
            var table = result.GetValueTable();
            return Enumerable.Range(1, table.GetLength(0) - 1).Select(r => table[r, col]).ToList();
        }

        [Fact]
        public void The_viewers_menu_lists_the_item_which_opens_the_screen_whose_install_says_the_add_ins_package_is_not_here()
        {
            var item = new KMV.Forms.MenuForm().GetMenuItems().Single(x => x.MenuId == "ExcelLinkagePlugin");
            Assert.Equal("Excel linkage", item.Text);
            item.Action();
            var form = Application.OpenForms.OfType<ExcelLinkagePlugin.MainForm>().Single();
            Application.DoEvents();
            Assert.Same(KMV.Program.MainForm, form.MdiParent);
            Assert.Equal("How to use the Excel linkage", form.Controls.Find("label1", true).Single().Text);
            Assert.False(form.Controls.Find("btnTest", true).Single().Visible);

            // (a click's error goes to the viewer's error box)
            var message = Assert.ThrowsAny<Exception>(() => ((Button)form.Controls.Find("btnInstall", true).Single()).PerformClick()).Message;
            form.Close();

            Assert.Contains("The Excel add-in's installer is not found:", message);
            Assert.Contains(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "ExcelAddin", "KomMicsExcelAddIn.vsto"), message);
        }

        [Fact]
        public void The_add_ins_calls_check_its_version_edit_its_condition_and_refresh_its_data_from_the_servers_rows()
        {
            // The add-in's package beside the viewer: its deployment manifest names the folder of the version's manifest
            var dir = new DirectoryInfo(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "ExcelAddin"));
            // (the folder too, where backslashes are the path's separators)
            dir.CreateSubdirectory(Path.Combine("Application Files", "KomMicsExcelAddIn_1_2_0_0"));
            try
            {
                File.WriteAllText(dir.GetFile("KomMicsExcelAddIn.vsto").FullName, "<dependentAssembly codebase=\"Application Files\\KomMicsExcelAddIn_1_2_0_0\\KomMicsExcelAddIn.dll.manifest\" />\n");
                File.WriteAllText(dir.GetFile("Application Files\\KomMicsExcelAddIn_1_2_0_0\\KomMicsExcelAddIn.dll.manifest").FullName,
                    "<assemblyIdentity name=\"KomMicsExcelAddIn\" version=\"1.2.0.0\" publicKeyToken=\"0\" />\n");
                string warning = null;
                Call(x => { x.VerifyVersion(new Version(1, 1, 0, 0)); return 0; },
                    (f => f is IMsgBoxForm, f => { warning = MessageOf(f); ((IMsgBoxForm)f).ClickFirstButton(); }));
                Assert.Contains("A newer Excel add-in is available.", warning);
            }
            finally
            {
                dir.Delete(true);
            }

            // EditConfig: the search's own editor, OK, then the data of the condition
            string editorTitle = null;
            var edited = Call(x => x.EditConfig(ProcessEndConfig()),
                (f => f.Name == "DataSearchEditForm", f => { editorTitle = f.Text; Find<Button>(f).Single(b => b.Text == "OK").PerformClick(); }));
            Assert.Equal("Search condition", editorTitle);
            Assert.StartsWith("[KOM-MICS]" + (int)DataSearchType.MessageTypeProcessEnd + ",", edited.ConfigStr);
            Assert.Contains("W-2077", edited.Data.Select(x => x.Value));

            // RefreshData: the condition the sheet kept, searched again without the editor
            var refreshed = Call(x => x.RefreshData(edited.ConfigStr));
            var table = refreshed.GetValueTable();
            var workIdCol = Enumerable.Range(0, table.GetLength(1)).Single(c => Column(refreshed, c).Contains("W-2077"));
            Assert.Equal(new[] { "W-1001", "W-1002", "W-2001", "W-2077" }, Column(refreshed, workIdCol).Cast<string>().OrderBy(x => x));
            Assert.Equal(edited.ConfigStr, refreshed.ConfigStr);
        }

        [Fact]
        public void Refresh_of_a_sheet_whose_condition_names_no_kind_of_data_answers_its_message()
        {
            var ex = Assert.ThrowsAny<Exception>(() => Call(x => x.RefreshData("")));
            Assert.Equal("The condition names no kind of data. Edit the search condition first.", ex.Message);
        }
    }
}
