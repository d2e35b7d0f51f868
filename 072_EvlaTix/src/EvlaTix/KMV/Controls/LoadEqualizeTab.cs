/*
 * Manages a tab strip of load-equalize condition pages: each entry in TabPairs pairs a header
 * button in pnlTabButtons with a LoadEqualizeConditionsCtrl docked in pnlTabBody, and the button's
 * Tag holds its 1-based tab number. AddTab and CloseTab change the list, renumber through
 * SetConditionNo, raise TabCountChanged and reselect a tab. Init must supply the owner before the
 * control loads, because Load, AddTab and InitTab read its result, config and graph items. The add
 * button is disabled on click and only re-enabled on the next Application.Idle, which the Load
 * handler subscribes and the Disposed handler removes.
 */
using System;
using System.Collections.Generic;
using System.Diagnostics.CodeAnalysis;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;

using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib.Controls;
using SWF = System.Windows.Forms;

namespace EvlaTix.KMV.Controls
{
    public partial class LoadEqualizeTab : UserControl
    {
        /// <summary>
        /// Events start with empty handlers, so they can be raised without a null check.
        /// </summary>
        public event EventHandler TabCountChanged = (a, b) => { };
        public event EventHandler<LoadEqualizeConditionsCtrlEventArgs> ConditionsCtrlCreated
            = (a, b) => { };
        public event EventHandler<LoadEqualizeConditionsCtrlEventArgs> ConditionsCtrlDisposed
            = (a, b) => { };
        public event EventHandler<LoadEqualizeConditionNoEventArgs> ConfigNoChange
            = (a, b) => { };

        private bool DoAddTab { get; set; }

        public int SelectedTabIndex { get; private set; }

        private ILoadEqualizeTabOwner Owner { get; set; }

        public bool AddBtnEnabled { get; set; }

        public LoadEqualizeTab()
        {
            this.InitializeComponent();
            // In design mode the control returns before theming and before the Disposed handler is
            // attached.
            if (Program.IsDesignMode) return;
            KMLib.Controls.Gui.Init(this);
            panelEx1.BackColor = KMLib.Controls.Gui.VeryLightBackColor;

            this.DoAddTab = false;
            this.Disposed += LoadEqualizeTab_Disposed;
        }

        private void LoadEqualizeTab_Disposed(object sender, EventArgs e)
        {
            SWF::Application.Idle -= this.Application_Idle;
            this.Disposed -= LoadEqualizeTab_Disposed;
        }

        public void Init(ILoadEqualizeTabOwner owner)
        {
            Owner = owner;
        }

        public List<LoadEqualizeConditionsCtrl> ConditionCtrls
        {
            get
            {
                var ret = new List<LoadEqualizeConditionsCtrl>();
                // Pairs with a null page are skipped, so this list can be shorter than TabCount.
                foreach (var p in TabPairs)
                    if (p.Page != null) ret.Add(p.Page);
                return ret;
            }
        }

