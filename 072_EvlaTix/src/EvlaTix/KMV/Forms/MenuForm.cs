using System;
using System.Collections.Generic;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using Ralvero.Common;
using Ralvero.Common.Data;
using EvlaTix.KMLib;
using GalleVio.AzureDb;
using MenuItem = EvlaTix.KMLib.MenuItem;

namespace EvlaTix.KMV.Forms
{
    /// <summary>
    /// The launcher: the viewer's built-in items and the plug-ins' items (their experimental ones in a
    /// developer's debug run), one button each, the pinned ones first, then the favourites, then the
    /// rest by category. Items whose menu id the server disables are left out.
    /// </summary>
    internal class MenuForm : Form
    {
        private readonly FlowLayoutPanel Panel = new FlowLayoutPanel { Dock = DockStyle.Fill, AutoScroll = true, FlowDirection = FlowDirection.TopDown, WrapContents = true };
        private List<MenuItem> DashboardItems = new List<MenuItem>();

        public MenuForm()
        {
            Text = ResStr(1);
            ControlBox = false;
            Controls.Add(Panel);
            Load += (s, e) => Draw();
        }

        /// <summary>The built-in items: the history data searches, the settings and the administrator functions (each asks for the administrator password)</summary>
        internal static List<MenuItem> GetBuiltInItems() => HistoryDataSearchForm.MessageTypes
            .Select((type, i) => new MenuItem(type.Name(), () => HistoryDataSearchForm.Show(type), null, 100 + i, MenuCategory.Normal, type.Name(), HistoryDataSearchForm.MenuIdOf(type)))
            .Concat(new List<MenuItem>
        {
            // The cut result screen with its search (the machine and the process begin)
            new MenuItem(Program.ResStr.Get(nameof(CutResultForm), 12), () => Program.AddChildForm(new CutResultForm { SearchEnabled = true }), Properties.Resources.ProcessData, 90, MenuCategory.Normal, Program.ResStr.Get(nameof(CutResultForm), 12), CutResultForm.GetMenuId()),
            new MenuItem(ResStr(2), () => Program.EditedConfig.Show(), null, 1000, MenuCategory.User, ResStr(3), "Config"),
            new MenuItem(Program.ResStr.Get(nameof(HistoryExportForm), 11), HistoryExportForm.ShowConfig, null, 1010, MenuCategory.User, Program.ResStr.Get(nameof(HistoryExportForm), 11), "HistoryExport"),
            new MenuItem(LoadResultForms.LoadResultForm.ResStr(4), () => LoadResultForms.LoadResultFormSeq.Show(new[] { GalleVio.LoadViews.LoadGraphType.TimeChart }), null, 200, MenuCategory.Normal, LoadResultForms.LoadResultForm.ResStr(4), "TimeChart"),
            new MenuItem(LoadResultForms.LoadResultForm.ResStr(9), () => LoadResultForms.LoadResultFormSeq.Show(new[] { GalleVio.LoadViews.LoadGraphType.OperationAggeregate }), null, 205, MenuCategory.Normal, LoadResultForms.LoadResultForm.ResStr(9), "OperationAggregate"),
            new MenuItem(LoginAggregateForm.ResStr(43), () => Program.AddChildForm(new LoginAggregateForm()), null, 210, MenuCategory.Normal, LoginAggregateForm.ResStr(43), LoginAggregateForm.GetMenuId()),
            new MenuItem(OperationRateForm.ResStr(37), () => Program.AddChildForm(new OperationRateForm()), null, 220, MenuCategory.Normal, OperationRateForm.ResStr(37), OperationRateForm.GetMenuId()),
            // The neck process search of the menu: its settings kept from one opening to the next
            new MenuItem(Program.ResStr.Get(nameof(NeckProcessSearchForm), 25), () => Program.MenuNeckProcessConfig.Show(true), Properties.Resources.BottleneckSearch, 230, MenuCategory.Normal, Program.ResStr.Get(nameof(NeckProcessSearchForm), 25), NeckProcessSearchForm.GetMenuId()),
            // The machine information screen (all the user's machines)
            new MenuItem(McInfoViewForm.ResStr(1), () => Program.AddChildForm(new McInfoViewForm()), Properties.Resources.MachineryInfo, 240, MenuCategory.Normal, McInfoViewForm.ResStr(1), "McInfoView"),
            // The operation tile view (WPF: Mono cannot load its form, McOperationViewForm)
            new MenuItem(Program.ResStr.Get("McOperationViewForm", 2), () => new McOperationViews.OperationViewSeq().Show(), null, 245, MenuCategory.Normal, Program.ResStr.Get("McOperationViewForm", 2), "RealtimeOperatingStatus"),
        }).Concat(Program.AdminFunctions.CreateMenuItems(Program.MainForm).Select(AsAdminFunction)).ToList();

