using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Net;
using System.Net.Sockets;
using System.Windows.Forms;
using EvlaTix.InHouseAppEditorPlugin;
using EvlaTix.KMLib.Plugin;
using KmcServer;
using Moq;
using Ralvero.Common;
using Ralvero.Common.UI;
using Ralvero.Valvario.KMC;
using Xunit;

namespace EvlaTix.ViewerPluginBase.Tests
{
    /// <summary>
    /// A plug-in job against the stand-in server started here on 127.0.0.1 (a copy of its sample data), the viewer
    /// a mock handing on its service; Play acts as the user on the windows the job opens.
    /// </summary>
    public abstract class PluginJobTest : IDisposable
    {
        protected readonly string DataDir = Path.Combine(Path.GetTempPath(), "vpb-" + Guid.NewGuid().ToString("N"));
        readonly System.ServiceModel.ServiceHost Host;
        protected readonly WebService Service = new WebService();
        protected readonly Mock<IViewer> Viewer = new Mock<IViewer>();

        /// <param name="prepareData">Changes the copy of the sample data before the server reads it</param>
        protected PluginJobTest(Action<string> prepareData = null)
        {
            Directory.CreateDirectory(DataDir);
            var sample = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "SampleData");
            foreach (var f in Directory.GetFiles(sample, "*", SearchOption.AllDirectories))
            {
                var to = Path.Combine(DataDir, f.Substring(sample.Length + 1));
                Directory.CreateDirectory(Path.GetDirectoryName(to));
                File.Copy(f, to);
            }
            prepareData?.Invoke(DataDir);
            var listener = new TcpListener(IPAddress.Loopback, 0);
            listener.Start();
            var address = "http://127.0.0.1:" + ((IPEndPoint)listener.LocalEndpoint).Port;
            listener.Stop();
            Host = KmcServer.Program.Open(address, new DataStore(DataDir));
            Service.Init("admin", "admin123", address);
            Viewer.Setup(x => x.Service).Returns(Service);
            LogInViewer(Viewer, DataDir, address);
            KMVL.Program.Viewer = Viewer.Object;
            ResString.Language = "EN";
        }

        /// <summary>The viewer's start as far as its login, as its login dialog logs in; the mock's LoginId is the viewer's own</summary>
        internal static void LogInViewer(Mock<IViewer> viewer, string root, string address)
        {
            KMV.Program.SetPaths(root);
            Assert.False(KMV.Program.Start(() => { KMV.Program.Login("admin", "admin123", address); return false; }));
            // (without the start's error box for a window's exception: the tests take those themselves)
            Application.ThreadException -= (System.Threading.ThreadExceptionEventHandler)Delegate.CreateDelegate(typeof(System.Threading.ThreadExceptionEventHandler),
                typeof(KMV.Program).GetMethod("ShowThreadException", System.Reflection.BindingFlags.NonPublic | System.Reflection.BindingFlags.Static));
            var own = new KMV.ViewerForPlugin();
            viewer.Setup(x => x.LoginId).Returns(() => own.LoginId);
        }

        public virtual void Dispose()
        {
            KMVL.Program.Viewer = null;
            KMV.Program.Service.Dispose();
            Service.Dispose();
            Host.Close();
            Directory.Delete(DataDir, true);
            // The fonts that the screens left are finalized here, while no screen is drawn: libgdiplus has aborted the
            // host deleting a font (a double free in fontconfig), as when the finalizer thread deletes one beside the screens
            GC.Collect();
            GC.WaitForPendingFinalizers();
        }

        /// <summary>
        /// Runs the job; each step waits until the window on top is its window, then acts on it after the timer's
        /// tick (so that a window the act opens runs its own loop). Fails if a step's window has not come in 60 s.
        /// </summary>
        protected static void Play(System.Action job, params (Func<Form, bool> isIt, Action<Form> act)[] steps)
        {
            var left = new Queue<(Func<Form, bool>, Action<Form>)>(steps);
            var until = DateTime.Now.AddSeconds(60);
            var shown = "";
            Form seen = null;
            Exception failed = null;
            var timer = new Timer { Interval = 100 };
            timer.Tick += (s, e) =>
            {
                if (DateTime.Now > until)
                {
                    timer.Stop();
                    shown = string.Join(", ", Application.OpenForms.Cast<Form>().Where(x => x.Visible).Select(x => x.GetType().Name + " " + x.Text));
                    foreach (var f in Application.OpenForms.Cast<Form>().Where(x => x.Modal).Reverse().ToList()) f.Close();
                    return;
                }
                var top = Application.OpenForms.Cast<Form>().LastOrDefault(x => x.Visible);
                // A window is acted on from the tick after the one it is first seen on: under Mono a window hidden
                // while it is still being shown waits for ever for its unmap (a dialog's OK clicked in its ShowDialog)
                if (top != seen) { seen = top; return; }
                if (left.Count == 0 || top == null || !left.Peek().Item1(top)) return;
                var act = left.Dequeue().Item2;
                // A failed check in a step fails the test (thrown in the window's loop, it would only reach the error box)
                top.BeginInvoke(new System.Action(() =>
                {
                    try { act(top); }
                    catch (Exception ex) { failed = failed ?? ex; }
                }));
            };
            timer.Start();
            job();
            Application.DoEvents();
            timer.Stop();
            if (failed != null) System.Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(failed).Throw();
            Assert.True(left.Count == 0, left.Count + " step(s) not reached; shown: " + shown);
        }

        protected static Func<Form, bool> Is<T>() => x => x is T;

        protected static bool IsMessage(Form form) => form is IMsgBoxForm;

        protected static string MessageOf(Form box) => string.Join(" ", Find<Label>(box).Select(x => x.Text));

