using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;
using EvlaTix.KMLib.Controls;
using EvlaTix.KMLib.Forms;
using EvlaTix.ViewerPluginBase;
using GalleVio.SqlServerModel;
using Ralvero.Common.Data;
using Ralvero.Common.UI;

namespace EvlaTix.McAccidentStatusPlugin.Forms
{
    /// <summary>Picks the staff list whose names the work-hours form offers; a list is added or edited in McAccident2StaffListEditForm</summary>
    public class McAccident2StaffListForm : KmDialogBase
    {
        readonly ListBox lstLists = new ListBox { Name = "lstLists", Dock = DockStyle.Fill, DisplayMember = nameof(McAccident2StaffList.Name) };
        readonly KmButton btnNew = new KmButton { Name = "btnNew", Dock = DockStyle.Left, Width = 120 };
        readonly KmButton btnEdit = new KmButton { Name = "btnEdit", Dock = DockStyle.Left, Width = 120 };
        readonly KmButton btnOk = new KmButton { Name = "btnOk", Dock = DockStyle.Right, Width = 120 };
        readonly KmButton btnCancel = new KmButton { Name = "btnCancel", Dock = DockStyle.Right, Width = 120 };

        /// <summary>The id of the list chosen (blank: none)</summary>
        public string SelectedId { get; set; } = "";

        public McAccident2StaffListForm()
        {
            Width = 420;
            Height = 400;
            pnlMain.Controls.Add(lstLists);
            pnlMenu.Controls.AddRange(new Control[] { btnEdit, btnNew, btnCancel, btnOk });
            Text = ResStr(1);
            btnNew.Text = ResStr(2);
            btnEdit.Text = ResStr(3);
            btnOk.Text = ResStr(4);
            btnCancel.Text = ResStr(5);
            btnNew.Click += (_, __) => Edit(new McAccident2StaffList());
            btnEdit.Click += (_, __) => { if (lstLists.SelectedItem is McAccident2StaffList x) Edit(x); };
            btnOk.Click += (_, __) =>
            {
                SelectedId = (lstLists.SelectedItem as McAccident2StaffList)?.Id ?? "";
                DialogResult = DialogResult.OK;
            };
            btnCancel.Click += (_, __) => DialogResult = DialogResult.Cancel;
            this.ChangeFont();
            Gui.Init(this);
        }

        /// <summary>Lists the server's staff lists, the chosen one selected</summary>
        public void Init()
        {
            var lists = Skin.Progress(ResStr(6), () => Program.Viewer.Service.GetAllMcAccident2StaffList());
            lstLists.Items.Clear();
            lstLists.Items.AddRange(lists.Cast<object>().ToArray());
            lstLists.SelectedItem = lists.Find(x => x.Id == SelectedId);
        }

        void Edit(McAccident2StaffList list)
        {
            var form = new McAccident2StaffListEditForm();
            form.Init(list);
            if (form.ShowDialogAndDispose(this).IsOk().Not()) return;
            Init();
        }

        static string ResStr(int no) => ViewerPlugin.ResStr.Get(nameof(McAccident2StaffListForm), no);
    }
}
