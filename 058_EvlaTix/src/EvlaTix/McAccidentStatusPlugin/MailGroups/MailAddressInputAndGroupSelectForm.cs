using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;
using EvlaTix.KMLib.Controls;
using EvlaTix.KMLib.Forms;
using EvlaTix.McAccidentStatusPlugin;
using GalleVio.SqlServerModel;
using Ralvero.Common.Data;
using Ralvero.Common.UI;

namespace EvlaTix.KMLib.MailGroups
{
    /// <summary>Adds mail recipients: addresses typed one a line, and mail groups ticked</summary>
    public class MailAddressInputAndGroupSelectForm : KmDialogBase
    {
        readonly TextBox txtAddresses = new TextBox { Name = "txtAddresses", Dock = DockStyle.Top, Height = 100, Multiline = true };
        readonly CheckedListBox lstGroups = new CheckedListBox { Name = "lstGroups", Dock = DockStyle.Fill, CheckOnClick = true, DisplayMember = nameof(MailGroupInfo.GroupName) };
        readonly KmButton btnOk = new KmButton { Name = "btnOk", Dock = DockStyle.Right, Width = 120 };
        readonly KmButton btnCancel = new KmButton { Name = "btnCancel", Dock = DockStyle.Right, Width = 120 };
        readonly List<string> Existing;

        /// <summary>The addresses typed that were not yet recipients</summary>
        public List<string> InputAddresses { get; private set; } = new List<string>();
        /// <summary>The ids of the groups ticked</summary>
        public List<string> SelectedGroupIds { get; private set; } = new List<string>();

        /// <param name="addresses">the addresses already recipients</param>
        /// <param name="groups">the groups offered</param>
        public MailAddressInputAndGroupSelectForm(List<string> addresses, List<MailGroupInfo> groups)
        {
            Existing = addresses;
            Width = 480;
            Height = 420;
            var lblAddresses = new Label { Dock = DockStyle.Top, Height = 24, Text = ResStr(1) };
            var lblGroups = new Label { Dock = DockStyle.Top, Height = 24, Text = ResStr(2) };
            pnlMain.Controls.AddRange(new Control[] { lstGroups, lblGroups, txtAddresses, lblAddresses });
            pnlMenu.Controls.AddRange(new Control[] { btnCancel, btnOk });
            lstGroups.Items.AddRange(groups.Cast<object>().ToArray());
            Text = ResStr(3);
            btnOk.Text = ResStr(4);
            btnCancel.Text = ResStr(5);
            btnOk.Click += (_, __) =>
            {
                InputAddresses = txtAddresses.Text.SplitCRLF().ToList(x => x.Trim()).RemoveNullOrWhiteSpace()
                    .Distinct().Where(x => !Existing.Contains(x)).ToList();
                SelectedGroupIds = lstGroups.CheckedItems.Cast<MailGroupInfo>().ToList(x => x.Id);
                DialogResult = DialogResult.OK;
            };
            btnCancel.Click += (_, __) => DialogResult = DialogResult.Cancel;
            this.ChangeFont();
            Gui.Init(this);
        }

        static string ResStr(int no) => ViewerPlugin.ResStr.Get(nameof(MailAddressInputAndGroupSelectForm), no);
    }
}
