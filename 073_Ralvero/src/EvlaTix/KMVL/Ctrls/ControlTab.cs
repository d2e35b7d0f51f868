using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;

namespace EvlaTix.KMVL.Ctrls
{
    /// <summary>
    /// Tabs that each hold one control made by CreatePageFonc (the wizards' path pages: one tab a path).
    /// The first tab is made when CreatePageFonc is set; with CanCreateTabs the user adds tabs by its "+" button.
    /// </summary>
    public class ControlTab : UserControl
    {
        readonly TabControl tabs = new TabControl { Dock = DockStyle.Fill };
        readonly Button btnAdd = new Button { Text = "+", Dock = DockStyle.Top, Height = 28, Visible = false };
        Func<Control> createPageFonc;

        public ControlTab()
        {
            Controls.Add(tabs);
            Controls.Add(btnAdd);
            btnAdd.Click += (s, e) => AddTab(true);
        }

        public bool CanCreateTabs
        {
            get => btnAdd.Visible;
            set => btnAdd.Visible = value;
        }

        public Func<Control> CreatePageFonc
        {
            get => createPageFonc;
            set
            {
                createPageFonc = value;
                if (TabCount == 0) AddTab(true);
            }
        }

        public int TabCount => tabs.TabPages.Count;

        /// <summary>Adds a tab holding a new control of CreatePageFonc; select: shows it</summary>
        public void AddTab(bool select)
        {
            var page = new TabPage((TabCount + 1).ToString());
            var ctrl = CreatePageFonc();
            ctrl.Dock = DockStyle.Fill;
            page.Controls.Add(ctrl);
            tabs.TabPages.Add(page);
            if (select) tabs.SelectedTab = page;
        }

        /// <summary>The tabs' controls of type T, in tab order</summary>
        public List<T> GetPages<T>() where T : Control => tabs.TabPages.Cast<TabPage>().SelectMany(x => x.Controls.OfType<T>()).ToList();
    }
}
