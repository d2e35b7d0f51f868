using GalleVio;
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Windows.Forms;
using EvlaTix.KMLib.Forms;

namespace EvlaTix.KMLib.ToolRelated
{
    /// <summary>
    /// The tools of one machine path (PathNo of CurrentTools) in a grid, one row a tool; its menu writes them to Excel
    /// through ToolExportDelegate. ViewOnlyMode: the grid can't be edited.
    /// </summary>
    public class ToolsEditor : UserControl
    {
        readonly DataGridView dgvTools = new DataGridView
        {
            Dock = DockStyle.Fill, AllowUserToAddRows = false, AllowUserToDeleteRows = false, RowHeadersVisible = false,
            AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.AllCells, Name = "dgvTools",
        };
        readonly ToolStrip menu = new ToolStrip { Dock = DockStyle.Top, GripStyle = ToolStripGripStyle.Hidden };

        public ToolsEditor()
        {
            var export = new ToolStripButton("Excel") { Name = "tsbExport" };
            export.Click += (s, e) => ExportTools();
            menu.Items.Add(export);
            foreach (var title in new[] { "No.", "Name", "Category", "Diameter", "Length", "Cutting edges", "Model" })
                dgvTools.Columns.Add(title, title);
            dgvTools.CellValueChanged += (s, e) => CellToTool(e.RowIndex, e.ColumnIndex);
            Controls.Add(dgvTools);
            Controls.Add(menu);
        }

        /// <summary>Writes an edited cell back to its row's tool (the number and the category are not taken from the text, nor a size that is no number)</summary>
        void CellToTool(int row, int col)
        {
            if (row < 0 || !(dgvTools.Rows[row].Tag is Tool tool)) return;
            var text = dgvTools[col, row].Value?.ToString() ?? "";
            var number = double.TryParse(text, out var value);
            switch (col)
            {
                case 1: tool.Name = text; break;
                case 3 when number: tool.Dia = value; break;
                case 4 when number: tool.Length = value; break;
                case 5 when number: tool.CutterCount = (int)value; break;
                case 6: tool.ModelNo1 = text; break;
            }
        }

        /// <summary>The tools shown</summary>
        public Tools CurrentTools { get; set; }
        /// <summary>The machine of the tools</summary>
        public MachineInfo McInfo { get; set; }
        /// <summary>The machine path whose tools are shown</summary>
        public int PathNo { get; set; }
        public bool ViewOnlyMode { get => dgvTools.ReadOnly; set => dgvTools.ReadOnly = value; }
        public bool MenuVisible { get => menu.Visible; set => menu.Visible = value; }
        /// <summary>Writes the tools of a path to the Excel file: (file, tools, path)</summary>
        public Action<string, Tools, int> ToolExportDelegate { get; set; }

        // Set by the forms' designers; the view-only grid reads none of them
        public object BeginCellValue { get; set; }
        public List<double> CutDistList { get; set; }
        public EventHandler DgvDistCopyButtonClick { get; set; }
        public EventHandler DgvTypeButtonClick { get; set; }
        public bool EnabledUsedTools { get; set; }
        public bool HeaderCreated { get; set; }
        public bool IsViewer { get; set; }
        public bool PathChangeEnabled { get; set; }
        public Func<DataGridViewCell, bool> ValidateCells { get; set; }

        /// <summary>The tool of the grid's current row (null: none)</summary>
        public Tool SelectedTool => dgvTools.CurrentRow?.Tag as Tool;

        /// <summary>Fills the grid with the path's tools, their categories named from the catalogue</summary>
        public void Initialize(ToolInfos toolInfos)
        {
            dgvTools.Rows.Clear();
            foreach (var tool in (CurrentTools ?? new Tools()).GetPathTools(PathNo).Values)
            {
                var row = dgvTools.Rows.Add(tool.ToolNoStr, tool.Name, toolInfos?.FindCategory(tool.ToolCategory)?.GetName() ?? "",
                    tool.Dia, tool.Length, tool.CutterCount, tool.ModelNo1);
                dgvTools.Rows[row].Tag = tool;
            }
        }

        void ExportTools()
        {
            var path = KmSaveFileDialog.ShowAndOpen(FindForm(), "xlsx", $"Tools_{McInfo?.Name}.xlsx");
            if (string.IsNullOrEmpty(path)) return;
            ToolExportDelegate?.Invoke(path, CurrentTools, PathNo);
        }
    }
}
