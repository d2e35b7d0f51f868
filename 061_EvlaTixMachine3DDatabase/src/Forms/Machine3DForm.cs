using System;
using System.Collections.Generic;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Controls;
using EvlaTix.KMLib.Forms;
using GalleVio.SqlServerModel;
using static EvlaTix.ViewerPluginBase.Program;

namespace EvlaTix.Machine3DDatabase.Forms
{
    /// <summary>
    /// The machines' 3D models, the screen the plug-in's menu item opens: one row per machine the user sees with the
    /// name of its model file (machine_3d data), a filter on the machine's name and place, the download of the
    /// selected machine's model and the Excel output of the list; the selected machine's model is drawn beside the list.
    /// </summary>
    public class Machine3DForm : MdiChildFormBase
    {
        readonly DataGridViewEx dgv = new DataGridViewEx { Dock = DockStyle.Fill, AllowUserToAddRows = false, ReadOnly = true, RowHeadersVisible = false, MultiSelect = false, SelectionMode = DataGridViewSelectionMode.FullRowSelect, AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill };
        readonly Label lblFilter = new Label { Location = new Point(8, 14), AutoSize = true };
        readonly TextBox txtFilter = new TextBox { Location = new Point(70, 11), Width = 180 };
        readonly KmButton btnDownload = new KmButton { Location = new Point(260, 8), Size = new Size(120, 30) };
        readonly KmButton btnExcel = new KmButton { Location = new Point(388, 8), Size = new Size(40, 30) };
        readonly Km3DViewpointLayout vpl3 = new Km3DViewpointLayout { Dock = DockStyle.Right, Width = 400 };

        public Machine3DForm()
        {
            Text = ViewerPlugin.ResStr.Get("ViewerPlugin", 1);
            Icon = Icon.FromHandle(Properties.Resources.setubi3d_64.GetHicon());
            ConfigPanelVisible = false;
            lblFilter.Text = ResStr(1);
            btnDownload.Text = ResStr(2);
            btnExcel.Image = Properties.Resources.Excel20;
            dgv.Columns.Add("Line", "Line");
            dgv.Columns.Add("Name", "Machine");
            dgv.Columns.Add("McType", "Model");
            dgv.Columns.Add("File", ResStr(3));
            pnlTool.Controls.AddRange(new Control[] { lblFilter, txtFilter, btnDownload, btnExcel });
            pnlMain.Controls.Add(dgv);
            pnlMain.Controls.Add(vpl3);

            txtFilter.TextChanged += (s, e) => DrawList();
            dgv.SelectionChanged += (s, e) => Skin.ExceptionMsg(Draw3DPreview);
            btnDownload.Click += (s, e) => Download();
            btnExcel.Click += (s, e) => Skin.ExceptionMsg(() => new Machine3DExcel(Machines, Models).Write(this));
            Reload();
        }

        public override string MenuId => ViewerPlugin.MenuId;

        /// <summary>The machines the user sees</summary>
        public List<MachineInfo> Machines { get; private set; } = new List<MachineInfo>();
        /// <summary>Their 3D model records</summary>
        public List<Machine3DData> Models { get; private set; } = new List<Machine3DData>();

        /// <summary>The machine of the selected row; null when none is selected</summary>
        public MachineInfo SelectedMachine => dgv.SelectedRows.Cast<DataGridViewRow>().FirstOrDefault()?.Tag as MachineInfo;

        public void Reload()
        {
            Machines = Viewer.MachineInfos.ToList();
            Models = Viewer.Service.ReadMachine3DDatas(Machines.Select(x => x.McId).ToList());
            DrawList();
        }

        /// <summary>The machines whose name, line or model holds the filter's text</summary>
        public IEnumerable<MachineInfo> FilteredMachines => Machines.Where(x =>
            txtFilter.Text.IsNullOrWhiteSpace() || new[] { x.Name, x.LineName, x.McType }.Any(s => (s ?? "").IndexOf(txtFilter.Text.Trim(), StringComparison.OrdinalIgnoreCase) >= 0));

        public string FilterText { get => txtFilter.Text; set => txtFilter.Text = value; }

        void DrawList()
        {
            dgv.Rows.Clear();
            foreach (var mc in FilteredMachines)
            {
                var i = dgv.Rows.Add(mc.LineName, mc.Name, mc.McType, Models.FirstOrDefault(x => x.McId == mc.McId)?.FileName ?? "");
                dgv.Rows[i].Tag = mc;
            }
        }

        /// <summary>Downloads the selected machine's model (the plug-in's DownloadMc3DData, as the viewer's screens call it)</summary>
        public void Download()
        {
            if (SelectedMachine == null)
            {
                MsgBox.Show(ResStr(4));
                return;
            }
            new ViewerPlugin().DownloadMc3DData(SelectedMachine.McId);
        }

        /// <summary>The model shown in the preview, as the STL or STEP it reads; null when the selected machine has none</summary>
        public byte[] PreviewData { get; private set; }

        /// <summary>Draws the selected machine's model: STEP as it is, a robot model converted to STL</summary>
        public void Draw3DPreview()
        {
            vpl3.ClearDrawData();
            PreviewData = null;
            var model = Models.FirstOrDefault(x => x.McId == SelectedMachine?.McId);
            if (model == null || !Machine3D.IsValidFile(model.FileName)) return;
            var file = Viewer.Service.DownloadMachine3DFile(model);
            if (!file.Info.Exists) return;
            PreviewData = Machine3D.FileToStream(file).ToArray();
            vpl3.Draw3DFile(new System.IO.MemoryStream(PreviewData), Machine3D.FileNameToFileType(model.FileName));
        }

        public void Select(string mcId)
        {
            foreach (DataGridViewRow row in dgv.Rows) row.Selected = (row.Tag as MachineInfo)?.McId == mcId;
        }

        private static string ResStr(int no) => ViewerPlugin.ResStr.Get("Machine3DForm", no);
    }
}
