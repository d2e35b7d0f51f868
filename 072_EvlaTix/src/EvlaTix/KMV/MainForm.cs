using System;
using System.Collections.Generic;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using Ralvero.Common;
using Ralvero.Common.Data;
using EvlaTix.KMLib;
using EvlaTix.KMV.Forms;
using MenuItem = EvlaTix.KMLib.MenuItem;

namespace EvlaTix.KMV
{
    /// <summary>
    /// The viewer's main window: the MDI parent of every screen, the menu (MenuForm) first among them.
    /// On load it opens the menu, then the screens pinned in the settings.
    /// </summary>
    internal class MainForm : Form, IViewerMainForm
    {
        public MainForm()
        {
            IsMdiContainer = true;
            Text = Program.Name + " - " + Program.Service.OperationUserName;
            Size = new Size(1280, 800);
            StartPosition = FormStartPosition.CenterScreen;
            Load += MainForm_Load;
            Shown += (s, e) => IsLoaded = true;
            FormClosing += (s, e) => FormCloseFlag = true;
        }

        /// <summary>The menu, or null before the window is loaded</summary>
        public MenuForm MenuForm { get; private set; }
        /// <summary>True once the window has been shown</summary>
        public bool IsLoaded { get; private set; }
        /// <summary>True once the window is closing</summary>
        public bool FormCloseFlag { get; private set; }
        /// <summary>True while the pinned screens of the settings are being opened</summary>
        public bool PinnedFormLoading { get; private set; }

        public new List<Form> ActiveMdiChildren => MdiChildren.ToList();

        private void MainForm_Load(object sender, EventArgs e)
        {
            MenuForm = new MenuForm();
            Program.AddChildForm(MenuForm);
            MenuForm.WindowState = FormWindowState.Maximized;
            PinnedFormLoading = true;
            try
            {
                foreach (var id in Program.EditedConfig.PinnedMenuIds.ToList())
                    MenuForm.ShowByMenuId(id);
            }
            finally
            {
                PinnedFormLoading = false;
            }
        }

        public T GetMdiChild<T>() where T : Form => MdiChildren.OfType<T>().FirstOrDefault();

        public bool ActivateMdiChild<T>() where T : Form
        {
            var form = GetMdiChild<T>();
            if (form == null) return false;
            if (form.WindowState == FormWindowState.Minimized) form.WindowState = FormWindowState.Normal;
            form.Activate();
            return true;
        }

        /// <summary>Brings the minimized window back</summary>
        public void RestoreMinimizedWindow()
        {
            if (WindowState == FormWindowState.Minimized) WindowState = FormWindowState.Normal;
        }

        public List<MenuItem> GetMenuItems() => MenuForm?.GetMenuItems() ?? new List<MenuItem>();

        /// <summary>The menu's items of these menu ids</summary>
        public Dictionary<string, MenuItem> GetMenuItems(IEnumerable<string> appIds)
        {
            var ids = appIds.ToList();
            return GetMenuItems().Where(x => ids.Contains(x.MenuId)).GroupBy(x => x.MenuId).ToDictionary(x => x.Key, x => x.First());
        }

        public void RefreshAppDashboardItems(List<MenuItem> menuItems)
        {
            MenuForm?.SetDashboardItems(menuItems);
        }

        public void RemoveFavoriteApp(string dashboardId)
        {
            Program.EditedConfig.FavoriteApp.MenuIds.Remove(dashboardId);
            MenuForm?.Draw();
        }
    }
}
