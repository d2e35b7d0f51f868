using System;
using System.Linq;
using System.Windows.Forms;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib.Controls;
using EvlaTix.KMLib.Forms;

namespace EvlaTix.KMV.AdminFuncs
{
    /// <summary>
    /// The machinery information of the administrator functions: every machine of the user's company,
    /// disabled ones too, as the server holds it (id, name, place, line, kind, type, disabled), read
    /// from the server when the dialog opens.
    /// </summary>
    public class McInfoViewDialogForm : KmDialogBase
    {
        private readonly DataGridView Grid = new DataGridView
        {
            Name = "grdMcInfo",
            Dock = DockStyle.Fill,
            ReadOnly = true,
            AllowUserToAddRows = false,
            AllowUserToDeleteRows = false,
            RowHeadersVisible = false,
            SelectionMode = DataGridViewSelectionMode.FullRowSelect,
            AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.AllCells,
        };

        public McInfoViewDialogForm()
        {
            Text = ResStr(1);
            ClientSize = new System.Drawing.Size(900, 500);
            StartPosition = FormStartPosition.CenterParent;
            pnlMain.Controls.Add(Grid);
            var btnClose = new KmButton { Name = "btnClose", Text = ResStr(2), Dock = DockStyle.Right, Width = 150 };
            btnClose.Click += (s, e) => Close();
            pnlMenu.Controls.Add(btnClose);
            if (Program.IsDesignMode) return;
            Gui.Init(this);
            ExInfo.UsageHistorySupport = true;
            Load += McInfoViewDialogForm_Load;
        }

        private void McInfoViewDialogForm_Load(object sender, EventArgs e)
        {
            var mcs = Skin.Progress(ResStr(3), () => Program.Service.GetMcInfos(true, false));
            foreach (var no in Enumerable.Range(4, 10))
                Grid.Columns.Add("clm" + no, ResStr(no));
            foreach (var mc in mcs.OrderBy(x => x.McId))
                Grid.Rows.Add(mc.McId, mc.Name, mc.Country, mc.Company, mc.Factory, mc.Building, mc.LineName,
                    mc.MajorType.ToString(), mc.McType, mc.IsDisable ? ResStr(14) : "");
        }

        private static string ResStr(int no) => Program.ResStr.Get(nameof(McInfoViewDialogForm), no);
    }
}
