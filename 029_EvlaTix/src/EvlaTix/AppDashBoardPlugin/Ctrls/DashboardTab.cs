using System;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;

namespace EvlaTix.AppDashBoardPlugin.Ctrls
{
    /// <summary>
    /// ダッシュボードのタブ: one button a tab page of the dashboard's config; a click selects the page (TabSelected)
    /// </summary>
    public class DashboardTab : UserControl
    {
        readonly FlowLayoutPanel pnlTabs = new FlowLayoutPanel { Dock = DockStyle.Fill, WrapContents = false };

        DashboardAppConfig Config { get; set; } = new DashboardAppConfig();

        /// <summary>The selected tab page's number</summary>
        public int SelectedIndex { get; private set; }

        /// <summary>A tab page was selected (its number)</summary>
        public event EventHandler<int> TabSelected = (_, _) => { };

        /// <summary>Whether another tab page may be added</summary>
        public bool CanAddTab => Config.TabPages.Count < DashboardAppConfig.TabPageCountLimit;

        public DashboardTab()
        {
            Height = 43;
            Controls.Add(pnlTabs);
        }

        /// <summary>Shows the config's tab pages and selects the page of this number</summary>
        public void Reset(DashboardAppConfig config, int index)
        {
            Config = config;
            Select(index);
        }

        /// <summary>Shows the page just added to the config and selects it</summary>
        public void AddTab(DashboardTabConfig page) => Select(Config.TabPages.IndexOf(page));

        /// <summary>Drops the tab of the page just deleted from the config and selects the one before it</summary>
        public void CloseTab(int index, bool redraw = true)
        {
            if (index < pnlTabs.Controls.Count)
                pnlTabs.Controls[index].Dispose();
            SelectedIndex = Math.Max(0, Math.Min(index - 1, Config.TabPages.Count - 1));
            if (redraw) Draw();
            TabSelected(this, SelectedIndex);
        }

        /// <summary>Selects the page of this number</summary>
        public void Select(int index)
        {
            SelectedIndex = Math.Max(0, Math.Min(index, Config.TabPages.Count - 1));
            Draw();
            TabSelected(this, SelectedIndex);
        }

        /// <summary>Draws the tabs again from the config's page names</summary>
        public void Draw()
        {
            while (pnlTabs.Controls.Count > Config.TabPages.Count)
                pnlTabs.Controls[pnlTabs.Controls.Count - 1].Dispose();
            foreach (var (page, i) in Config.TabPages.Select((x, i) => (x, i)))
            {
                if (i >= pnlTabs.Controls.Count)
                {
                    var button = new Button { AutoSize = true, FlatStyle = FlatStyle.Flat };
                    button.Click += (s, _) => Select(pnlTabs.Controls.GetChildIndex((Control)s));
                    pnlTabs.Controls.Add(button);
                }
                var tab = pnlTabs.Controls[i];
                tab.Text = page.TabName;
                tab.BackColor = i == SelectedIndex ? Color.Orange : SystemColors.Control;
            }
        }
    }
}
