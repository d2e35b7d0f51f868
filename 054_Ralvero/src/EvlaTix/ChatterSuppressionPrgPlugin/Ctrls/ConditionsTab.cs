/*
 * Hosts a strip of numbered tab buttons over a body panel, with one ConditionCtrl page per tab.
 * Each tab is a TabPageControlPair, kept in the TabPairs list in display order. After every add,
 * close or resize, SetConditionNo rewrites each button's Tag as its 1-based position, and
 * selection and closing look tabs up by that Tag. Init must supply the owning SetConditionsPage
 * before any tab is added, because new pages are built from its Seq and Config. Load then creates
 * the first tab, and the add button is re-enabled on each application idle until the control is
 * disposed.
 */
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib.Controls;
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;

namespace EvlaTix.ChatterSuppressionPrgPlugin.Ctrls
{
    /// <summary>
    /// Carries the flag a page reports when its OM rpm setting changes; ConditionTab passes it to
    /// every page's OM_ConfigChange.
    /// </summary>
    public class OmRpmChangeEventArgs : EventArgs
    {
        public bool Is10Times { get; set; }
    }
    public class ConditionTab : UserControl
    {
        private System.ComponentModel.IContainer components = null;
        private Panel pnlTab;
        private Panel pnlTabBody;
        private PanelEx panelEx1;
        private Panel pnlTabMenus;
        private Panel pnlTabButtons;
        private Panel panel5;
        private Panel panel6;
        private KmButton btnAddCondition;
        private ToolTip toolTip;

        /// <summary>
        /// The empty handlers let these events be raised without a null check.
        /// </summary>
        public event EventHandler TabCountChanged = (a, b) => { };
        public event EventHandler<ConditionsCtrlEventArgs> ConditionsCtrlCreated = (a, b) => { };
        public event EventHandler<ConditionsCtrlEventArgs> ConditionsCtrlDisposed = (a, b) => { };
        public event EventHandler<ConditionNoEventArgs> ConfigNoChange = (a, b) => { };

        /// <summary>
        /// Kept in display order, so after SetConditionNo the pair at list index i has Tag i + 1.
        /// </summary>
        private List<TabPageControlPair> TabPairs { get; } = new List<TabPageControlPair>();

        public int SelectedTabIndex { get; private set; }
        
        public bool AddBtnEnabled { get; set; }

        /// <summary>
        /// Builds a new list on each call and leaves out pairs whose Page is null.
        /// </summary>
        public List<ConditionCtrl> ConditionCtrls
        {
            get
            {
                var ret = new List<ConditionCtrl>();
                foreach (var x in TabPairs)
                    if (x.Page != null)
                        ret.Add(x.Page);

                return ret;
            }
        }

        public List<int> TabNos => TabPairs.Select(x => (int)x.Button.Tag).ToList();

        public int TabCount => TabPairs.Count;

        /// <summary>
        /// In design mode the constructor stops after InitializeComponent, so no theming or
        /// Disposed hook is set up.
        /// </summary>
        public ConditionTab()
        {
            InitializeComponent();
            if (ViewerPluginBase.Program.IsDesignMode)
                return;

            Gui.Init(this);
            this.ChangeFont();
            this.RefreshTabIndex();

            panelEx1.BackColor = Gui.VeryLightBackColor;

            DoAddTab = false;

            Disposed += LoadEqualizeTab_Disposed;
        }

        // 多重に追加しないようにするため
        bool DoAddTab { get; set; }
        SetConditionsPage Owner { get; set; }

        public void AllDraw()
        {
            foreach (var pair in TabPairs)
                pair.Page.Draw();
        }

