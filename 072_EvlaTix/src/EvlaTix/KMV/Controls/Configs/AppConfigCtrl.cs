using System;
using System.Windows.Forms;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib.Controls;
using EvlaTix.KMV.Configs;

namespace EvlaTix.KMV.Controls.Configs
{
    /// <summary>
    /// The application page of the settings dialog: what Config holds that no other page edits (the
    /// language, the graph update interval, the soft keyboard, disposed machines, the cache's keeping
    /// period and size, the user's personal information, the proxy and the detailed log).
    /// </summary>
    public class AppConfigCtrl : ConfigCtlBase
    {
        private readonly TableLayoutPanel Table = new TableLayoutPanel { Dock = DockStyle.Top, AutoSize = true, ColumnCount = 2, Padding = new Padding(8) };
        private readonly ComboBox cboLanguage = new ComboBox { DropDownStyle = ComboBoxStyle.DropDownList, Width = 200 };
        private readonly NumericBox numGraphUpdateSpan = new NumericBox { Width = 120 };
        private readonly CheckBox chkSoftKey = new CheckBox { AutoSize = true };
        private readonly CheckBox chkDisposalMachine = new CheckBox { AutoSize = true };
        private readonly ComboBox cboCacheLimit = new ComboBox { DropDownStyle = ComboBoxStyle.DropDownList, Width = 200 };
        private readonly NumericBox numCacheSize = new NumericBox { Width = 120 };
        private readonly TextBox txtPersonalName = new TextBox { Width = 300 };
        private readonly TextBox txtUserCompanyName = new TextBox { Width = 300 };
        private readonly TextBox txtPlace = new TextBox { Width = 300 };
        private readonly TextBox txtDepartment = new TextBox { Width = 300 };
        private readonly TextBox txtGroup = new TextBox { Width = 300 };
        private readonly TextBox txtDivision = new TextBox { Width = 300 };
        private readonly TextBox txtMailAddress = new TextBox { Width = 300 };
        private readonly TextBox txtProxyAddress = new TextBox { Width = 300 };
        private readonly NumericBox numProxyPort = new NumericBox { Width = 120 };
        private readonly TextBox txtProxyId = new TextBox { Width = 300 };
        private readonly TextBox txtProxyPass = new TextBox { Width = 300, UseSystemPasswordChar = true };
        private readonly CheckBox chkDetailLog = new CheckBox { AutoSize = true };

        /// <summary>The language codes the viewer's texts come in</summary>
        private static readonly string[] Languages = { "ja-JP", "en-US" };

        public AppConfigCtrl()
        {
            AutoScroll = true;
            Controls.Add(Table);
            var rows = new (int, Control)[]
            {
                (1, cboLanguage), (2, numGraphUpdateSpan), (3, chkSoftKey), (4, chkDisposalMachine),
                (5, cboCacheLimit), (6, numCacheSize),
                (7, txtPersonalName), (8, txtUserCompanyName), (9, txtPlace), (10, txtDepartment), (11, txtGroup), (12, txtDivision), (13, txtMailAddress),
                (14, txtProxyAddress), (15, numProxyPort), (16, txtProxyId), (17, txtProxyPass),
                (18, chkDetailLog),
            };
            foreach (var (no, ctl) in rows)
            {
                Table.Controls.Add(new Label { Text = Program.IsDesignMode ? "" : ResStr(no), AutoSize = true, Anchor = AnchorStyles.Right, Margin = new Padding(4, 8, 12, 4) });
                ctl.Name = "ctl" + no;
                ctl.Margin = new Padding(4);
                Table.Controls.Add(ctl);
                if (ctl is ComboBox cbo) cbo.SelectionChangeCommitted += ctrl_Change;
                else if (ctl is CheckBox chk) chk.CheckedChanged += ctrl_Change;
                else ctl.Validated += ctrl_Change;
            }

            if (Program.IsDesignMode) return;
            Gui.Init(this);
        }