        /// <summary>The item's job run through the administrator functions' password and access level</summary>
        private static MenuItem AsAdminFunction(MenuItem item)
        {
            var action = item.Action;
            item.Action = () => Program.AdminFunctions.Execute(Program.MainForm, action);
            return item;
        }

        /// <summary>
        /// Every item the menu shows: built-in, plug-ins' (and their experimental ones in a developer's
        /// debug run), the dashboard apps; disabled menu ids left out; Favorite set from the settings
        /// (the plug-ins' default favourites while the settings hold none).
        /// </summary>
        public List<MenuItem> GetMenuItems()
        {
            var config = Program.EditedConfig;
            var items = GetBuiltInItems()
                .Concat(Program.PluginMng.GetMenuItems())
                .Concat(config.DeveloperDebug ? Program.PluginMng.GetExperimentalMenuItems() : new List<MenuItem>())
                .Concat(DashboardItems)
                .Where(x => Program.DisableAppMenuIds.Contains(x.MenuId).Not())
                .ToList();
            if (config.FavoriteApp.Initialized.Not())
            {
                config.FavoriteApp.MenuIds.AddRange(Program.PluginMng.GetDefaultFavoriteMenuItems().Select(x => x.MenuId).Where(x => config.FavoriteApp.MenuIds.Contains(x).Not()));
                config.FavoriteApp.Initialized = true;
            }
            foreach (var item in items)
                item.Favorite = config.FavoriteApp.MenuIds.Contains(item.MenuId);
            return items;
        }

        /// <summary>Replaces the dashboard apps of the menu</summary>
        public void SetDashboardItems(List<MenuItem> items)
        {
            DashboardItems = items.ToList();
            Draw();
        }

        /// <summary>Opens the item of this menu id (false when the menu has none)</summary>
        public bool ShowByMenuId(string menuId)
        {
            var item = GetMenuItems().FirstOrDefault(x => x.MenuId == menuId);
            if (item == null) return false;
            item.Action?.Invoke();
            return true;
        }

        /// <summary>Opens the item of this menu id once the window's current work is done</summary>
        public void BeginShowByMenuId(string menuId)
        {
            BeginInvoke(() =>
            {
                try
                {
                    ShowByMenuId(menuId);
                }
                catch (Exception ex)
                {
                    Program.ShowErrMsgBox(ex);
                }
            });
        }

        /// <summary>Lays the buttons out again from the items and the settings</summary>
        public void Draw()
        {
            var pinned = Program.EditedConfig.PinnedMenuIds;
            var items = GetMenuItems()
                .OrderBy(x => pinned.Contains(x.MenuId) ? pinned.IndexOf(x.MenuId) : int.MaxValue)
                .ThenBy(x => x.Favorite ? 0 : 1)
                .ThenBy(x => x.Category)
                .ThenBy(x => x.Order)
                .ToList();
            Panel.SuspendLayout();
            Panel.Controls.Clear();
            foreach (var item in items)
            {
                var button = new Button
                {
                    Text = (pinned.Contains(item.MenuId) ? "[" + ResStr(4) + "] " : "") + (item.Favorite ? "★ " : "") + item.Text,
                    Image = item.Icon,
                    ImageAlign = ContentAlignment.MiddleLeft,
                    TextImageRelation = TextImageRelation.ImageBeforeText,
                    Size = new Size(280, 48),
                    Tag = item,
                    Name = "btn" + item.MenuId,
                };
                new ToolTip().SetToolTip(button, item.Summary ?? "");
                button.Click += (s, e) =>
                {
                    try
                    {
                        item.Action?.Invoke();
                    }
                    catch (Exception ex)
                    {
                        Program.ShowErrMsgBox(ex);
                    }
                };
                Panel.Controls.Add(button);
            }
            Panel.ResumeLayout();
        }

        private static string ResStr(int no) => Program.ResStr.Get(nameof(MenuForm), no);
    }
}
