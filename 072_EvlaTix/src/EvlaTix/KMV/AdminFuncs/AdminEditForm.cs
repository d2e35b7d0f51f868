/*
 * Dialog for editing an administrator configuration loaded from Program.Service, showing only the
 * panel group that matches ConfigType. The constructor loads the config and keeps a copy so Cancel
 * can detect unsaved edits. Load binds controls to Config properties through an EditorFlow, and
 * the editor's ConfigToCtl and CtlToConfig events drive those bindings. OK validates the config,
 * saves it and reloads the authorized domain list. ConfigType has to be set before the form loads,
 * because Load reads it to pick panels and the title.
 */
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib.Controls;
using EvlaTix.KMLib.Forms;
using GalleVio;
using GalleVio.Enums;
using GalleVio.ServiceArgses;
using System;
using System.Windows.Forms;

namespace EvlaTix.KMV.AdminFuncs
{
    public partial class AdminEditForm : KmDialogBase
    {
        /// <summary>
        /// Live config that the controls edit; it stays null in design mode because the constructor
        /// returns early.
        /// </summary>
        private AdminInfo Config { get; }
        /// <summary>
        /// Snapshot taken when the dialog opens, compared against Config when Cancel is pressed.
        /// </summary>
        private AdminInfo SrcConfig { get; } = new AdminInfo();
        private EditorFlow<AdminInfo> Flow { get; set; }
        /// <summary>
        /// Supplies the client IP, used both for the allow-list check on OK and for the displayed
        /// address.
        /// </summary>
        private PublicLoginInfo LoginInfo { get; }

        internal AdminConfigType ConfigType { get; set; }

        public AdminEditForm()
        {
            InitializeComponent();
            this.RefreshTabIndex();

            this.ChangeFont();
            Gui.Init(this);

            // In design mode no service is contacted, so Config and LoginInfo stay null and Load
            // also returns early.
            if (Program.IsDesignMode) return;

            txtDomain.ForeColor = Gui.TextColor;
            ExInfo.UsageHistorySupport = true;

            Config = Program.Service.GetEditAdmin();
            // The copy is taken before any edit, so EqualsAdmin on Cancel reflects every change
            // made in this dialog.
            SrcConfig.CopyAdminFrom(Config);

            LoginInfo = Program.Service.GetLoginInfo();

            btnCancel.Text = ResStr(4);
            label10.Text = ResStr(5);
            btnPasswordChange.Text = ResStr(6);
            label2.Text = ResStr(7);
            label4.Text = ResStr(8);
            blnIpAddressCheckEnabled.FalseText = ResStr(9);
            blnIpAddressCheckEnabled.TrueText = ResStr(10);
            label6.Text = ResStr(11);
            label8.Text = ResStr(12);
            Text = ResStr(13);
            btnDomainEdit.Text = ResStr(15);
            label13.Text = ResStr(16);
            label14.Text = ResStr(17);
            label16.Text = ResStr(18);
            label19.Text = ResStr(19);
            label18.Text = ResStr(20);
            label29.Text = ResStr(24);
            chkToolsUnitedPassShow.Text = ResStr(29);
            btnToolsUnitedTest.Text = ResStr(30);
        }

        private void btnOk_Click(object sender, EventArgs e)
        {
            Config.Check();
            if (Config.IpAddressCheckEnabled && !Config.IpAddresses.Contains(LoginInfo.ClientIpAddress))
            {
                Program.ThrowException(ResStr(1));
            }

            // Saving and the domain list refresh run under a progress display; the toast and close
            // follow once it returns.
            Skin.Progress(ResStr(21), delegate ()
            {
                Program.Service.SetEditAdmin(Config);
                Program.AuthorizedDomainList = Program.Service.GetAuthorizedDomainList();
            });

            Toast.Show(ResStr(2));
            DialogResult = DialogResult.OK;
            Close();
        }

        private void btnCancel_Click(object sender, EventArgs e)
        {
            // Confirmation is asked only when Config differs from the snapshot; declining keeps
            // the dialog open.
            if (!Config.EqualsAdmin(SrcConfig))
            {
                if (MsgBox.Show(ResStr(3), Program.Name, MsgBoxButtons.OkCancel).IsNotOk()) return;
            }

            DialogResult = DialogResult.Cancel;
            Close();
        }