        public void AddTab(bool fromShare = false)
        {
            int tabNum = TabPairs.Count + 1;
            LoadEqualizeConditionsCtrl ctrl
                = new LoadEqualizeConditionsCtrl(Owner.Result, Owner.PathIndex, Owner.IsMultiEqualize);
            ctrl.ChangeFont();
            // A new tab copies the config of the last tab after forcing that page's control state.
            // It falls back to the owner's conditions when there are no tabs or the tab comes from
            // a share.
            if (TabPairs.Count > 0 && (!fromShare))
            {
                var page = TabPairs.Last();
                page.Page.UpdateControlStateForced();
                ctrl.Config.CopyFrom(page.Page.Config);
            }
            else ctrl.Config.CopyFrom(this.Owner.Config.Conditions);
            ctrl.Dock = DockStyle.Fill;
            ctrl.DisplayGraphItems = this.Owner.DisplayGraphItems;

            // Raised before the page joins pnlTabBody and before it has a tab number.
            ConditionsCtrlCreated(this, new LoadEqualizeConditionsCtrlEventArgs(ctrl));

            pnlTabBody.Controls.Add(ctrl);

            // タブ作成
            ButtonEx btn = new ButtonEx();
            btn.Dock = DockStyle.None;
            btn.TextAlign = ContentAlignment.MiddleLeft;
            btn.FlatStyle = FlatStyle.Flat;
            btn.FlatAppearance.BorderSize = 0;
            btn.Click += (sender, args) =>
            {
                Button sndBtn = sender as Button;
                if (sndBtn == null) return;
                // The tab number is read from Tag at click time, so it follows any renumbering;
                // ConfigNo is that number minus one.
                var index = sndBtn.TagOrDefault<int>();
                SelectTab(index);
                OnConfigNoChange(new LoadEqualizeConditionNoEventArgs { ConfigNo = index - 1 });
            };
            btn.SetSelectable(false);

            // パスが２つ以上ある時は閉じるボタン
            if (tabNum > 1)
            {
                ButtonEx closeBtn = new ButtonEx();
                closeBtn.Image = Properties.Resources.close;
                if (KMLib.Controls.Gui.DarkMode) closeBtn.Image = closeBtn.Image.Invert();
                closeBtn.Name = TabPageContorlPair.CloseBtnName;
                closeBtn.Width = 21;
                closeBtn.Height = 21;
                closeBtn.Location = new Point(
                    btn.Width - closeBtn.Width - 5,
                    pnlTabButtons.Height / 2 - closeBtn.Height / 2);
                closeBtn.FlatStyle = FlatStyle.Flat;
                closeBtn.FlatAppearance.BorderSize = 0;
                closeBtn.Click += (sender, args) =>
                {
                    // Reads the Tag of the header button holding this close button, so it closes
                    // whatever number that tab has after renumbering.
                    this.CloseTab((int)closeBtn.Parent.Tag);
                };
                closeBtn.SetSelectable(false);
                btn.Controls.Add(closeBtn);
            }

            var conditionsButtons = TabPairs.Indexes().Select(i => TabPairs[i].Button)
                .Cast<Control>().ToList();
            conditionsButtons.Add(btn);
            // All header buttons are re-added with the newest first; their positions come from
            // SetConditionNo, not from docking.
            conditionsButtons.Reverse();
            pnlTabButtons.Controls.Clear();
            pnlTabButtons.Controls.AddRange(conditionsButtons.ToArray());

            TabPairs.Add(new TabPageContorlPair { Button = btn, Page = ctrl });

            SetConditionNo();
            TabCountChanged(this, EventArgs.Empty);

            SelectTab(tabNum);
        }

        public void SelectTab(int index)
        {
            // index is a 1-based tab number; SelectedTabIndex stores it zero-based.
            index = index.ToUnder(TabPairs.Count);
            SelectedTabIndex = index - 1;
            foreach (int i in TabPairs.Indexes())
            {
                if (((int)TabPairs[i].Button.Tag) == index)
                {
                    TabPairs[i].Page.Visible = true;
                    TabPairs[i].Button.BackColor = KMLib.Controls.Gui.VeryLightBackColor;
                }
                else
                {
                    TabPairs[i].Page.Visible = false;
                    TabPairs[i].Button.BackColor = KMLib.Controls.Gui.BackColor;
                }
                TabPairs[i].Button.ForeColor = KMLib.Controls.Gui.TextColor;
                // Hover and press colors are set to the current back color, so tabs do not change
                // color under the mouse.
                TabPairs[i].Button.FlatAppearance.MouseDownBackColor = TabPairs[i].Button.BackColor;
                TabPairs[i].Button.FlatAppearance.MouseOverBackColor = TabPairs[i].Button.BackColor;
            }
        }

        private void CloseTab(int index)
        {
            foreach (int i in TabPairs.Indexes())
            {
                if (((int)TabPairs[i].Button.Tag) == index)
                {
                    pnlTabBody.Controls.Remove(TabPairs[i].Page);
                    TabPairs[i].Page.Dispose();
                    // The event is raised after Dispose, so handlers receive an already disposed
                    // page.
                    ConditionsCtrlDisposed(this, new LoadEqualizeConditionsCtrlEventArgs(TabPairs[i].Page));

                    pnlTabButtons.Controls.Remove(TabPairs[i].Button);
                    TabPairs[i].Button.Dispose();

                    // Removing inside the loop is followed by break, so the enumeration never
                    // continues over the changed list.
                    TabPairs.RemoveAt(i);

                    break;
                }
            }

            // Renumbering here shifts the Tags of later tabs down by one before the selection is
            // restored. Example: with three tabs and the third selected (SelectedTabIndex 2),
            // closing tab 1 gives 0 < 2, so the index becomes 1, tab 2 is selected and ConfigNo 1
            // is raised.
            SetConditionNo();
            TabCountChanged(this, EventArgs.Empty);

            // Keeps the selected tab; if it was the closed one, its position now holds the tab
            // that followed it.
            bool closedBeforeSelected = index - 1 < this.SelectedTabIndex;
            if (closedBeforeSelected) this.SelectedTabIndex--;
            SelectTab(this.SelectedTabIndex + 1);
            if (closedBeforeSelected)
                OnConfigNoChange(new LoadEqualizeConditionNoEventArgs { ConfigNo = this.SelectedTabIndex });
        }

