using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;
using OfficeOpenXml;
using Ralvero.Common;
using Ralvero.Common.Data;
using EvlaTix.KMLib.Forms;
using EvlaTix.KMV.McInfoViews;
using GalleVio;

namespace EvlaTix.KMV.Forms
{
    /// <summary>
    /// The machine information screen: the machines asked for (all the user's when none) in KMVL's McInfoGrid, one row
    /// each. A row's menu opens the machine's using macro list and, for a welder, its welder information edit, stored
    /// on the server.
    /// </summary>
    public class McInfoViewForm : MdiChildFormBase
    {
        private readonly McInfoGrid Grid = new McInfoGrid { Name = "mcInfoGrid", Dock = DockStyle.Fill };
        private readonly McInfoSeq Seq = new McInfoSeq();
        private List<string> McIds = new List<string>();

        /// <summary>The grid is drawn (McInfoDataSearchSeq waits for it before copying the sheet)</summary>
        public bool ViewInitialized { get; private set; }

        public McInfoViewForm()
        {
            Text = ResStr(1);
            ConfigPanelVisible = false;
            ToolPanelVisible = false;
            pnlMain.Controls.Add(Grid);
            var dgv = Grid.Controls.OfType<DataGridView>().Single();
            var menu = new ContextMenuStrip { Name = "mnuMc" };
            var macro = new ToolStripMenuItem(ResStr(2)) { Name = "mnuUsingMacro" };
            var welder = new ToolStripMenuItem(ResStr(3)) { Name = "mnuWelder" };
            macro.Click += (s, e) => { if (SelectedInfo != null) UsingMacroListForm.Show(SelectedInfo); };
            welder.Click += (s, e) => { if (SelectedInfo != null) EditWelder(SelectedInfo); };
            menu.Items.AddRange(new ToolStripItem[] { macro, welder });
            menu.Opening += (s, e) =>
            {
                e.Cancel = SelectedInfo == null;
                welder.Enabled = SelectedInfo?.MajorType.IsWelderGroup() == true;
            };
            dgv.ContextMenuStrip = menu;
            dgv.CellMouseDown += (s, e) =>
            {
                if (e.Button == MouseButtons.Right && e.RowIndex >= 0) dgv.CurrentCell = dgv.Rows[e.RowIndex].Cells[Math.Max(0, e.ColumnIndex)];
            };
            if (Program.IsDesignMode) return;
            Load += (s, e) => Draw(McIds);
        }

        /// <summary>The machine of the current row</summary>
        private MachineInfoKey SelectedInfo =>
            (Grid.Controls.OfType<DataGridView>().Single().CurrentRow?.Tag as MachineInfoView.VisibleData)?.InfoKey;

        /// <summary>The machines shown when the form opens (none: all)</summary>
        public void SetMcIdList(List<string> mcIds) => McIds = (mcIds ?? new List<string>()).ToList();

        /// <summary>The machines of these ids (none: all the user's), read from the server</summary>
        public void Draw(List<string> mcIds)
        {
            SetMcIdList(mcIds);
            var keys = Seq.GetMcInfos().Where(x => McIds.Count == 0 || McIds.Contains(x.McId)).ToList();
            Grid.DgvInit();
            Grid.DrawDataGrid(keys.Select(x => new MachineInfoView.VisibleData { InfoKey = x }).ToList());
            ViewInitialized = true;
        }

        /// <summary>The grid's header and rows into the sheet</summary>
        public void WriteWorksheet(ExcelWorksheet sheet)
        {
            foreach (var (row, r) in Grid.GetDgvDataInfoList(true, false, true).Select((x, i) => (x, i + 1)))
                foreach (var (cell, c) in row.Select((x, i) => (x, i + 1)))
                {
                    sheet.Cells[r, c].Value = cell.Value;
                    if (cell.Format.IsNullOrEmpty().Not()) sheet.Cells[r, c].Style.Numberformat.Format = cell.Format;
                }
        }

        /// <summary>The welder's information edited and stored on the server, then the machines read again</summary>
        private void EditWelder(MachineInfoKey info)
        {
            using (var form = new WelderInfoEditForm())
            {
                form.Config.CopyFrom(info);
                if (form.ShowDialog(this) != DialogResult.OK) return;
                Skin.Progress(ResStr(4), () => Program.Service.UpdateWelderInfo(form.Config));
            }
            Draw(McIds);
        }

        internal static string ResStr(int no) => Program.ResStr.Get("MachineInfoViewForm", no);
    }
}