        /// <summary>
        /// The new page starts as a copy of the last tab's config, flushed from its controls first,
        /// or of the owner's config when there are no tabs. SubProgramNo is then cleared on the
        /// copy. Only tabs added while at least one tab exists get a close button, so the first tab
        /// can't be closed from the strip.
        /// </summary>
        public void AddTab()
        {
            var nextCount = TabPairs.Count + 1;

            var ctrl = new ConditionCtrl(Owner.Seq);
            if (TabPairs.Count > 0)
            {
                var pair = TabPairs.Last();
                pair.Page.UpdateControlStateForced();
                ctrl.Config.CopyFrom(pair.Page.Config);
            }
            else
            {
                ctrl.Config.CopyFrom(Owner.Config);
            }
            ctrl.Config.SubProgramNo = "";
            ctrl.Dock = DockStyle.Fill;

            // Raised before the page is parented, so handlers see it before it is shown.
            ConditionsCtrlCreated(this, new ConditionsCtrlEventArgs(ctrl));
            pnlTabBody.Controls.Add(ctrl);

            ctrl.OmRpmChanged += PageOnOmRpmChanged;

            var button = new ButtonEx()
            {
                Dock = DockStyle.None,
                TextAlign = ContentAlignment.MiddleLeft,
                FlatStyle = FlatStyle.Flat,
            };
            button.FlatAppearance.BorderSize = 0;
            button.Click += (sender, args) =>
            {
                if (!(sender is Button btn))
                    return;

                // Tag is the 1-based tab number, and ConfigNo is sent as 0-based: clicking tab 3
                // raises ConfigNo 2.
                var index = (int)btn.Tag;
                SelectTab(index);
                OnConfigNoChange(new ConditionNoEventArgs { ConfigNo = index - 1 });
            };

            button.SetSelectable(false);

            if (nextCount > 1)
            {
                var closeBtn = new ButtonEx()
                {
                    Image = Properties.Resources.close,
                    Name = TabPageControlPair.CloseBtnName,
                    Width = 21,
                    Height = 21,
                    Location = new Point(button.Width - 21 - 5, pnlTabButtons.Height / 2 - 21 / 2),

                    FlatStyle = FlatStyle.Flat
                };

                if (Gui.DarkMode)
                    closeBtn.Image = closeBtn.Image.Invert();
                    
                closeBtn.FlatAppearance.BorderSize = 0;
                closeBtn.Click += (sender, args) => CloseTab((int)closeBtn.Parent.Tag);

                closeBtn.SetSelectable(false);

                button.Controls.Add(closeBtn);
            }
            // The buttons are re-added to the strip panel in reverse order, with the new button
            // first.
            var ctrlList = TabPairs.Indexes().Select(i => TabPairs[i].Button).Cast<Control>().ToList();
            ctrlList.Add(button);
            ctrlList.Reverse();
            pnlTabButtons.Controls.Clear();
            pnlTabButtons.Controls.AddRange(ctrlList.ToArray());

            TabPairs.Add(new TabPageControlPair
            {
                Button = button,
                Page = ctrl,
            });
            // This must run before SelectTab, because the new button's Tag is still null until
            // here, and unboxing it to int there would throw.
            SetConditionNo();

            TabCountChanged(this, EventArgs.Empty);

            SelectTab(nextCount);
        }

        public bool DoOnRpmChange { get; set; }

        /// <summary>
        /// The flag makes any OmRpmChanged raised again during the loop return at once. The finally
        /// clears it even if a page throws.
        /// </summary>
        private void PageOnOmRpmChanged(object sender, OmRpmChangeEventArgs e)
        {
            // 連続発動防止のためのフラグ
            if (DoOnRpmChange)
                return;

            try
            {
                DoOnRpmChange = true;
                ConditionCtrls.ForEach(x => x.OM_ConfigChange(e.Is10Times));
            }
            finally
            {
                DoOnRpmChange = false;
            }
        }

        /// <summary>
        /// Closes from the highest number down. Each close renumbers the rest, and removing the
        /// last tab leaves the lower numbers unchanged, so the numbers taken beforehand stay valid.
        /// </summary>
        public void CloseAllTabs()
        {
            var tratget = TabPairs.ToList();
            foreach (var i in tratget.Select(t => (int)t.Button.Tag).Reverse())
                CloseTab(i);
        }