        /// <summary>The whole settings (the page edits its App, Cache and log parts)</summary>
        public new Config Config
        {
            get => base.Config as Config;
            set => base.Config = value;
        }

        public override void Init()
        {
            cboLanguage.Items.Set(Languages, x => ResStr(x == "ja-JP" ? 20 : 21));
            cboCacheLimit.Items.Set(SaveLimitTypeMixin.GetAll(), x => x.Name());
        }

        public override void ConfigToCtl()
        {
            var app = Config.App;
            cboLanguage.SelectedIndex = Array.IndexOf(Languages, app.Language) >= 0 ? Array.IndexOf(Languages, app.Language) : 0;
            numGraphUpdateSpan.SetValue(app.GraphUpdateSpan, app.GraphUpdateSpanRange);
            chkSoftKey.Checked = app.EnableAutoDisplaySoftKey;
            chkDisposalMachine.Checked = app.CanShowDisposalMachine;
            cboCacheLimit.SelectedIndex = SaveLimitTypeMixin.GetAll().IndexOf(Config.Cache.LimitType);
            numCacheSize.SetValue(Config.Cache.SaveLimitSize, Config.Cache.SaveLimitSizeRange);
            txtPersonalName.Text = app.PersonalName;
            txtUserCompanyName.Text = app.UserCompanyName;
            txtPlace.Text = app.Place;
            txtDepartment.Text = app.Department;
            txtGroup.Text = app.Group;
            txtDivision.Text = app.Division;
            txtMailAddress.Text = app.UserMailAddress;
            txtProxyAddress.Text = app.Proxy.Address;
            numProxyPort.SetValue(app.Proxy.Port, new Range<int>(0, 65535));
            txtProxyId.Text = app.Proxy.Id;
            txtProxyPass.Text = app.Proxy.Pass;
            chkDetailLog.Checked = Config.DetailLog;
        }

        public override void CtlToConfig()
        {
            var app = Config.App;
            app.Language = Languages[Math.Max(cboLanguage.SelectedIndex, 0)];
            app.GraphUpdateSpan = (double)numGraphUpdateSpan.Value;
            app.EnableAutoDisplaySoftKey = chkSoftKey.Checked;
            app.CanShowDisposalMachine = chkDisposalMachine.Checked;
            if (cboCacheLimit.SelectedIndex >= 0) Config.Cache.LimitType = SaveLimitTypeMixin.GetAll()[cboCacheLimit.SelectedIndex];
            Config.Cache.SaveLimitSize = (long)numCacheSize.Value;
            app.PersonalName = txtPersonalName.Text;
            app.UserCompanyName = txtUserCompanyName.Text;
            app.Place = txtPlace.Text;
            app.Department = txtDepartment.Text;
            app.Group = txtGroup.Text;
            app.Division = txtDivision.Text;
            app.UserMailAddress = txtMailAddress.Text;
            app.Proxy.Address = txtProxyAddress.Text.Trim();
            app.Proxy.Port = numProxyPort.Value.ToInt();
            app.Proxy.Id = txtProxyId.Text;
            app.Proxy.Pass = txtProxyPass.Text;
            Config.DetailLog = chkDetailLog.Checked;
        }

        public override void ValidateConfig()
        {
            Config.App.Validate();
            Config.Cache.Validate();
        }

        /// <summary>Checked when the dialog is closed with OK: a proxy address needs its port</summary>
        public void CheckConfig()
        {
            var proxy = Config.App.Proxy;
            if (proxy.Address.IsNullOrEmpty().Not() && proxy.IsValid.Not())
                Program.ThrowException(ResStr(19));
        }

        private void ctrl_Change(object sender, EventArgs e) => ctl_Change(sender, e);

        private static string ResStr(int no) => Program.ResStr.Get(nameof(AppConfigCtrl), no);
    }
}
