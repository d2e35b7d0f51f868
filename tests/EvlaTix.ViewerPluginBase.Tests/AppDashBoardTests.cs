using System;
using System.Collections.Generic;
using System.Drawing;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Threading;
using System.Windows.Forms;
using EvlaTix.AppDashBoardPlugin;
using EvlaTix.AppDashBoardPlugin.DashboardApps;
using EvlaTix.AppDashBoardPlugin.DashboardMngs;
using EvlaTix.KMLib;
using GalleVio;
using Moq;
using Xunit;

namespace EvlaTix.ViewerPluginBase.Tests
{
    /// <summary>
    /// The app dashboards (part 029): a menu item a dashboard, the web-browser app, the manager's list, share files.
    /// The manager form itself does not load under Mono (its edit page holds the WPF grid in ElementHosts).
    /// </summary>
    [Collection("Viewer")]
    public class AppDashBoardTests : PluginJobTest
    {
        readonly List<Form> opened = new List<Form>();
        List<KMLib.MenuItem> refreshedMenu;

        public AppDashBoardTests()
        {
            Viewer.Setup(x => x.ServerInfo).Returns(new ServerInfo { AccessableMcExists = true });
            Viewer.Setup(x => x.AppDataPath).Returns(DataDir);
            Viewer.Setup(x => x.IMainForm.ActivateMdiChild<MngMainForm>()).Returns(false);
            Viewer.Setup(x => x.IMainForm.GetMenuItems(It.IsAny<IEnumerable<string>>())).Returns(new Dictionary<string, KMLib.MenuItem>());
            Viewer.Setup(x => x.IMainForm.RefreshAppDashboardItems(It.IsAny<List<KMLib.MenuItem>>())).Callback<List<KMLib.MenuItem>>(x => refreshedMenu = x);
            Viewer.Setup(x => x.AddChildForm(It.IsAny<Form>())).Callback<Form>(f => { opened.Add(f); f.Show(); });
        }

        public override void Dispose()
        {
            opened.ForEach(x => x.Dispose());
            ViewerPlugin.Config.DashboardAppConfigs.Clear();
            DashboardMngSeq.Seq = null;
            base.Dispose();
        }

        static void Until(Func<bool> condition)
        {
            var until = DateTime.Now.AddSeconds(10);
            while (!condition() && DateTime.Now < until) { Application.DoEvents(); Thread.Sleep(20); }
        }

        /// <summary>A dashboard registered as the manager's save does, with a web-browser app at this place</summary>
        static DashboardAppConfig AddDashboard(string name, Rectangle place, string url)
        {
            var config = new DashboardAppConfig { Name = name, Description = name + " board" };
            config.AddApp(DashboardAppType.WebApp, 0);
            var app = config.Apps.Values.Single();
            app.AppPosition = place;
            app.UrlForWebBrowser = url;
            ViewerPlugin.Config.AddDashboardAppConfig(config);
            return config;
        }

        [Fact]
        public void A_dashboards_menu_item_opens_it_with_its_web_browser_app_at_its_place_showing_the_page()
        {
            var page = Path.Combine(DataDir, "line.html");
            File.WriteAllText(page, "<html><head><title>Line status</title></head><body>Line 1 running</body></html>");
            AddDashboard("Line 1", new Rectangle(6, 3, 6, 9), new Uri(page).AbsoluteUri);
            AddDashboard("Line 2", new Rectangle(0, 0, 2, 2), "http://127.0.0.1:1/");

            var items = new ViewerPlugin().GetMenuItems();
            Assert.Equal(new[] { "Dashboard Manager", "Line 1", "Line 2" }, items.Select(x => x.Text));
            items[1].Action();

            var form = Assert.IsType<DashboardForm>(opened.Single());
            var ctrl = Find<AppCtrl>(form).Single();
            var panel = ctrl.Parent;
            Assert.Equal(new Rectangle(panel.ClientSize.Width / 2, panel.ClientSize.Height / 4, panel.ClientSize.Width / 2, panel.ClientSize.Height * 3 / 4),
                ctrl.Bounds, new RectangleNear());
            var web = (Microsoft.Web.WebView2.WinForms.WebView2)Find<Control>(ctrl).Single(x => x.Name == "webView");
            Until(() => web.Source?.AbsoluteUri == new Uri(page).AbsoluteUri && web.Visible);
            Assert.Equal("\"Line status\"", web.ExecuteScriptAsync("document.title").Result);
            form.Close();
        }