        public void Init(SetConditionsPage owner)
        {
            Owner = owner;
        }

        /// <summary>
        /// After CloseAllTabs the count is normally zero, so one fresh tab is added, seeded from
        /// the owner's config.
        /// </summary>
        public void InitTab()
        {
            CloseAllTabs();
            if (ConditionCtrls.Count <= 0)
                AddTab();
        }

        /// <summary>
        /// The 1-based index is passed through ToUnder with the tab count first. SelectedTabIndex
        /// is stored 0-based. The hover and press colours are set equal to the back colour, so the
        /// selected highlight doesn't change under the mouse.
        /// </summary>
        public void SelectTab(int index)
        {
            index = index.ToUnder(TabPairs.Count);

            SelectedTabIndex = index - 1;

            foreach (var i in TabPairs.Indexes())
            {
                if ((int)TabPairs[i].Button.Tag == index)
                {
                    TabPairs[i].Page.Visible = true;
                    TabPairs[i].Button.BackColor = Gui.VeryLightBackColor;
                    TabPairs[i].Page.Select();
                }
                else
                {
                    TabPairs[i].Page.Visible = false;
                    TabPairs[i].Button.BackColor = Gui.BackColor;
                }

                TabPairs[i].Button.ForeColor = Gui.TextColor;
                TabPairs[i].Button.FlatAppearance.MouseDownBackColor = TabPairs[i].Button.BackColor;
                TabPairs[i].Button.FlatAppearance.MouseOverBackColor = TabPairs[i].Button.BackColor;
            }
        }

        protected virtual void OnConfigNoChange(ConditionNoEventArgs e)
        {
            ConfigNoChange(this, e);
        }

        /// <summary>
        /// Stops at the first page whose check fails.
        /// </summary>
        internal bool ConfigCheck()
        {
            foreach (var t in TabPairs)
            {
                if (!t.Page.ConfigCheck())
                    return false;
            }
            return true;
        }

        /// <summary>
        /// Each page is flushed from its controls before its config is cloned, so the list holds
        /// the current on-screen values in tab order.
        /// </summary>
        internal List<PrgCondition> GetConditions()
        {
            var ret = new List<PrgCondition>();
            foreach (var t in TabPairs)
            {
                t.Page.UpdateControlStateForced();
                ret.Add(t.Page.Config.CloneAndCast<PrgCondition>());
            }

            return ret;
        }

        /// <summary>
        /// Clears the add guard and re-enables the button whenever the message queue empties. It is
        /// subscribed in Load and removed on Disposed.
        /// </summary>
        private void Application_Idle(object sender, EventArgs e)
        {
            if (ViewerPluginBase.Program.IsDesignMode)
                return;

            DoAddTab = false;
            SetAddBtnEnabled(true);
        }

        private void btnAddCondition_Click(object sender, EventArgs e)
        {
            if (DoAddTab)
                return;

            try
            {
                DoAddTab = true;
                SetAddBtnEnabled(false);
                
                AddTab();
            }
            finally
            {
                DoAddTab = false;
                SetAddBtnEnabled(true);
            }
        }

        /// <summary>
        /// The page is disposed before ConditionsCtrlDisposed is raised, so handlers receive an
        /// already disposed control. Afterwards SelectTab is given the previously selected number.
        /// If the closed tab came before it, that number now refers to the tab after the selected
        /// one.
        /// </summary>
        private void CloseTab(int index)
        {
            foreach (var i in TabPairs.Indexes())
            {
                if ((int)TabPairs[i].Button.Tag == index)
                {
                    pnlTabBody.Controls.Remove(TabPairs[i].Page);
                    TabPairs[i].Page.Dispose();
                    ConditionsCtrlDisposed(this, new ConditionsCtrlEventArgs(TabPairs[i].Page));

                    pnlTabButtons.Controls.Remove(TabPairs[i].Button);
                    TabPairs[i].Button.Dispose();
                    TabPairs.RemoveAt(i);

                    break;
                }
            }
            SetConditionNo();

            TabCountChanged(this, EventArgs.Empty);

            SelectTab(SelectedTabIndex + 1);
        }

