using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;
using EvlaTix.KMLib.Controls;
using EvlaTix.KMLib.Forms;

namespace EvlaTix.KMV.AdminFuncs
{
    /// <summary>
    /// The mail domains a user's address must belong to (the administration record's authorized domains),
    /// one a line; GetDomains gives the lines that are not blank, each once.
    /// </summary>
    public class AuthorizedDomainEditForm : KmDialogBase
    {
        private readonly TextBox txtDomains = new TextBox { Name = "txtDomains", Multiline = true, ScrollBars = ScrollBars.Vertical, Dock = DockStyle.Fill, AcceptsReturn = true };

        public AuthorizedDomainEditForm()
        {
            Text = ResStr(1);
            ClientSize = new System.Drawing.Size(480, 360);
            StartPosition = FormStartPosition.CenterParent;
            pnlMain.Controls.Add(txtDomains);
            pnlMain.Controls.Add(new Label { Text = ResStr(2), Dock = DockStyle.Top, AutoSize = true, Padding = new Padding(0, 0, 0, 6) });
            var btnOk = new KmButton { Name = "btnOk", Text = "OK", Dock = DockStyle.Right, Width = 150 };
            var btnCancel = new KmButton { Name = "btnCancel", Text = ResStr(3), Dock = DockStyle.Right, Width = 150 };
            btnOk.Click += (s, e) => { DialogResult = DialogResult.OK; Close(); };
            btnCancel.Click += (s, e) => { DialogResult = DialogResult.Cancel; Close(); };
            pnlMenu.Controls.Add(btnOk);
            pnlMenu.Controls.Add(btnCancel);
            if (Program.IsDesignMode) return;
            Gui.Init(this);
        }

        /// <summary>Shows these domains</summary>
        public void Init(List<string> domains)
        {
            txtDomains.Lines = (domains ?? new List<string>()).ToArray();
        }

        /// <summary>The domains entered</summary>
        public List<string> GetDomains() =>
            txtDomains.Lines.Select(x => x.Trim()).Where(x => x.Length > 0).Distinct(StringComparer.OrdinalIgnoreCase).ToList();

        private static string ResStr(int no) => Program.ResStr.Get(nameof(AuthorizedDomainEditForm), no);
    }
}