        [Fact]
        public void The_managers_list_copies_the_selected_dashboard_saves_it_and_hands_the_menu_the_new_items()
        {
            AddDashboard("Line 1", new Rectangle(0, 0, 2, 2), "http://127.0.0.1:1/");
            var list = new AppListForm(new DashboardMngSeq());
            opened.Add(list);
            list.Show();
            var tile = Find<DashboardAppCtrl>(list).Single();
            typeof(DashboardAppCtrl).GetMethod("picIcon_Click", BindingFlags.NonPublic | BindingFlags.Instance).Invoke(tile, new object[] { tile, EventArgs.Empty });

            Play(() => Named<Button>(list, "btnCopy").PerformClick(),
                (IsMessage, box => Find<Button>(box).First(x => x.Text == "OK").PerformClick()));

            Assert.Equal(new[] { "Line 1", "Line 1 - Copy" }, refreshedMenu.Select(x => x.Text));
            Assert.Equal(2, Find<DashboardAppCtrl>(list).Count());
            var saved = new Config();
            saved.Read();
            Assert.Equal(new[] { "Line 1", "Line 1 - Copy" }, saved.OrderedDashboardAppConfigs.Select(x => x.Name));
            Assert.Equal("http://127.0.0.1:1/", saved.OrderedDashboardAppConfigs[1].Apps.Values.Single().UrlForWebBrowser);
        }

        [Fact]
        public void Cancelling_the_managers_delete_keeps_the_dashboard_and_its_favorite()
        {
            var dashboard = AddDashboard("Line 1", new Rectangle(0, 0, 2, 2), "http://127.0.0.1:1/");
            var list = new AppListForm(new DashboardMngSeq());
            opened.Add(list);
            list.Show();
            var tile = Find<DashboardAppCtrl>(list).Single();
            typeof(DashboardAppCtrl).GetMethod("picIcon_Click", BindingFlags.NonPublic | BindingFlags.Instance).Invoke(tile, new object[] { tile, EventArgs.Empty });

            Play(() => Named<Button>(list, "btnDelete").PerformClick(),
                (IsMessage, box => Find<Button>(box).First(x => x.Text == "Cancel").PerformClick()));

            Assert.Equal(new[] { "Line 1" }, refreshedMenu.Select(x => x.Text));
            Viewer.Verify(x => x.IMainForm.RemoveFavoriteApp(dashboard.DashboardId), Times.Never());
        }

        [Fact]
        public void A_share_file_reads_back_the_dashboard_and_one_already_registered_is_refused_with_its_message()
        {
            var dashboard = AddDashboard("Line 1", new Rectangle(4, 4, 2, 2), "http://127.0.0.1:1/");
            var file = Path.Combine(DataDir, "line1" + KMLib.ShareConfigs.DataShareConfigBase.Extension);
            Assert.True(new DashboardAppShareConfig { AppConfig = dashboard }.Write(file));

            var plugin = new ViewerPlugin();
            var read = Assert.IsType<DashboardAppShareConfig>(plugin.ReadShareConfig(DashboardAppShareConfig.GUID, file));
            Assert.Equal(dashboard.DashboardId, read.AppConfig.DashboardId);
            Assert.Equal(new Rectangle(4, 4, 2, 2), read.AppConfig.Apps.Values.Single().AppPosition);
            Assert.Null(plugin.ReadShareConfig("another", file));

            string message = null;
            // the manager form that OpenFronShareConfig opens first does not load under Mono: its sequence imports here
            Play(() => new DashboardMngSeq().ImportShareFile(read),
                (IsMessage, box => { message = MessageOf(box); box.Close(); }));
            Assert.Contains("already been imported", message);
            Assert.Single(ViewerPlugin.Config.DashboardAppConfigs);
        }

        [Fact]
        public void An_added_app_takes_the_first_free_cells_of_the_page_and_the_eleventh_is_refused()
        {
            var config = new DashboardAppConfig();
            config.AddApp(DashboardAppType.WebApp, 0);
            config.AddApp(DashboardAppType.ToolLifeMonitor, 0);
            Assert.Equal(new[] { new Rectangle(0, 0, 2, 2), new Rectangle(2, 0, 2, 2) }, config.Apps.Values.OrderBy(x => x.ConfigNo).Select(x => x.AppPosition));
            for (var i = 2; i < DashboardAppConfig.AppCountLimit; i++) config.AddApp(DashboardAppType.WebApp, 0);
            var error = Assert.ThrowsAny<Exception>(() => config.AddApp(DashboardAppType.WebApp, 0));
            Assert.Contains("10 apps", error.Message);
        }

        class RectangleNear : IEqualityComparer<Rectangle>
        {
            public bool Equals(Rectangle a, Rectangle b) => Math.Abs(a.X - b.X) <= 1 && Math.Abs(a.Y - b.Y) <= 1 && Math.Abs(a.Width - b.Width) <= 1 && Math.Abs(a.Height - b.Height) <= 1;
            public int GetHashCode(Rectangle r) => 0;
        }
    }
}
