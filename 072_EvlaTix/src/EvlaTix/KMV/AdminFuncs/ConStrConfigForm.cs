using System;
using System.Windows.Forms;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib.Controls;
using EvlaTix.KMLib.Forms;
using GalleVio;

namespace EvlaTix.KMV.AdminFuncs
{
    /// <summary>
    /// The database replication settings of the company: for each of the two replication targets
    /// whether it is on, its connection string and whether it is a Snowflake database. The connection
    /// strings are kept encrypted in the administration record (DbReplicationCryptoStr, ...2); OK writes
    /// the record to the server. A read-only dialog only shows them.
    /// </summary>
    public class ConStrConfigForm : KmDialogBase
    {
        private readonly CheckBox chkRepEnabled = new CheckBox { Name = "chkRepEnabled", AutoSize = true };
        private readonly TextBox txtConStr = new TextBox { Name = "txtConStr", Width = 560 };
        private readonly CheckBox chkRepIsSnowflake = new CheckBox { Name = "chkRepIsSnowflake", AutoSize = true };
        private readonly CheckBox chkRep2Enabled = new CheckBox { Name = "chkRep2Enabled", AutoSize = true };
        private readonly TextBox txtConStr2 = new TextBox { Name = "txtConStr2", Width = 560 };
        private readonly CheckBox chkRep2IsSnowflake = new CheckBox { Name = "chkRep2IsSnowflake", AutoSize = true };
        private readonly AdminInfo Admin;
        private readonly bool ReadOnly;

        private ConStrConfigForm(AdminInfo admin, bool readOnly)
        {
            Admin = admin;
            ReadOnly = readOnly;
            Text = ResStr(1);
            ClientSize = new System.Drawing.Size(820, 330);
            StartPosition = FormStartPosition.CenterParent;
            var table = new TableLayoutPanel { Dock = DockStyle.Top, AutoSize = true, ColumnCount = 2, Padding = new Padding(8) };
            foreach (var (no, ctl) in new (int, Control)[]
                { (2, chkRepEnabled), (3, txtConStr), (4, chkRepIsSnowflake), (5, chkRep2Enabled), (6, txtConStr2), (7, chkRep2IsSnowflake) })
            {
                table.Controls.Add(new Label { Text = ResStr(no), AutoSize = true, Anchor = AnchorStyles.Right, Margin = new Padding(4, 8, 12, 4) });
                table.Controls.Add(ctl);
                ctl.Enabled = !readOnly;
            }
            pnlMain.Controls.Add(table);
            var btnOk = new KmButton { Name = "btnOk", Text = "OK", Dock = DockStyle.Right, Width = 150, Visible = !readOnly };
            var btnCancel = new KmButton { Name = "btnCancel", Text = ResStr(readOnly ? 9 : 8), Dock = DockStyle.Right, Width = 150 };
            btnOk.Click += btnOk_Click;
            btnCancel.Click += (s, e) => { DialogResult = DialogResult.Cancel; Close(); };
            pnlMenu.Controls.Add(btnOk);
            pnlMenu.Controls.Add(btnCancel);
            if (Program.IsDesignMode) return;
            Gui.Init(this);
            ExInfo.UsageHistorySupport = true;

            chkRepEnabled.Checked = admin.RepEnabled;
            txtConStr.Text = Decrypt(admin.DbReplicationCryptoStr);
            chkRepIsSnowflake.Checked = admin.RepIsSnowflake;
            chkRep2Enabled.Checked = admin.Rep2Enabled;
            txtConStr2.Text = Decrypt(admin.DbReplicationCryptoStr2);
            chkRep2IsSnowflake.Checked = admin.Rep2IsSnowflake;
        }

        /// <summary>Shows the replication settings of the administration record (OK writes them to the server unless readOnly)</summary>
        public static DialogResult Show(IWin32Window owner, AdminInfo adminInfo, bool readOnly)
        {
            return new ConStrConfigForm(adminInfo, readOnly).ShowDialogAndDispose(owner);
        }

        private void btnOk_Click(object sender, EventArgs e)
        {
            Skin.ExceptionMsg(() =>
            {
                // A target that is on needs its connection string
                if ((chkRepEnabled.Checked && txtConStr.Text.Trim().Length == 0) || (chkRep2Enabled.Checked && txtConStr2.Text.Trim().Length == 0))
                    Program.ThrowException(ResStr(10));
                Admin.RepEnabled = chkRepEnabled.Checked;
                Admin.DbReplicationCryptoStr = Encrypt(txtConStr.Text.Trim());
                Admin.RepIsSnowflake = chkRepIsSnowflake.Checked;
                Admin.Rep2Enabled = chkRep2Enabled.Checked;
                Admin.DbReplicationCryptoStr2 = Encrypt(txtConStr2.Text.Trim());
                Admin.Rep2IsSnowflake = chkRep2IsSnowflake.Checked;
                Skin.Progress(ResStr(11), () => Program.Service.SetEditAdmin(Admin));
                Toast.Show(ResStr(12));
                DialogResult = DialogResult.OK;
                Close();
            });
        }

        private static string Decrypt(string str) => str.IsNullOrEmpty() ? "" : str.Decrypto();
        private static string Encrypt(string str) => str.IsNullOrEmpty() ? "" : str.Encrypto();

        private static string ResStr(int no) => Program.ResStr.Get(nameof(ConStrConfigForm), no);
    }
}
