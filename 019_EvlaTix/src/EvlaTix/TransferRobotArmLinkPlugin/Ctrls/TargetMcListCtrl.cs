/*
 * A one-column grid that lists the transfer robot under one caption row and the link machines
 * under a second caption row, so the user can pick a machine. Init fills the rows from the edit
 * sequence, styles the caption rows from a hidden caption control, then colours the machines whose
 * link config is enabled. Each machine row holds its machine id in the row Tag, and SelectedMcId
 * follows the selected row's Tag. Init must run before DrawLinkMcEnable, because that method
 * dereferences EditSeq.
 */
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Windows.Forms;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Controls;
using System.ComponentModel;
using EvlaTix.ViewerPluginBase;

namespace EvlaTix.TransferRobotArmLinkPlugin.Ctrls
{
    internal class TargetMcListCtrl : UserControl
    {
        private IContainer components;
        private Panel panel1;
        private KmDataGridView dgvMcList;
        private DataGridViewTextBoxColumn clmMcName;
        /// <summary>
        /// Hidden caption used only as a style template for the caption rows.
        /// </summary>
        private Caption capDummy;

        [Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        private InterMcLinkConfigEditSeq? EditSeq { get; set; }
        [Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public string SelectedMcId { get; set; } = "";

        /// <summary>
        /// Starts with an empty delegate, so raising the event needs no null check.
        /// </summary>
        public event EventHandler SelectionChanged = delegate { };

        public TargetMcListCtrl()
        {
            InitializeComponent();

            if (Program.IsDesignMode)
            {
                return;
            }

            KMLib.Controls.Gui.Init(this);

            ControlMixIn.RefreshTabIndex(this);
        }


        public void Init(InterMcLinkConfigEditSeq seq)
        {
            try
            {
                // Selection events fired while the rows are rebuilt are ignored, and the finally
                // block clears the flag even if building throws.
                Initializing = true;
                this.EditSeq = seq;

                var transferMcs = new List<MachineInfo>() { this.EditSeq.TransferRobot };
                var linkMcs = this.EditSeq.LinkMachineryList;
                // The two extra rows are the captions. For example, one robot and three link
                // machines give six rows: caption 0, robot 1, caption 2, machines 3 to 5.
                dgvMcList.RowCount = transferMcs.Count + linkMcs.Count + 2;

                int rowIndex = 0;
                rowIndex = SetDgvWithCaption(0, ResStr(11), transferMcs);
                rowIndex = SetDgvWithCaption(rowIndex, ResStr(10), linkMcs);

                DrawLinkMcEnable();

                // Runs while Initializing is still true, so this reset raises no SelectionChanged.
                dgvMcList.ClearSelection();
                this.SelectedMcId = "";
            }
            finally
            {
                Initializing = false;
            }
        }
        private bool Initializing { get; set; }

        /// <summary>
        /// Writes a caption row at rowIndex and the machines in the rows after it, then returns the
        /// next free index. A start of 2 with three machines returns 6.
        /// </summary>
        private int SetDgvWithCaption(int rowIndex, string caption, List<MachineInfo> mcs)
        {
            var drCapt = dgvMcList.Rows[rowIndex];
            drCapt.Height = capDummy.Height;
            drCapt.Cells[0].Style.ForeColor = capDummy.ForeColor;
            drCapt.Cells[0].Style.BackColor = capDummy.CaptionBackColor;
            drCapt.Cells[0].Style.SelectionForeColor = capDummy.ForeColor;
            drCapt.Cells[0].Style.SelectionBackColor = capDummy.CaptionBackColor;
            drCapt.Cells[0].Style.Font = capDummy.Font;
            drCapt.Cells[0].Value = caption;
            drCapt.Cells[0].ReadOnly = true;
            drCapt.Cells[0].Tag = null;
            rowIndex++;
            foreach (var (m, i) in mcs.AndIndex())
            {
                var drMc = dgvMcList.Rows[rowIndex + i];
                drMc.Cells[0].Value = m.Name;
                drMc.Tag = m.McId;
            }

            return rowIndex + mcs.Count;
        }

        /// <summary>
        /// Rows without an id are skipped. Enabled machines get LinkMcEnableColor with a matching
        /// fore colour, and the rest fall back to the row default, so the method can be called
        /// again after enable states change.
        /// </summary>
        public void DrawLinkMcEnable()
        {
            foreach (var dr in dgvMcList.Rows.ToList())
            {
                var cell = dr.Cells[0];
                var mcId = dr.TagOrDefault<string>();
                if (!mcId.IsNullOrEmpty())
                {
                    var mc = this.EditSeq!.EditLinkInfo.McConfigs.ValueOrDefault(mcId);
                    // A null config takes the default-colour branch.
                    if (mc?.IsEnable ?? false)
                    {
                        cell.Style.BackColor = ConfigEditCtrl.LinkMcEnableColor;
                        cell.Style.ForeColor = ColorMixIn.BackToFore(ConfigEditCtrl.LinkMcEnableColor);
                    }
                    else
                    {
                        cell.Style.BackColor = dr.DefaultCellStyle.BackColor;
                        cell.Style.ForeColor = dr.DefaultCellStyle.ForeColor;
                    }
                }
            }
        }

        private void dgvMcList_SelectionChanged(object sender, EventArgs e)
        {
            if (this.EditSeq is null || Initializing)
            {
                return;
            }

            // Clearing the selection empties the id but raises no event.
            if (dgvMcList.SelectedRows.Count <= 0)
            {
                this.SelectedMcId = "";
                return;
            }

            var row = dgvMcList.SelectedRows[0];
            var v = row.TagOrDefault<string>();
            // A row with an empty Tag gives an empty id, yet the event below is still raised.
            this.SelectedMcId = row.Index < 0 || v.IsNullOrEmpty() ? "" : v;

            this.SelectionChanged(this, new EventArgs());
        }

        private static string ResStr(int no) => ViewerPlugin.ResStr.Get("ConfigEditCtrl", no);

        protected override void Dispose(bool disposing)
        {
            if (disposing && components != null)
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        private void InitializeComponent()
        {
            var mouseOverCellStyle = new DataGridViewMouseOverCellStyle();
            var sortOption = new DataGridViewSortOption();
            this.panel1 = new Panel();
            this.dgvMcList = new KmDataGridView();
            this.clmMcName = new DataGridViewTextBoxColumn();
            this.capDummy = new Caption();
            this.panel1.SuspendLayout();
            ((ISupportInitialize)this.dgvMcList).BeginInit();
            this.SuspendLayout();
            // 
            // panel1
            // 
            this.panel1.Controls.Add(this.dgvMcList);
            this.panel1.Controls.Add(this.capDummy);
            this.panel1.Dock = DockStyle.Fill;
            this.panel1.Location = new Point(0, 0);
            this.panel1.Name = "panel1";
            this.panel1.Size = new Size(236, 690);
            this.panel1.TabIndex = 1;
            // 
            // dgvMcList
            // 
            this.dgvMcList.AllowUserToAddRows = false;
            this.dgvMcList.AllowUserToDeleteRows = false;
            this.dgvMcList.AllowUserToResizeColumns = false;
            this.dgvMcList.AllowUserToResizeRows = false;
            this.dgvMcList.BorderColor = SystemColors.ControlDarkDark;
            this.dgvMcList.BorderStyle = BorderStyle.None;
            this.dgvMcList.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText;
            this.dgvMcList.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.AutoSize;
            this.dgvMcList.ColumnHeadersVisible = false;
            this.dgvMcList.Columns.AddRange(new DataGridViewColumn[] { this.clmMcName });
            this.dgvMcList.Dock = DockStyle.Fill;
            this.dgvMcList.DoubleBuffered = true;
            this.dgvMcList.HideSelection = false;
            this.dgvMcList.Location = new Point(0, 30);
            mouseOverCellStyle.BackColor = Color.Empty;
            mouseOverCellStyle.ColumnFrozenIgnore = false;
            mouseOverCellStyle.ForeColor = Color.Empty;
            mouseOverCellStyle.RowFrozenIgnore = false;
            mouseOverCellStyle.SelectionBackColor = Color.Empty;
            mouseOverCellStyle.SelectionForeColor = Color.Empty;
            mouseOverCellStyle.Target = DataGridViewMouseOverCellStyleTarget.None;
            this.dgvMcList.MouseOverCellStyle = mouseOverCellStyle;
            this.dgvMcList.MultiSelect = false;
            this.dgvMcList.Name = "dgvMcList";
            this.dgvMcList.ReadOnlyCellSkip = false;
            this.dgvMcList.RowHeadersVisible = false;
            this.dgvMcList.RowTemplate.Height = 25;
            this.dgvMcList.SelectionMode = DataGridViewSelectionMode.FullRowSelect;
            this.dgvMcList.Size = new Size(236, 660);
            sortOption.ValueEmptyIsLast = false;
            this.dgvMcList.SortOption = sortOption;
            this.dgvMcList.TabIndex = 3;
            this.dgvMcList.UseEditMenu = false;
            this.dgvMcList.VisualStyle = DataGridViewVisualStyle.List;
            this.dgvMcList.SelectionChanged += new EventHandler(this.dgvMcList_SelectionChanged);
            // 
            // clmMcName
            // 
            this.clmMcName.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill;
            this.clmMcName.HeaderText = "Column1";
            this.clmMcName.Name = "clmMcName";
            this.clmMcName.ReadOnly = true;
            this.clmMcName.Resizable = DataGridViewTriState.False;
            this.clmMcName.SortMode = DataGridViewColumnSortMode.NotSortable;
            // 
            // capDummy
            // 
            this.capDummy.CaptionBackColor = Color.Empty;
            this.capDummy.Dock = DockStyle.Top;
            this.capDummy.Location = new Point(0, 0);
            this.capDummy.Name = "capDummy";
            this.capDummy.Size = new Size(236, 30);
            this.capDummy.Style = CaptionStyle.Sub;
            this.capDummy.TabIndex = 4;
            this.capDummy.TabStop = false;
            this.capDummy.Text = "dummy";
            this.capDummy.Visible = false;
            // 
            // TargetMcListCtrl
            // 
            this.AutoScaleMode = AutoScaleMode.None;
            this.Controls.Add(this.panel1);
            this.Name = "TargetMcListCtrl";
            this.Size = new Size(236, 690);
            this.panel1.ResumeLayout(false);
            ((ISupportInitialize)this.dgvMcList).EndInit();
            this.ResumeLayout(false);
        }
    }
}
