using System;
using System.Linq;
using System.Windows.Forms;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib.Controls;
using EvlaTix.KMLib.Forms;
using GalleVio.SqlServerModel;

namespace EvlaTix.KMV.AdminFuncs
{
    /// <summary>
    /// The machinery data sharing of the administrator functions: a share of the company's machines is
    /// requested for a partner's mail address, and a request, looked up by its number, is shown and
    /// accepted as the party the login user is in it whose acceptance is missing (the requester, the
    /// partner by the mail address of the settings, else the administrator).
    /// </summary>
    public class MachineryShareForm : KmDialogBase
    {
        private readonly TextBox txtAddress = new TextBox { Name = "txtAddress", Width = 400 };
        private readonly CheckedListBox lstMcs = new CheckedListBox { Name = "lstMcs", Width = 400, Height = 180, CheckOnClick = true };
        private readonly KmButton btnRequest = new KmButton { Name = "btnRequest", Width = 150, Height = 32 };
        private readonly NumericBox numRequestId = new NumericBox { Name = "numRequestId", Width = 120, Maximum = int.MaxValue };
        private readonly KmButton btnLookUp = new KmButton { Name = "btnLookUp", Width = 150, Height = 32 };
        private readonly Label lblRequest = new Label { Name = "lblRequest", AutoSize = true, MaximumSize = new System.Drawing.Size(560, 0) };
        private readonly KmButton btnAccept = new KmButton { Name = "btnAccept", Width = 150, Height = 32, Enabled = false };
        private System.Collections.Generic.List<GalleVio.MachineInfoKey> Mcs = new System.Collections.Generic.List<GalleVio.MachineInfoKey>();
        private MachineryShareRequest Request;

        private MachineryShareForm()
        {
            Text = ResStr(1);
            ClientSize = new System.Drawing.Size(760, 560);
            StartPosition = FormStartPosition.CenterParent;
            var table = new TableLayoutPanel { Dock = DockStyle.Top, AutoSize = true, ColumnCount = 2, Padding = new Padding(8) };
            foreach (var (no, ctl) in new (int, Control)[] { (2, txtAddress), (3, lstMcs), (0, btnRequest), (4, numRequestId), (-1, btnLookUp), (-2, lblRequest), (-3, btnAccept) })
            {
                table.Controls.Add(new Label { Text = no > 0 ? ResStr(no) : "", AutoSize = true, Anchor = AnchorStyles.Right | AnchorStyles.Top, Margin = new Padding(4, 8, 12, 4) });
                table.Controls.Add(ctl);
            }
            pnlMain.Controls.Add(table);
            btnRequest.Text = ResStr(5);
            btnLookUp.Text = ResStr(6);
            btnAccept.Text = ResStr(7);
            var btnClose = new KmButton { Name = "btnClose", Text = ResStr(8), Dock = DockStyle.Right, Width = 150 };
            btnClose.Click += (s, e) => Close();
            pnlMenu.Controls.Add(btnClose);
            btnRequest.Click += (s, e) => Skin.ExceptionMsg(RequestShare);
            btnLookUp.Click += (s, e) => Skin.ExceptionMsg(LookUp);
            btnAccept.Click += (s, e) => Skin.ExceptionMsg(Accept);
            if (Program.IsDesignMode) return;
            Gui.Init(this);
            ExInfo.UsageHistorySupport = true;
            Load += (s, e) =>
            {
                Mcs = Skin.Progress(ResStr(9), () => Program.Service.GetMcInfos(true)).OrderBy(x => x.McId).ToList();
                foreach (var mc in Mcs)
                    lstMcs.Items.Add(mc.McId + "  " + mc.Name);
            };
        }

        /// <summary>Shows the dialog</summary>
        public static void ShowForm(IWin32Window owner)
        {
            new MachineryShareForm().ShowDialogAndDispose(owner);
        }

        private void RequestShare()
        {
            var mcIds = lstMcs.CheckedIndices.Cast<int>().Select(i => Mcs[i].McId).ToList();
            if (txtAddress.Text.Trim().Length == 0 || mcIds.Count == 0)
                Program.ThrowException(ResStr(10));
            Skin.Progress(ResStr(11), () => Program.Service.RequestMachineryShare(txtAddress.Text.Trim(), mcIds));
            Toast.Show(this, ResStr(12));
        }

        private void LookUp()
        {
            Request = null;
            btnAccept.Enabled = false;
            lblRequest.Text = "";
            var request = Skin.Progress(ResStr(13), () => Program.Service.GetMachineryRequestInfo(numRequestId.Value.ToInt()));
            if (request == null)
                Program.ThrowException(ResStr(14));
            Request = request;
            var userNo = UserNo(request);
            lblRequest.Text = string.Format(ResStr(15), request.ID, request.User1, request.User2Address, request.ShareMcIdList.JoinStr(", "),
                request.RequestDate, Accepted(request.User1Accept), Accepted(request.User2Accept), Accepted(request.AdminAccept));
            btnAccept.Enabled = !request.GetUserAccept(userNo);
        }

        private void Accept()
        {
            if (Request == null) return;
            var id = Request.ID;
            Skin.Progress(ResStr(16), () => Program.Service.AcceptMachineryShare(id, UserNo(Request)));
            LookUp();
        }

        /// <summary>
        /// The login user's party in the request whose acceptance is still missing: 1 the requester, 2 the partner
        /// (by the mail address of the settings), else 0 the administrator (these functions run as the administrator)
        /// </summary>
        private static int UserNo(MachineryShareRequest request)
        {
            if (request.User1 == Program.Service.OperationUserName && request.User1Accept.Not()) return 1;
            var mail = Program.EditedConfig.App.UserMailAddress;
            if (mail.IsNullOrEmpty().Not() && string.Equals(request.User2Address, mail, StringComparison.OrdinalIgnoreCase) && request.User2Accept.Not()) return 2;
            return 0;
        }

        private static string Accepted(bool accept) => accept ? ResStr(17) : ResStr(18);

        private static string ResStr(int no) => Program.ResStr.Get(nameof(MachineryShareForm), no);
    }
}
