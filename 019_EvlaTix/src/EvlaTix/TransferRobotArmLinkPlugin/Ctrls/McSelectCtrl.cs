using System;
using System.Linq;
using System.Windows.Forms;
using EvlaTix.KMLib;
using Ralvero.Common.Data;
using Ralvero.Common;

namespace EvlaTix.TransferRobotArmLinkPlugin.Ctrls
{
    /// <summary>The edit's first page: the link's robot and the machines it serves (those no other link holds); Next goes to ConfigEditCtrl</summary>
    internal class McSelectCtrl : NavigationBase
    {
        readonly ComboBox cmbRobot = new ComboBox { Name = "cmbRobot", Dock = DockStyle.Top, DropDownStyle = ComboBoxStyle.DropDownList, DisplayMember = nameof(MachineInfo.Name) };
        readonly CheckedListBox lstMcs = new CheckedListBox { Name = "lstMcs", Dock = DockStyle.Fill, CheckOnClick = true, DisplayMember = nameof(MachineInfo.Name) };
        readonly Button btnNext = new Button { Name = "btnNext", Dock = DockStyle.Bottom, Text = ResStr(1) };
        readonly Button btnCancel = new Button { Name = "btnCancel", Dock = DockStyle.Bottom, Text = ResStr(2) };

        public McSelectCtrl()
        {
            pnlMain.Controls.AddRange(new Control[] { lstMcs, cmbRobot, btnCancel, btnNext });
            Load += (s, e) =>
            {
                var id = EditSeq.EditLinkInfoSrc.Id;
                cmbRobot.Items.AddRange(Seq.GetSelectableRobots(id).ToArray());
                cmbRobot.SelectedItem = cmbRobot.Items.Cast<MachineInfo>().FirstOrDefault(x => x.McId == EditSeq.TransferRobot?.McId);
                foreach (var mc in Seq.GetSelectableMcs(id))
                    lstMcs.Items.Add(mc, EditSeq.LinkMachineryList.Any(x => x.McId == mc.McId));
            };
            btnNext.Click += (s, e) => GoForward();
            btnCancel.Click += (s, e) => Seq.EditCancel(EditSeq.IsNew);
        }

        public override bool CanUseNextButton => cmbRobot.SelectedItem != null && lstMcs.CheckedItems.Count > 0;

        public override void GoForward()
        {
            if (CanUseNextButton.Not()) return;
            EditSeq.TransferRobot = (MachineInfo)cmbRobot.SelectedItem;
            EditSeq.LinkMachineryList = lstMcs.CheckedItems.Cast<MachineInfo>().ToList();
            EditSeq.ValidateMcConfigs();
            NavigationFrame.Navigate(new ConfigEditCtrl { Seq = Seq, EditSeq = EditSeq, Dock = DockStyle.Fill });
        }

        static string ResStr(int no) => ViewerPlugin.ResStr.Get(nameof(McSelectCtrl), no);
    }
}