        protected static IEnumerable<T> Find<T>(Control c) =>
            c.Controls.Cast<Control>().SelectMany(x => (x is T t ? new[] { t } : new T[0]).Concat(Find<T>(x)));

        protected static T Named<T>(Control form, string name) where T : Control => (T)form.Controls.Find(name, true).Single();

        protected static void Click(Control form, string name) => Named<Button>(form, name).PerformClick();

        /// <summary>Types into a text box as the user does, leaving it so that it is validated</summary>
        protected static void Type(Form form, string name, string text)
        {
            var box = Named<Control>(form, name);
            box.Text = text;
            box.Focus();
            form.ValidateChildren();
        }
    }

    /// <summary>The in-house app list (part 014): opened by its menu item, edited through its own forms</summary>
    [Collection("Viewer")]
    public class InHouseAppEditorTests : PluginJobTest
    {
        static System.Action OpenByMenu()
        {
            var item = new ViewerPlugin().GetMenuItems().Single();
            Assert.Equal("InHouseAppEditorPlugin", item.MenuId);
            Assert.Equal("In-house apps", item.Text);
            return () => item.Action();
        }

        static List<string> Rows(Form form, string column) =>
            Named<DataGridView>(form, "dgv").Rows.Cast<DataGridViewRow>().Select(x => x.Cells[column].Value?.ToString() ?? "").ToList();

        static void Select(Form form, int row)
        {
            var dgv = Named<DataGridView>(form, "dgv");
            dgv.ClearSelection();
            dgv.Rows[row].Selected = true;
        }

        [Fact]
        public void The_menu_item_opens_the_list_from_the_server_and_an_added_app_is_stored_and_listed_last()
        {
            List<string> before = null, after = null;
            Play(OpenByMenu(),
                (Is<MainForm>(), f => { before = Rows(f, "AppNameEnCol"); Click(f, "btnAdd"); }),
                (Is<EditForm>(), f =>
                {
                    Type(f, "txtAppNameJp", "保全記録");
                    Type(f, "txtAppNameEn", "Maintenance log");
                    Type(f, "txtUrl", "http://127.0.0.1/maintenance");
                    Click(f, "btnOk");
                }),
                (IsMessage, f => ((IMsgBoxForm)f).ClickFirstButton()),
                (Is<MainForm>(), f => { after = Rows(f, "AppNameEnCol"); f.Close(); }));

            Assert.Equal(new[] { "Daily report", "Tool stock" }, before);
            Assert.Equal(new[] { "Daily report", "Tool stock", "Maintenance log" }, after);
            var stored = Service.GetInHouseAppInfos().Last();
            Assert.Equal(("保全記録", "http://127.0.0.1/maintenance", 2), (stored.AppNameJp, stored.Url, stored.DisplayOrder));
            Assert.NotEqual("", stored.Id);
        }

        [Fact]
        public void An_edited_summary_is_saved_and_read_back()
        {
            Play(OpenByMenu(),
                (Is<MainForm>(), f => { Select(f, 1); Click(f, "btnEdit"); }),
                (Is<EditForm>(), f => { Type(f, "txtSummaryEn", "Stock of every tool"); Click(f, "btnOk"); }),
                (IsMessage, f => ((IMsgBoxForm)f).ClickFirstButton()),
                (Is<MainForm>(), f => f.Close()));

            var apps = Service.GetInHouseAppInfos();
            Assert.Equal(new[] { "Enter the daily work report", "Stock of every tool" }, apps.Select(x => x.SummaryEn));
            Assert.Equal("app-002", apps[1].Id);
        }

        [Fact]
        public void Moving_the_first_app_down_saves_the_new_order_and_moving_the_last_down_keeps_it()
        {
            List<string> shown = null;
            Play(OpenByMenu(),
                (Is<MainForm>(), f => { Select(f, 0); Click(f, "btnMoveDown"); Click(f, "btnMoveDown"); shown = Rows(f, "AppNameEnCol"); f.Close(); }));

            Assert.Equal(new[] { "Tool stock", "Daily report" }, shown);
            var apps = Service.GetInHouseAppInfos();
            Assert.Equal(new[] { ("app-002", 0), ("app-001", 1) }, apps.Select(x => (x.Id, x.DisplayOrder)));
        }

        [Fact]
        public void Delete_asks_with_the_apps_name_and_removes_it_on_the_server()
        {
            string asked = null;
            Play(OpenByMenu(),
                (Is<MainForm>(), f => { Select(f, 0); Click(f, "btnDelete"); }),
                (IsMessage, f => { asked = MessageOf(f); ((IMsgBoxForm)f).ClickFirstButton(); }),
                (Is<MainForm>(), f => f.Close()));

            Assert.Contains("日報入力", asked);
            Assert.Equal(new[] { "app-002" }, Service.GetInHouseAppInfos().Select(x => x.Id));
        }

        [Fact]
        public void Ok_without_the_japanese_name_and_url_names_both_and_stores_nothing()
        {
            string message = null;
            Play(OpenByMenu(),
                (Is<MainForm>(), f => Click(f, "btnAdd")),
                (Is<EditForm>(), f => { Type(f, "txtAppNameEn", "No name"); Click(f, "btnOk"); }),
                (IsMessage, f => { message = MessageOf(f); ((IMsgBoxForm)f).ClickFirstButton(); }),
                (Is<EditForm>(), f => Click(f, "btnCancel")),
                (Is<MainForm>(), f => f.Close()));

            Assert.Equal("Required: Japanese name, URL", message);
            Assert.Equal(2, Service.GetInHouseAppInfos().Count);
        }
    }
}
