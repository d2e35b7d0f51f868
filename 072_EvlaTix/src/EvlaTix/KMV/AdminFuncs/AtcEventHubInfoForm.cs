using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib.Controls;
using EvlaTix.KMLib.Forms;
using MachineInfo = EvlaTix.KMLib.MachineInfo;

namespace EvlaTix.KMV.AdminFuncs
{
    /// <summary>
    /// The MES link settings: whether the machines' events are sent to the MES event hub, the hub's
    /// connection string and name, and the machines whose events are sent (checked in the list the
    /// caller's GetMcInfosFunc gives when the dialog opens). The caller sets the properties before and
    /// reads them after OK; an enabled link needs the connection string and the name.
    /// </summary>
    public class AtcEventHubInfoForm : KmDialogBase
    {
        private readonly CheckBox chkEnabled = new CheckBox { Name = "chkEnabled", AutoSize = true };
        private readonly TextBox txtConnectionString = new TextBox { Name = "txtConnectionString", Width = 560 };
        private readonly TextBox txtName = new TextBox { Name = "txtName", Width = 300 };
        private readonly CheckedListBox lstMcs = new CheckedListBox { Name = "lstMcs", Width = 560, Height = 260, CheckOnClick = true };
        private List<MachineInfo> Mcs = new List<MachineInfo>();

        public AtcEventHubInfoForm()
        {
            ClientSize = new System.Drawing.Size(800, 480);
            StartPosition = FormStartPosition.CenterParent;
            var table = new TableLayoutPanel { Dock = DockStyle.Top, AutoSize = true, ColumnCount = 2, Padding = new Padding(8) };
            foreach (var (no, ctl) in new (int, Control)[] { (1, chkEnabled), (2, txtConnectionString), (3, txtName), (4, lstMcs) })
            {
                table.Controls.Add(new Label { Text = ResStr(no), AutoSize = true, Anchor = AnchorStyles.Right | AnchorStyles.Top, Margin = new Padding(4, 8, 12, 4) });
                table.Controls.Add(ctl);
            }
            pnlMain.Controls.Add(table);
            var btnOk = new KmButton { Name = "btnOk", Text = "OK", Dock = DockStyle.Right, Width = 150 };
            var btnCancel = new KmButton { Name = "btnCancel", Text = ResStr(5), Dock = DockStyle.Right, Width = 150 };
            btnOk.Click += btnOk_Click;
            btnCancel.Click += (s, e) => { DialogResult = DialogResult.Cancel; Close(); };
            pnlMenu.Controls.Add(btnOk);
            pnlMenu.Controls.Add(btnCancel);
            if (Program.IsDesignMode) return;
            Gui.Init(this);
            ExInfo.UsageHistorySupport = true;
            Load += AtcEventHubInfoForm_Load;
        }

        /// <summary>Gives the machines the list offers (called when the dialog opens)</summary>
        public Func<List<MachineInfo>> GetMcInfosFunc { get; set; }
        public bool EventHubEnabled { get; set; }
        public string EventHubConnectionString { get; set; } = "";
        public string EventHubName { get; set; } = "";
        public List<string> TargetMcIdList { get; set; } = new List<string>();

        private void AtcEventHubInfoForm_Load(object sender, EventArgs e)
        {
            Mcs = GetMcInfosFunc?.Invoke() ?? new List<MachineInfo>();
            chkEnabled.Checked = EventHubEnabled;
            txtConnectionString.Text = EventHubConnectionString;
            txtName.Text = EventHubName;
            foreach (var mc in Mcs)
                lstMcs.Items.Add(mc.McId + "  " + mc.Name, TargetMcIdList.Contains(mc.McId));
        }

        private void btnOk_Click(object sender, EventArgs e)
        {
            try
            {
                // An enabled link needs where to send
                if (chkEnabled.Checked && (txtConnectionString.Text.Trim().Length == 0 || txtName.Text.Trim().Length == 0))
                    Program.ThrowException(ResStr(6));
                EventHubEnabled = chkEnabled.Checked;
                EventHubConnectionString = txtConnectionString.Text.Trim();
                EventHubName = txtName.Text.Trim();
                TargetMcIdList = lstMcs.CheckedIndices.Cast<int>().Select(i => Mcs[i].McId).ToList();
                DialogResult = DialogResult.OK;
                Close();
            }
            catch (Exception ex)
            {
                Program.ShowErrMsgBox(ex);
            }
        }

        private static string ResStr(int no) => Program.ResStr.Get(nameof(AtcEventHubInfoForm), no);
    }
}