        private void ConditionTab_Load(object sender, EventArgs e)
        {
            if (ViewerPluginBase.Program.IsDesignMode)
                return;

            Application.Idle += Application_Idle;

            // With no current result on the owner's sequence, no tab is created here.
            if (Owner.Seq.CurrentResult.IsNull)
                return;

            InitTab();
        }

        private void LoadEqualizeTab_Disposed(object sender, EventArgs e)
        {
            Application.Idle -= Application_Idle;
            this.Disposed -= LoadEqualizeTab_Disposed;
        }

        private void pnlTabButtons_Resize(object sender, EventArgs e)
        {
            if (ViewerPluginBase.Program.IsDesignMode)
                return;

            SetConditionNo();
        }

        private void SetAddBtnEnabled(bool value)
        {
            // The button is enabled only when both the caller's value and AddBtnEnabled are true.
            btnAddCondition.Enabled = value && AddBtnEnabled;
        }

        /// <summary>
        /// The button width is the strip width divided by the tab count, passed through a 21 to 160
        /// range. For example, an 898-pixel strip with 3 tabs gives a raw 299, which is above 160.
        /// Button i sits at x = w*i + 2 with width w - 2, which leaves a 2-pixel gap between
        /// buttons.
        /// </summary>
        void SetConditionNo()
        {
            if (pnlTabButtons == null || TabPairs == null || TabPairs.Count <= 0)
                return;

            var r = new Range<int>(21, 160);
            var w = r.ValidateValue(pnlTabButtons.Width / TabPairs.Count);
            foreach (var i in TabPairs.Indexes())
            {
                TabPairs[i].Button.Tag = i + 1;
                TabPairs[i].Button.Text = string.Format(ResStr(1), i + 1);
                toolTip.SetToolTip(TabPairs[i].Button, TabPairs[i].Button.Text);
                TabPairs[i].Button.Location = new Point(w * i + 2, 0);
                TabPairs[i].Button.Size = new Size(w - 2, pnlTabButtons.Height);
                TabPairs[i].RefreshCloseBtn(pnlTabButtons.Height);
                TabPairs[i].SetCloseBtnToolTip(toolTip);
            }
        }

        private static string ResStr(int no) => ViewerPlugin.ResStr.Get("ConditionTab", no);

        public void HideGuideForm()
        {
            foreach (var i in TabPairs.Indexes())
                TabPairs[i].Page.HideGuideForm();
        }

        protected override void Dispose(bool disposing)
        {
            if (disposing && components != null)
                components.Dispose();

            base.Dispose(disposing);
        }

