using System;
using System.Drawing;
using System.Windows.Forms;
using Ralvero.Common;
using Ralvero.Common.Data;
using Ralvero.Common.UI;

namespace EvlaTix.KMV.Forms
{
    /// <summary>
    /// The login dialog: user (the last login id), password and the server address of the last
    /// target, from the settings. OK logs in (Program.Login); a refused login shows the server's
    /// message and the dialog stays.
    /// </summary>
    internal class LoginForm : Form
    {
        internal readonly TextBox txtUser = new TextBox { Name = "txtUser" };
        internal readonly TextBox txtPassword = new TextBox { Name = "txtPassword", UseSystemPasswordChar = true };
        internal readonly TextBox txtServer = new TextBox { Name = "txtServer" };
        internal readonly Button btnOk = new Button { Name = "btnOk", DialogResult = DialogResult.None };
        internal readonly Button btnCancel = new Button { Name = "btnCancel", DialogResult = DialogResult.Cancel };

        public LoginForm()
        {
            var app = Program.EditedConfig.App;
            Text = Program.Name + " - " + ResStr(1);
            FormBorderStyle = FormBorderStyle.FixedDialog;
            MaximizeBox = MinimizeBox = false;
            StartPosition = FormStartPosition.CenterScreen;
            ClientSize = new Size(440, 170);
            var y = 15;
            foreach (var (label, box) in new[] { (ResStr(2), txtUser), (ResStr(3), txtPassword), (ResStr(4), txtServer) })
            {
                Controls.Add(new Label { Text = label, Location = new Point(12, y + 3), Size = new Size(110, 20) });
                box.Location = new Point(125, y);
                box.Size = new Size(300, 23);
                Controls.Add(box);
                y += 35;
            }
            btnOk.Text = ResStr(5);
            btnCancel.Text = ResStr(6);
            btnOk.SetBounds(244, y + 5, 85, 30);
            btnCancel.SetBounds(340, y + 5, 85, 30);
            Controls.Add(btnOk);
            Controls.Add(btnCancel);
            AcceptButton = btnOk;
            CancelButton = btnCancel;
            txtUser.Text = app.LastLoginId;
            txtPassword.Text = app.LastPasswd;
            txtServer.Text = app.WebApi.GetUrl(app.LastTarget);
            btnOk.Click += (s, e) => TryLogin();
            Shown += (s, e) => (txtUser.Text.IsNullOrEmpty() ? txtUser : txtPassword).Focus();
        }

        /// <summary>The message of the last refused login</summary>
        public string LastError { get; private set; } = "";

        /// <summary>Logs in with the entered values; true (dialog closed with OK) when the server accepts them</summary>
        public bool TryLogin()
        {
            try
            {
                Cursor = Cursors.WaitCursor;
                Program.Login(txtUser.Text.Trim(), txtPassword.Text, txtServer.Text.Trim().TrimEnd('/'));
                DialogResult = DialogResult.OK;
                return true;
            }
            catch (Exception ex)
            {
                Program.SetErr(ex);
                LastError = ex.Message;
                MsgBox.Show(ResStr(7) + "\n\n" + ex.Message, Text, MsgBoxButtons.OK, MessageBoxIcon.Error);
                txtPassword.SelectAll();
                txtPassword.Focus();
                return false;
            }
            finally
            {
                Cursor = Cursors.Default;
            }
        }

        /// <summary>Shows the dialog until a login succeeds (true) or it is cancelled (false)</summary>
        public static bool ShowLogin()
        {
            using (var form = new LoginForm())
                return form.ShowDialog() == DialogResult.OK;
        }

        private static string ResStr(int no) => Program.ResStr.Get(nameof(LoginForm), no);
    }
}