        private void SetConditionNo()
        {
            if (pnlTabButtons == null || TabPairs == null || TabPairs.Count <= 0) return;
            // Each button gets an equal share of the strip width, passed through ValidateValue
            // with the range 21 to 160. For example, 514 px over 4 tabs gives 128, placing buttons
            // at x = 2, 130, 258 and 386 with width 126.
            int width = new Range<int>(21, 160).ValidateValue(pnlTabButtons.Width / TabPairs.Count);
            foreach (int i in TabPairs.Indexes())
            {
                // Tags are rewritten from list order on every call, which keeps tab numbers
                // contiguous from 1.
                TabPairs[i].Button.Tag = (i + 1);
                TabPairs[i].Button.Text = ResStr(64).FormatStr(i + 1);
                toolTip.SetToolTip(TabPairs[i].Button, TabPairs[i].Button.Text);
                TabPairs[i].Button.Location = new Point(width * i + 2, 0);
                TabPairs[i].Button.Size = new Size(width - 2, pnlTabButtons.Height);
                TabPairs[i].RefleshCloseBtn(pnlTabButtons.Height);
                TabPairs[i].SetClosebtnToolTip(toolTip);
            }
        }

        private static string ResStr(int no)
        {
            return Program.ResStr.Get("LoadEqualizeForm", no);
        }

        private void btnAddCondition_Click(object sender, EventArgs e)
        {
            // DoAddTab blocks repeated clicks until Application_Idle clears it.
            if (this.DoAddTab) return;
            this.DoAddTab = true;
            this.SetAddBtnEnabled(false);
            this.AddTab();
        }

        private void pnlTabButtons_Resize(object sender, EventArgs e)
        {
            if (Program.IsDesignMode) return;
            this.SetConditionNo();
        }

        public List<int> TabNos
        {
            get { return TabPairs.Select(x => (int)x.Button.Tag).ToList(); }
        }

        public int TabCount { get { return TabPairs.Count; } }

        private List<TabPageContorlPair> TabPairs { get; set; }
            = new List<TabPageContorlPair>();

        private void LoadEqualizeTab_Load(object sender, EventArgs e)
        {
            if (Program.IsDesignMode) return;
            SWF::Application.Idle += this.Application_Idle;
            // With a null result the idle hook is still installed, but no tab is created.
            if (this.Owner.Result.IsNull) return;
            this.InitTab();
        }

        public void InitTab()
        {
            // On the first call this creates the initial tab; on later calls the existing pages
            // are redrawn with the owner's current result and graph items.
            if (this.ConditionCtrls.Count <= 0)
                this.AddTab();
            else
            {
                this.ConditionCtrls.ForEach(x =>
                {
                    x.SetResultAndDraw(Owner.Result, this.Owner.DisplayGraphItems);
                });
            }
        }

        private void Application_Idle(object sender, EventArgs e)
        {
            if (Program.IsDesignMode) return;
            // Runs on every idle cycle, so the add button is re-enabled as soon as the message
            // queue empties after a click.
            this.DoAddTab = false;
            this.SetAddBtnEnabled(true);
        }

        private void SetAddBtnEnabled(bool value)
        {
            // The button is enabled only when both the internal flag and the public AddBtnEnabled
            // property allow it.
            this.btnAddCondition.Enabled = value && this.AddBtnEnabled;
        }

        public void CloseAllTabs()
        {
            // The Tags are copied before any tab is closed, and the highest number is closed
            // first. Renumbering after each close then leaves the lower numbers still in the list
            // unchanged.
            var indexes = TabPairs.ToList().Select(t => (int)t.Button.Tag).Reverse();
            foreach (var index in indexes)
            {
                this.CloseTab(index);
            }
        }

        protected virtual void OnConfigNoChange(LoadEqualizeConditionNoEventArgs e)
        {
            ConfigNoChange(this, e);
        }
    }
}