        /// <summary>
        /// Builds a top menu strip with the tab buttons filling it and the add button docked right.
        /// Below it are a 4-pixel separator and the body panel, which fills the rest. Resizing the
        /// button strip re-lays out the tabs.
        /// </summary>
        private void InitializeComponent()
        {
            this.components = new System.ComponentModel.Container();
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(ConditionTab));
            this.pnlTab = new Panel();
            this.pnlTabBody = new Panel();
            this.panelEx1 = new PanelEx();
            this.pnlTabMenus = new Panel();
            this.pnlTabButtons = new Panel();
            this.panel5 = new Panel();
            this.panel6 = new Panel();
            this.btnAddCondition = new KmButton();
            this.toolTip = new ToolTip(this.components);
            this.pnlTab.SuspendLayout();
            this.pnlTabMenus.SuspendLayout();
            this.panel6.SuspendLayout();
            this.SuspendLayout();
            // 
            // pnlTab
            // 
            this.pnlTab.Controls.Add(this.pnlTabBody);
            this.pnlTab.Controls.Add(this.panelEx1);
            this.pnlTab.Controls.Add(this.pnlTabMenus);
            this.pnlTab.Dock = DockStyle.Fill;
            this.pnlTab.Location = new Point(0, 0);
            this.pnlTab.Name = "pnlTab";
            this.pnlTab.Size = new Size(937, 736);
            this.pnlTab.TabIndex = 9;
            // 
            // pnlTabBody
            // 
            this.pnlTabBody.Dock = DockStyle.Fill;
            this.pnlTabBody.Location = new Point(0, 43);
            this.pnlTabBody.Name = "pnlTabBody";
            this.pnlTabBody.Size = new Size(937, 693);
            this.pnlTabBody.TabIndex = 0;
            // 
            // panelEx1
            // 
            this.panelEx1.AutoScrollControlIntoView = true;
            this.panelEx1.BackColor = SystemColors.ControlDarkDark;
            this.panelEx1.BorderColor = Color.Black;
            this.panelEx1.BorderStyle = System.Drawing.Drawing2D.DashStyle.Solid;
            this.panelEx1.BorderWidth = 0;
            this.panelEx1.Curvature = 0;
            this.panelEx1.Cutting = 0;
            this.panelEx1.Dock = DockStyle.Top;
            this.panelEx1.FillColor = Color.Empty;
            this.panelEx1.FillColor2 = Color.Empty;
            this.panelEx1.FillColor2Position = 0.5F;
            this.panelEx1.FillColor3 = Color.Empty;
            this.panelEx1.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal;
            this.panelEx1.Location = new Point(0, 39);
            this.panelEx1.Margin = new Padding(0);
            this.panelEx1.MouseDownBackColor = Color.Empty;
            this.panelEx1.MouseOverBackColor = Color.Empty;
            this.panelEx1.MouseWheelEnabled = true;
            this.panelEx1.Name = "panelEx1";
            this.panelEx1.SeparatorColor = SystemColors.ControlDarkDark;
            this.panelEx1.SeparatorWidth = 1;
            this.panelEx1.ShowHSeparator = false;
            this.panelEx1.ShowVSeparator = false;
            this.panelEx1.Size = new Size(937, 4);
            this.panelEx1.TabIndex = 1;
            this.panelEx1.UseCurvatureLeftBottom = true;
            this.panelEx1.UseCurvatureLeftTop = true;
            this.panelEx1.UseCurvatureRightBottom = true;
            this.panelEx1.UseCurvatureRightTop = true;
            this.panelEx1.UseCuttingLeftBottom = true;
            this.panelEx1.UseCuttingLeftTop = true;
            this.panelEx1.UseCuttingRightBottom = true;
            this.panelEx1.UseCuttingRightTop = true;
            // 
            // pnlTabMenus
            // 
            this.pnlTabMenus.BackColor = SystemColors.ControlLightLight;
            this.pnlTabMenus.Controls.Add(this.pnlTabButtons);
            this.pnlTabMenus.Controls.Add(this.panel5);
            this.pnlTabMenus.Controls.Add(this.panel6);
            this.pnlTabMenus.Dock = DockStyle.Top;
            this.pnlTabMenus.Location = new Point(0, 0);
            this.pnlTabMenus.Name = "pnlTabMenus";
            this.pnlTabMenus.Size = new Size(937, 39);
            this.pnlTabMenus.TabIndex = 1;
            // 
            // pnlTabButtons
            // 
            this.pnlTabButtons.Dock = DockStyle.Fill;
            this.pnlTabButtons.Location = new Point(0, 5);
            this.pnlTabButtons.Name = "pnlTabButtons";
            this.pnlTabButtons.Size = new Size(898, 34);
            this.pnlTabButtons.TabIndex = 8;
            this.pnlTabButtons.Resize += new EventHandler(this.pnlTabButtons_Resize);
            // 
            // panel5
            // 
            this.panel5.Dock = DockStyle.Top;
            this.panel5.Location = new Point(0, 0);
            this.panel5.Name = "panel5";
            this.panel5.Size = new Size(898, 5);
            this.panel5.TabIndex = 9;
            // 
            // panel6
            // 
            this.panel6.Controls.Add(this.btnAddCondition);
            this.panel6.Dock = DockStyle.Right;
            this.panel6.Location = new Point(898, 0);
            this.panel6.Name = "panel6";
            this.panel6.Padding = new Padding(3);
            this.panel6.Size = new Size(39, 39);
            this.panel6.TabIndex = 10;
            // 
            // btnAddCondition
            // 
            this.btnAddCondition.BackgroundImage = (Image)resources.GetObject("btnAddCondition.BackgroundImage");
            this.btnAddCondition.BackgroundImageLayout = ImageLayout.Stretch;
            this.btnAddCondition.BackgroundSize = 0;
            this.btnAddCondition.DisabledImage = null;
            this.btnAddCondition.Dock = DockStyle.Fill;
            this.btnAddCondition.EnabledImage = null;
            this.btnAddCondition.FillColor = Color.Transparent;
            this.btnAddCondition.FillColor2 = Color.Transparent;
            this.btnAddCondition.FlatAppearance.BorderSize = 0;
            this.btnAddCondition.FlatStyle = FlatStyle.Flat;
            this.btnAddCondition.Image = (Image)resources.GetObject("btnAddCondition.Image");
            this.btnAddCondition.Location = new Point(3, 3);
            this.btnAddCondition.Name = "btnAddCondition";
            this.btnAddCondition.Size = new Size(33, 33);
            this.btnAddCondition.Style = ButtonStyle.Default;
            this.btnAddCondition.TabIndex = 7;
            this.btnAddCondition.UseVisualStyleBackColor = true;
            this.btnAddCondition.Click += new EventHandler(this.btnAddCondition_Click);
            // 
            // ConditionTab
            // 
            this.AutoScaleMode = AutoScaleMode.None;
            this.Controls.Add(this.pnlTab);
            this.Font = new Font("MS UI Gothic", 12F, FontStyle.Regular, GraphicsUnit.Point, (byte)128);
            this.Name = "ConditionTab";
            this.Size = new Size(937, 736);
            this.Load += new EventHandler(this.ConditionTab_Load);
            this.pnlTab.ResumeLayout(false);
            this.pnlTabMenus.ResumeLayout(false);
            this.panel6.ResumeLayout(false);
            this.ResumeLayout(false);
        }
    }

    public class TabPageControlPair
    {
        public Button Button { get; set; }
        public ConditionCtrl Page { get; set; }

        public static string CloseBtnName => "TabCloseButton";

        /// <summary>
        /// Finds the close button by name among the tab button's children. It is null for a tab
        /// created without one.
        /// </summary>
        private ButtonEx CloseBtn => Button.Controls
            .Cast<Control>()
            .Where(ctrl => ctrl.Name.Equals(CloseBtnName))
            .Select(ctrl => ctrl as ButtonEx)
            .FirstOrDefault();

        public void RefreshCloseBtn(int baseHeight)
        {
            var btn = Button;
            var xBtn = CloseBtn;
            if (xBtn == null)
                return;

            // Places the close button 5 pixels from the right edge and centres it vertically. For
            // example, a width of 160 and a height of 34 give the point (134, 7).
            xBtn.Location = new Point(btn.Width - xBtn.Width - 5, baseHeight / 2 - xBtn.Height / 2);
            btn.Refresh();
        }

        public void SetCloseBtnToolTip(ToolTip toolTip)
        {
            var xBtn = CloseBtn;
            if (xBtn == null)
                return;

            toolTip.SetToolTip(xBtn, Button.Text);
        }
    }

    public class ConditionsCtrlEventArgs : EventArgs
    {
        public ConditionsCtrlEventArgs(ConditionCtrl ctrl)
        {
            Ctrl = ctrl;
        }

        public ConditionCtrl Ctrl { get; }
    }

    public class ConditionNoEventArgs : EventArgs
    {
        /// <summary>
        /// A 0-based tab position, one less than the button's Tag.
        /// </summary>
        public int ConfigNo { get; set; }
    }
}
