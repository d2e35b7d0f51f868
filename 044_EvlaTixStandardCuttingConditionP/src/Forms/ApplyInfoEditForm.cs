using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib.Controls;
using EvlaTix.KMLib.Forms;
using GalleVio;
using GalleVio.SqlServerModel;

namespace EvlaTix.StandardCuttingConditionPlugin.Forms
{
    /// <summary>
    /// Edits where one data attribute's standard cutting conditions come from: the users of the attribute's
    /// related users (ApplyInfo.RelatedUsers) chosen for priority 1 to 3. OK gives the edited copy in
    /// EditedApplyInfo; ApplyInfo itself is left unchanged.
    /// </summary>
    internal class ApplyInfoEditForm : KmDialogBase
    {
        public StandardCCApplyInfo ApplyInfo { get; set; }

        public List<DataAttributeInfo> AttInfos { get; set; } = new List<DataAttributeInfo>();

        public StandardCCApplyInfo EditedApplyInfo { get; private set; }

        private readonly Label lblAttribute = new Label { AutoSize = true };
        private readonly ComboBox[] cmbPriorities = Enumerable.Range(0, 3).Select(_ => new ComboBox { DropDownStyle = ComboBoxStyle.DropDownList, Width = 260 }).ToArray();
        private readonly KmButton btnOk = new KmButton { Width = 100 };
        private readonly KmButton btnCancel = new KmButton { Width = 100 };

        public ApplyInfoEditForm()
        {
            Text = ResStr(1);
            ClientSize = new System.Drawing.Size(420, 250);
            StartPosition = FormStartPosition.CenterParent;
            var table = new TableLayoutPanel { Dock = DockStyle.Fill, ColumnCount = 2, Padding = new Padding(10) };
            table.Controls.Add(new Label { Text = ResStr(12), AutoSize = true }, 0, 0);
            table.SetColumnSpan(table.GetControlFromPosition(0, 0), 2);
            table.Controls.Add(new Label { Text = ResStr(2), AutoSize = true }, 0, 1);
            table.Controls.Add(lblAttribute, 1, 1);
            for (var i = 0; i < cmbPriorities.Length; i++)
            {
                table.Controls.Add(new Label { Text = ResStr(3 + i), AutoSize = true }, 0, 2 + i);
                table.Controls.Add(cmbPriorities[i], 1, 2 + i);
            }
            btnOk.Text = ResStr(6);
            btnCancel.Text = ResStr(7);
            btnOk.Click += btnOk_Click;
            btnCancel.Click += (s, e) => { DialogResult = DialogResult.Cancel; Close(); };
            var buttons = new FlowLayoutPanel { Dock = DockStyle.Bottom, Height = 40, FlowDirection = FlowDirection.RightToLeft };
            buttons.Controls.Add(btnCancel);
            buttons.Controls.Add(btnOk);
            pnlMain.Controls.Add(table);
            pnlMain.Controls.Add(buttons);
            AcceptButton = btnOk;
            CancelButton = btnCancel;
            Load += ApplyInfoEditForm_Load;
        }

        /// <summary>The choices: no user, then each related user as "user (company)"</summary>
        private List<string> Users => ApplyInfo.RelatedUsers.Keys.OrderBy(x => x).ToList();

        private void ApplyInfoEditForm_Load(object sender, EventArgs e)
        {
            var att = AttInfos?.FirstOrDefault(x => x.ID == ApplyInfo.DataAttributeId);
            lblAttribute.Text = ApplyInfo.DataAttributeId == 0 ? ResStr(8) : att?.Name ?? ApplyInfo.AttributeName;
            var names = new[] { ApplyInfo.Priority1UserName, ApplyInfo.Priority2UserName, ApplyInfo.Priority3UserName };
            for (var i = 0; i < cmbPriorities.Length; i++)
            {
                cmbPriorities[i].Items.Add(ResStr(11));
                cmbPriorities[i].Items.AddRange(Users.Select(x => (object)ResStr(13).FormatStr(x, ApplyInfo.RelatedUsers[x])).ToArray());
                var index = Users.FindIndex(x => x.EqualsIgnoreCase(names[i] ?? ""));
                cmbPriorities[i].SelectedIndex = index + 1;
            }
        }

        /// <summary>The user chosen for the priority (empty for none)</summary>
        private string SelectedUser(int priority)
        {
            var index = cmbPriorities[priority].SelectedIndex;
            return index <= 0 ? "" : Users[index - 1];
        }

        private void btnOk_Click(object sender, EventArgs e)
        {
            var users = Enumerable.Range(0, cmbPriorities.Length).Select(SelectedUser).ToList();
            var chosen = users.Where(x => x.Length > 0).ToList();
            if (chosen.Distinct(StringComparer.OrdinalIgnoreCase).Count() != chosen.Count)
            {
                MsgBox.Show(ResStr(9), ResStr(10));
                return;
            }
            // A lower priority needs the higher ones set: the users stand in the order of their priority
            if (users.SkipWhile(x => x.Length > 0).Any(x => x.Length > 0))
            {
                MsgBox.Show(ResStr(14), ResStr(10));
                return;
            }
            EditedApplyInfo = new StandardCCApplyInfo
            {
                DataAttributeId = ApplyInfo.DataAttributeId,
                AttributeName = ApplyInfo.AttributeName,
                AttIsAdmin = ApplyInfo.AttIsAdmin,
                Priority1UserName = users[0],
                Priority2UserName = users[1],
                Priority3UserName = users[2],
                RelatedUsers = new Dictionary<string, string>(ApplyInfo.RelatedUsers),
            };
            DialogResult = DialogResult.OK;
            Close();
        }

        private static string ResStr(int no) => ViewerPlugin.ResStr.Get(nameof(ApplyInfoEditForm), no);
    }
}
