using System;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib.Controls;

namespace EvlaTix.KMLib.Forms
{
    /// <summary>
    /// Base of the viewer's screens (MDI children). Left: the config panel pnlConfig (its title
    /// ConfigTitle on top, pnlConfigTool at its bottom), resizable by a splitter; right: pnlTool
    /// on top, pnlMain, pnlBottom below. MenuId names the screen's menu entry. With AppValuesFunc
    /// the config panel's width is kept between runs, and GetAppValues/SetAppValues keep other
    /// values the screen names.
    /// </summary>
    public abstract class MdiChildFormBase : FormEx
    {
        protected Panel pnlConfig;
        protected Panel pnlConfigTool;
        protected Panel pnlTool;
        protected Panel pnlMain;
        protected Panel pnlBottom;
        private readonly Label lblConfigTitle;
        private readonly Splitter splConfig;
        private readonly Splitter splBottom;
        private bool _configPanelVisible = true;
        private bool _configTitleVisible = true;
        private bool _configToolPanelVisible = true;
        private bool _toolPanelVisible = true;
        private bool _bottomSplitterVisible;

        protected MdiChildFormBase()
        {
            // Every screen's use is recorded (the screens set only their Japanese title)
            ExInfo = new FormExtensionInfo(this) { UsageHistorySupport = true };
            SuspendLayout();
            pnlMain = new Panel { Dock = DockStyle.Fill, Name = "pnlMain" };
            pnlBottom = new Panel { Dock = DockStyle.Bottom, Name = "pnlBottom", Height = 0 };
            splBottom = new Splitter { Dock = DockStyle.Bottom, Name = "splBottom", Height = 4, Visible = false };
            pnlTool = new Panel { Dock = DockStyle.Top, Name = "pnlTool", Height = 45 };
            splConfig = new Splitter { Dock = DockStyle.Left, Name = "splConfig", Width = 4, MinSize = 100 };
            pnlConfig = new Panel { Dock = DockStyle.Left, Name = "pnlConfig", Width = 250 };
            pnlConfigTool = new Panel { Dock = DockStyle.Bottom, Name = "pnlConfigTool", Height = 45 };
            lblConfigTitle = new Label { Dock = DockStyle.Top, Name = "lblConfigTitle", Height = 28, TextAlign = ContentAlignment.MiddleLeft, Padding = new Padding(4, 0, 0, 0) };
            pnlConfig.Controls.Add(pnlConfigTool);
            pnlConfig.Controls.Add(lblConfigTitle);
            // The title and the tool row dock before what the screen adds to pnlConfig, so that its
            // list fills the room between them rather than under them.
            pnlConfig.ControlAdded += (s, e) =>
            {
                if (e.Control == lblConfigTitle || e.Control == pnlConfigTool) return;
                pnlConfigTool.SendToBack();
                lblConfigTitle.SendToBack();
            };
            // Docking goes from the last added: config on the left, then the splitter, then the right side.
            Controls.Add(pnlMain);
            Controls.Add(splBottom);
            Controls.Add(pnlBottom);
            Controls.Add(pnlTool);
            Controls.Add(splConfig);
            Controls.Add(pnlConfig);
            ResumeLayout(false);
        }

        /// <summary>The id of the screen's menu entry</summary>
        [Browsable(false)]
        public virtual string MenuId => "";

        /// <summary>A control's font and tab order as the viewer sets them (ControlMixIn)</summary>
        protected static void ChangeFont(Control ctl) => ctl.ChangeFont();
        protected static void RefreshTabIndex(Control ctl) => ctl.RefreshTabIndex();

        [Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public FormExtensionInfo ExInfo { get; }

        /// <summary>The title over the config panel</summary>
        [DefaultValue("")]
        public string ConfigTitle
        {
            get => lblConfigTitle.Text;
            set => lblConfigTitle.Text = value;
        }

        [DefaultValue(true)]
        public bool ConfigTitleVisible
        {
            get => _configTitleVisible;
            set => lblConfigTitle.Visible = _configTitleVisible = value;
        }

        /// <summary>Whether the config panel (and its splitter) shows</summary>
        [DefaultValue(true)]
        public bool ConfigPanelVisible
        {
            get => _configPanelVisible;
            set => pnlConfig.Visible = splConfig.Visible = _configPanelVisible = value;
        }

        [DefaultValue(250)]
        public int ConfigPanelWidth
        {
            get => pnlConfig.Width;
            set => pnlConfig.Width = value;
        }

        /// <summary>The config panel's tool row (shown unless a screen hides it)</summary>
        [DefaultValue(true)]
        public bool ConfigToolPanelVisible
        {
            get => _configToolPanelVisible;
            set => pnlConfigTool.Visible = _configToolPanelVisible = value;
        }

        [DefaultValue(45)]
        public int ConfigToolPanelHeight
        {
            get => pnlConfigTool.Height;
            set => pnlConfigTool.Height = value;
        }

        [DefaultValue(true)]
        public bool ToolPanelVisible
        {
            get => _toolPanelVisible;
            set => pnlTool.Visible = _toolPanelVisible = value;
        }

        /// <summary>Whether the splitter over pnlBottom shows, so that its height can be dragged</summary>
        [DefaultValue(false)]
        public bool BottomSplitterVisible
        {
            get => _bottomSplitterVisible;
            set => splBottom.Visible = _bottomSplitterVisible = value;
        }

        [DefaultValue(45)]
        public int ToolPanelHeight
        {
            get => pnlTool.Height;
            set => pnlTool.Height = value;
        }

        /// <summary>Where the screen keeps its values between runs (null: nowhere)</summary>
        [Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public Func<AppValuesConfig> AppValuesFunc { get; set; }

        /// <summary>Reads a kept value (or defaultValue) and hands it to apply</summary>
        protected void GetAppValues<T>(object owner, string key, T defaultValue, Action<T> apply)
        {
            var values = AppValuesFunc?.Invoke();
            apply(values == null ? defaultValue : values.Get(owner, key, defaultValue));
        }

        /// <summary>Keeps the value that getValue gives now</summary>
        protected void SetAppValues<T>(object owner, string key, Func<T> getValue)
        {
            AppValuesFunc?.Invoke()?.Set(owner, key, getValue());
        }

        /// <summary>Enables or disables everything on the screen (e.g. while it works)</summary>
        public void SetChildControlsEnabled(bool enabled)
        {
            foreach (Control ctl in Controls) ctl.Enabled = enabled;
        }

        /// <summary>Shows a pop-up menu (a KmContextMenu) at the cursor</summary>
        protected void ShowDropDown(Form menu) => menu.ShowDropDown();

        protected override void OnLoad(EventArgs e)
        {
            GetAppValues(this, nameof(ConfigPanelWidth), ConfigPanelWidth, x => ConfigPanelWidth = x);
            base.OnLoad(e);
        }

        protected override void OnFormClosed(FormClosedEventArgs e)
        {
            SetAppValues(this, nameof(ConfigPanelWidth), () => ConfigPanelWidth);
            base.OnFormClosed(e);
        }
    }
}
