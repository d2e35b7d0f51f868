using System;
using System.Collections.Generic;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using Ralvero.Common.Data;
using EvlaTix.AppDashBoardPlugin.Ctrls;
using EvlaTix.KMLib.AppDashBoards;
using EvlaTix.KMLib.Forms;
using EvlaTix.KMVL.AppDashboards;
using EvlaTix.ViewerPluginBase;

namespace EvlaTix.AppDashBoardPlugin.DashboardApps
{
    /// <summary>
    /// One dashboard shown: the forms of its apps (each app's menu item makes its form with an
    /// <see cref="AppDashboardSeq"/> of its own) laid on the grid of the selected tab page; an app's
    /// actions go to the apps linked to it; the apps' configs are kept in the dashboard's config.
    /// </summary>
    public class AppSeq
    {
        internal DashboardAppConfig Config { get; }

        /// <summary>A preview of the edited dashboard: its apps' configs are not kept</summary>
        internal bool IsPreview { get; }

        internal DashboardForm Form { get; private set; }

        /// <summary>The apps made so far, by app id</summary>
        internal Dictionary<string, (AppDashboardSeq Seq, Form Form)> Apps { get; } = new Dictionary<string, (AppDashboardSeq, Form)>();

        AppSeq(DashboardAppConfig config, bool isPreview)
        {
            Config = config;
            IsPreview = isPreview;
        }

        /// <summary>Opens the configured dashboard of this id (brings it forward when it is open)</summary>
        public static void ShowDashboard(string dashboardId)
        {
            var config = ViewerPlugin.Config.DashboardAppConfigs.ValueOrDefault(dashboardId);
            if (config == null) return;

            var open = Application.OpenForms.OfType<DashboardForm>().FirstOrDefault(x => !x.Seq.IsPreview && x.Seq.Config.DashboardId == dashboardId);
            if (open != null)
            {
                open.Activate();
                return;
            }
            new AppSeq(config, false).Show();
        }

        /// <summary>Opens the edited dashboard as it stands (a copy)</summary>
        public static void ShowDashboardPreview(DashboardAppConfig config) => new AppSeq(config.Copy(), true).Show();

        void Show()
        {
            Form = new DashboardForm(this);
            Form.FormClosed += (_, _) => Close();
            Program.Viewer.AddChildForm(Form);
        }

        /// <summary>The app's form, made at its first showing</summary>
        internal Form GetAppForm(DashboardAppChildConfig app)
        {
            if (Apps.TryGetValue(app.AppId, out var made)) return made.Form;

            var menu = ViewerPlugin.GetMenuItem(app.AppType);
            if (menu?.GetFormFunc == null) return null;

            var seq = new AppDashboardSeq
            {
                WebBrowserUrl = app.UrlForWebBrowser,
                CheckContainsActiveForm = () => Form != null && Form.ContainsFocus,
            };
            seq.LoadConfigAct = () =>
            {
                if (app.AppConfig.Count > 0) seq.GetAppConfig()?.FromConfigBytes(app.AppConfig.ToArray());
            };
            seq.UpdateAction = args => ToLinkedApps(app, x => x.UpdateAction(args));
            seq.OpenTimeChartAction = args => ToLinkedApps(app, x => x.OpenTimeChartAction(args));

            var form = menu.GetFormFunc(seq);
            Apps[app.AppId] = (seq, form);
            return form;
        }

        /// <summary>Hands an app's action to the apps linked to it that are made; true when one of them took it</summary>
        bool ToLinkedApps(DashboardAppChildConfig app, Func<IDashboardApp, bool> act)
        {
            var taken = false;
            foreach (var id in app.LinkAppIds)
                if (Apps.TryGetValue(id, out var linked) && linked.Form is IDashboardApp dashboardApp)
                    taken |= act(dashboardApp);
            return taken;
        }

        bool ToLinkedApps(DashboardAppChildConfig app, Action<IDashboardApp> act) =>
            ToLinkedApps(app, x => { act(x); return false; });

        /// <summary>Keeps the apps' configs in the dashboard's config (not for a preview) and closes the apps' forms</summary>
        void Close()
        {
            foreach (var (id, (seq, form)) in Apps.Select(x => (x.Key, x.Value)))
            {
                var config = seq.GetAppConfig();
                if (!IsPreview && config != null && Config.Apps.TryGetValue(id, out var app))
                    app.AppConfig = config.ToConfigBytes().ToList();
                form.Dispose();
            }
            Apps.Clear();
            if (!IsPreview) ViewerPlugin.Config.Write();
        }
    }

    /// <summary>
    /// ダッシュボード画面: the tab pages of a dashboard; the selected page's apps at their places on the 12 × 12 grid
    /// </summary>
    public class DashboardForm : MdiChildFormBase
    {
        internal AppSeq Seq { get; }

        readonly DashboardTab ctrlDashboardTab = new DashboardTab { Dock = DockStyle.Top };
        readonly Panel pnlApps = new Panel { Dock = DockStyle.Fill };

        /// <summary>The apps' controls made so far, by app id (an app's form gives its controls to one only)</summary>
        readonly Dictionary<string, AppCtrl> appCtrls = new Dictionary<string, AppCtrl>();

        public override string MenuId => Seq.IsPreview ? ViewerPlugin.MenuId : Seq.Config.DashboardId;

        public DashboardForm(AppSeq seq)
        {
            Seq = seq;
            Text = seq.Config.Name;
            Size = new Size(1100, 750);
            pnlMain.Controls.Add(pnlApps);
            pnlMain.Controls.Add(ctrlDashboardTab);
            ToolPanelVisible = false;
            ConfigPanelVisible = false;
            ctrlDashboardTab.TabSelected += (_, index) => ShowPage(index);
            pnlApps.Resize += (_, _) => LayoutApps();
            Load += (_, _) => ctrlDashboardTab.Reset(seq.Config, seq.Config.LastTabPageNo);
            Disposed += (_, _) => appCtrls.Values.ToList().ForEach(x => x.Dispose());
        }

        void ShowPage(int index)
        {
            Seq.Config.LastTabPageNo = index;
            pnlApps.Controls.Clear();
            var page = Seq.Config.TabPages.ElementAtOrDefault(index);
            if (page == null) return;
            foreach (var app in page.AppIds.Select(x => Seq.Config.Apps.ValueOrDefault(x)).Where(x => x != null))
            {
                var form = Seq.GetAppForm(app);
                if (form == null) continue;
                if (!appCtrls.TryGetValue(app.AppId, out var ctrl))
                {
                    appCtrls[app.AppId] = ctrl = new AppCtrl(app, form);
                    // The app's form is shown minimized and hidden once so that its Load runs, as the manager does with its pages
                    form.WindowState = FormWindowState.Minimized;
                    form.Owner = this;
                    form.Show();
                    form.Visible = false;
                }
                pnlApps.Controls.Add(ctrl);
            }
            LayoutApps();
        }

        /// <summary>Places each app's control at its cells</summary>
        void LayoutApps()
        {
            var cellWidth = pnlApps.ClientSize.Width / (double)DashboardAppConfig.GridColumnCount;
            var cellHeight = pnlApps.ClientSize.Height / (double)DashboardAppConfig.GridRowCount;
            foreach (var ctrl in pnlApps.Controls.OfType<AppCtrl>())
            {
                var rect = ctrl.Position;
                ctrl.Bounds = new Rectangle((int)(rect.X * cellWidth), (int)(rect.Y * cellHeight), (int)(rect.Width * cellWidth), (int)(rect.Height * cellHeight));
            }
        }
    }
}
