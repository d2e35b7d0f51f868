using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;
using GalleVio;

namespace EvlaTix.KMV.Forms
{
    /// <summary>
    /// The approved PCs of the PC authentication settings, one row each (PC, user, company, dates,
    /// addresses). Where withdrawing is enabled, a row's button withdraws its approval: the key goes to
    /// the list handed to Init (the form sends it on OK) and the row shows it as withdrawn. A master user
    /// may withdraw any PC, other users only those approved by themselves.
    /// </summary>
    public class PcAuthenticationsViewCtrl : UserControl
    {
        private readonly DataGridView Grid = new DataGridView
        {
            Dock = DockStyle.Fill,
            AllowUserToAddRows = false,
            AllowUserToDeleteRows = false,
            ReadOnly = true,
            RowHeadersVisible = false,
            SelectionMode = DataGridViewSelectionMode.FullRowSelect,
            AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.AllCells,
        };
        private List<string> DeapproveKeys = new List<string>();

        /// <summary>Rows carry the withdraw button</summary>
        public bool DeapproveEnabled { get; set; } = true;

        /// <summary>The maintenance view: the authentication keys are shown as well</summary>
        public bool IsMaintenance { get; set; }

        public PcAuthenticationsViewCtrl()
        {
            Controls.Add(Grid);
            Grid.CellContentClick += Grid_CellContentClick;
        }

        /// <summary>Sets the list the withdrawn keys are added to</summary>
        public void Init(List<string> deapproveKeys)
        {
            DeapproveKeys = deapproveKeys;
        }

        /// <summary>Shows the PCs</summary>
        public void Draw(List<PcAuthenticationInfo> list, bool isMaster)
        {
            Grid.Columns.Clear();
            Grid.Rows.Clear();
            var columns = new List<(string, Func<IPcAuthenticationInfo, object>)>
            {
                (ResStr(1), x => x.PcName),
                (ResStr(2), x => x.OperationUser),
                (ResStr(3), x => x.PersonalName),
                (ResStr(4), x => x.UserCompanyName),
                (ResStr(5), x => x.Department),
                (ResStr(6), x => x.ApprovalDate),
                (ResStr(7), x => x.LastAccessDate),
                (ResStr(8), x => x.ClientIpAddress),
            };
            if (IsMaintenance) columns.Add((ResStr(9), x => x.AuthenticationKey));
            foreach (var (header, _) in columns)
                Grid.Columns.Add(new DataGridViewTextBoxColumn { HeaderText = header });
            if (DeapproveEnabled)
                Grid.Columns.Add(new DataGridViewButtonColumn { HeaderText = "", Name = "btnDeapprove" });

            var user = Program.Service.OperationUserName;
            foreach (var info in list.OfType<IPcAuthenticationInfo>())
            {
                var index = Grid.Rows.Add(columns.Select(x => x.Item2(info)).ToArray());
                var row = Grid.Rows[index];
                row.Tag = info;
                if (DeapproveEnabled)
                {
                    var cell = row.Cells["btnDeapprove"];
                    var may = isMaster || info.OperationUser == user;
                    cell.Value = DeapproveKeys.Contains(info.AuthenticationKey) ? ResStr(11) : may ? ResStr(10) : "";
                    cell.Tag = may;
                }
            }
        }

        private void Grid_CellContentClick(object sender, DataGridViewCellEventArgs e)
        {
            if (e.RowIndex < 0 || Grid.Columns[e.ColumnIndex].Name != "btnDeapprove") return;
            var cell = Grid.Rows[e.RowIndex].Cells[e.ColumnIndex];
            if (!(Grid.Rows[e.RowIndex].Tag is IPcAuthenticationInfo info) || !(cell.Tag is bool may) || !may) return;
            if (DeapproveKeys.Contains(info.AuthenticationKey)) return;
            DeapproveKeys.Add(info.AuthenticationKey);
            cell.Value = ResStr(11);
        }

        private static string ResStr(int no) => Program.ResStr.Get(nameof(PcAuthenticationsViewCtrl), no);
    }
}