        private void AdminEditForm_Load(object sender, EventArgs e)
        {
            if (Program.IsDesignMode) return;

            Flow = new EditorFlow<AdminInfo>(Config);

            Flow.Add(txtMailAddresses, x => x.MailAddressesStr);

            Flow.Add(blnIpAddressCheckEnabled, x => x.IpAddressCheckEnabled);
            // Panel visibility follows IpAddressCheckEnabled each time config is pushed to the
            // controls.
            Flow.AddConfigToCtl(() => pnlIpAddresses.Visible = Config.IpAddressCheckEnabled);
            Flow.Add(txtIpAddresses, x => x.IpAddressesStr);

            Flow.AddConfigToCtl(() => pnlMyIpAddress.Visible = Config.IpAddressCheckEnabled);
            Flow.Add(() => lblMyIpAddress.Text = LoginInfo.ClientIpAddress);

            // Shows the domains joined with " , ", for example "a.example , b.example", or a
            // placeholder when the list is empty; the list itself is changed through
            // btnDomainEdit.
            Flow.Add(() => txtDomain.Text = Config.AuthorizedDomainList.Count > 0 ? Config.AuthorizedDomainList.JoinStr(" , ") : ResStr(14));

            Flow.Add(txtAtcEventHubName, x => x.AtcEventHubName);
            Flow.Add(txtATcEventHubStr, x => x.AtcEventHubConnectionString);

            Flow.Add(txtCuttingToolCatalogId, x => x.CuttingToolCatalogId);
            Flow.Add(txtCuttingToolCatalogPassword, x => x.CuttingToolCatalogPassword);
            // The show-password checkbox is not stored in Config; this pair keeps it and the
            // password masking in step in both directions.
            Flow.AddConfigToCtl(() => chkToolsUnitedPassShow.Checked = !txtCuttingToolCatalogPassword.UseSystemPasswordChar);
            Flow.AddCtlToConfig(() => txtCuttingToolCatalogPassword.UseSystemPasswordChar = !chkToolsUnitedPassShow.Checked);

            // Fills the length unit choices with every LengthUnitTypeMixin value by display name,
            // ahead of the combo binding on the next line.
            Flow.Add(() => cboLengthUnit.Items.Set(LengthUnitTypeMixin.GetAll(), x => x.Name()));
            Flow.Add(cboLengthUnit, x => x.LengthUnitType);

            // AdminAccount and ToolsUnited each show two panels; GlobalIpConfig and EventHub show
            // one each.
            pnlAdminConfig.Visible = ConfigType.Equals(AdminConfigType.AdminAccount);
            pnlLengthUnit.Visible = ConfigType.Equals(AdminConfigType.AdminAccount);
            pnlIpConfig.Visible = ConfigType.Equals(AdminConfigType.GlobalIpConfig);
            pnlAtcEvent.Visible = ConfigType.Equals(AdminConfigType.EventHub);
            pnlToolUnited.Visible = ConfigType.Equals(AdminConfigType.ToolsUnited);
            pnlToolsUnitedApiTest.Visible = ConfigType.Equals(AdminConfigType.ToolsUnited);

            Text = AdminAccountMixin.ConfigName(ConfigType);
            ExInfo.TextJp = AdminAccountMixin.ConfigName(ConfigType, "JP");

            editor.Update(false);

            CenterToParent();
        }

        private void editor_ConfigToCtl(object sender, EventArgs e)
        {
            Flow.ConfigToCtl();
        }

        private void editor_CtlToConfig(object sender, EventArgs e)
        {
            Flow.CtlToConfig();
        }

        private void editor_Validate(object sender, EventArgs e)
        {
            Config.Validate();
        }

        private void ctl_Change(object sender, EventArgs e)
        {
            editor.Update();
        }

        private void btnPasswordChange_Click(object sender, EventArgs e)
        {
            editor.Update();
            Config.ChangePassword(this);
            editor.Update(false);
        }

        private void btnDomainEdit_Click(object sender, EventArgs e)
        {
            var form = new AuthorizedDomainEditForm();
            form.Init(Config.AuthorizedDomainList);
            // A cancelled domain dialog leaves the list unchanged.
            if (form.ShowDialogAndDispose().IsNotOk()) return;
            Config.AuthorizedDomainList = form.GetDomains();

            editor.Update(false);
        }

        /// <summary>
        /// Strings are looked up by form name plus number, so the same number means different text
        /// in other forms.
        /// </summary>
        private static string ResStr(int no)
        {
            return Program.ResStr.Get(nameof(AdminEditForm), no);
        }

        private void btnToolsUnitedTest_Click(object sender, EventArgs e)
        {
            // The test sends Config's current ID and password, which may not be saved yet.
            if (MsgBox.Show(ResStr(25), ResStr(26), MsgBoxButtons.OkCancel).IsNotOk()) return;

            try
            {
                Program.Service.ToolsUnitedApiTest(new ToolsUnitedApiTestArgs
                {
                    LoginId = Config.CuttingToolCatalogId,
                    LoginPass = Config.CuttingToolCatalogPassword
                });
                MsgBox.Show(ResStr(27));
            }
            catch (Exception err)
            {
                Program.SetErr(err);
                MsgBox.Show(ResStr(28));
            }
        }
    }
}
