/*
 * A user control that shows one tool's life state as a single-cell grid, with a label above it
 * giving the machine name. Init must run before Draw: it stores the sequence object and adds the
 * one bar-chart column that Draw later paints into. Draw asks the sequence for the machine info,
 * sizes one row to the grid, and hands the cell drawing to the sequence. A click on the grid is
 * passed on as ToolClicked.
 */
using System;
using System.Drawing;
using System.Drawing.Imaging;
using System.Windows.Forms;
using System.ComponentModel;
using System.Data.SqlClient;
using System.Data.Common;

using Ralvero.Common.UI;
using EvlaTix.KMLib;

using EvlaTix.KMLib.Controls;
using GalleVio;
using GalleVio.SqlServerModel;

namespace EvlaTix.ToolLifeMonitor.Forms
{
    /// <summary>
    /// 1本の工具の品質監視画面表示クラス
    /// </summary>
    internal class ToolItemView : UserControl
    {
        private IContainer components = null;
        private KmDataGridView dgv;
        private LabelEx lblMcInfo;

        /// <summary>
        /// It starts with an empty handler, so it can be raised without a null check even when
        /// nobody has subscribed.
        /// </summary>
        public event EventHandler ToolClicked = (e, x) => { };

        /// <summary>
        /// 表示位置特定用
        /// </summary>
        internal ToolLifeValueEditSeq Seq { get; set; } = new ToolLifeValueEditSeq();

        /// <summary>
        /// 工具単位品質管理情報
        /// </summary>
        internal ToolLife ToolLife { get; set; } = new ToolLife();

        DataGridViewVBarChartColumn ToolLifeColumn { get; set; } = new DataGridViewVBarChartColumn();

        public ToolItemView()
        {
            this.InitializeComponent();
        }

        public void Init(ToolLifeValueEditSeq seq)
        {
            this.Seq = seq;
            // This replaces the column built at field initialization; the sequence creates it from
            // this control and the given numbers.
            this.ToolLifeColumn = this.Seq.CreateVBarChartColumn(this, 0, 12, 115);
            this.ToolLifeColumn.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill;
            this.ToolLifeColumn.FillWeight = 1.0f;
            this.dgv.Columns.Add(this.ToolLifeColumn);
        }

        public void Draw()
        {
            var mi = this.Seq.GetMcInfo(this.ToolLife);

            this.lblMcInfo.Text = mi.Name;
            this.dgv.ColumnHeadersVisible = false;
            // A fixed count of one row gives Draw exactly one cell, at row 0 and column 0, to
            // paint.
            this.dgv.RowCount = 1;
            // The row is one pixel shorter than the grid, so the single row takes up the whole
            // visible area.
            this.dgv.Rows[0].Height = this.dgv.Height - 1;

            this.Seq.DrawToolLifeCell(this.dgv, 0, 0, this.ToolLife);
        }

        private void dgv_Click(object sender, EventArgs e)
        {
            this.ToolClicked(this, e);
        }

        protected override void Dispose(bool disposing)
        {
            if (disposing && (this.components != null))
            {
                this.components.Dispose();
            }
            base.Dispose(disposing);
        }

        private void InitializeComponent()
        {
            System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle1 = new System.Windows.Forms.DataGridViewCellStyle();
            Ralvero.Common.UI.DataGridViewMouseOverCellStyle dataGridViewMouseOverCellStyle1 = new Ralvero.Common.UI.DataGridViewMouseOverCellStyle();
            Ralvero.Common.UI.DataGridViewSortOption dataGridViewSortOption1 = new Ralvero.Common.UI.DataGridViewSortOption();
            this.dgv = new EvlaTix.KMLib.Controls.KmDataGridView();
            this.lblMcInfo = new Ralvero.Common.UI.LabelEx();
            ((System.ComponentModel.ISupportInitialize)(this.dgv)).BeginInit();
            this.SuspendLayout();
            // 
            // dgv
            // 
            this.dgv.AllowUserToAddRows = false;
            this.dgv.AllowUserToDeleteRows = false;
            this.dgv.AllowUserToResizeColumns = false;
            this.dgv.AllowUserToResizeRows = false;
            this.dgv.BorderColor = System.Drawing.SystemColors.ControlDarkDark;
            this.dgv.BorderStyle = System.Windows.Forms.BorderStyle.None;
            this.dgv.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableWithoutHeaderText;
            this.dgv.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
            dataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft;
            dataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Window;
            dataGridViewCellStyle1.Font = new System.Drawing.Font("MS UI Gothic", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            dataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.ControlText;
            dataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Window;
            dataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.ControlText;
            dataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.True;
            this.dgv.DefaultCellStyle = dataGridViewCellStyle1;
            this.dgv.Dock = System.Windows.Forms.DockStyle.Fill;
            this.dgv.DoubleBuffered = true;
            this.dgv.HideSelection = true;
            this.dgv.Location = new System.Drawing.Point(0, 24);
            dataGridViewMouseOverCellStyle1.BackColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle1.ColumnFrozenIgnore = false;
            dataGridViewMouseOverCellStyle1.ForeColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle1.RowFrozenIgnore = false;
            dataGridViewMouseOverCellStyle1.SelectionBackColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle1.SelectionForeColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle1.Target = Ralvero.Common.UI.DataGridViewMouseOverCellStyleTarget.Row;
            this.dgv.MouseOverCellStyle = dataGridViewMouseOverCellStyle1;
            this.dgv.Name = "dgv";
            this.dgv.ReadOnly = true;
            this.dgv.ReadOnlyCellSkip = false;
            this.dgv.RowHeadersVisible = false;
            this.dgv.RowTemplate.Height = 21;
            this.dgv.Size = new System.Drawing.Size(200, 76);
            dataGridViewSortOption1.ValueEmptyIsLast = false;
            this.dgv.SortOption = dataGridViewSortOption1;
            this.dgv.TabIndex = 1;
            this.dgv.UseEditMenu = false;
            this.dgv.VisualStyle = EvlaTix.KMLib.Controls.DataGridViewVisualStyle.Monitor;
            this.dgv.Click += new System.EventHandler(this.dgv_Click);
            // 
            // lblMcInfo
            // 
            this.lblMcInfo.AutoEllipsis = true;
            this.lblMcInfo.Dock = System.Windows.Forms.DockStyle.Top;
            this.lblMcInfo.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.lblMcInfo.ForeColor2 = System.Drawing.Color.Empty;
            this.lblMcInfo.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal;
            this.lblMcInfo.Location = new System.Drawing.Point(0, 0);
            this.lblMcInfo.Name = "lblMcInfo";
            this.lblMcInfo.Padding = new System.Windows.Forms.Padding(0, 0, 5, 0);
            this.lblMcInfo.ShadowColor = System.Drawing.Color.Empty;
            this.lblMcInfo.ShadowOffset = new System.Drawing.Point(4, 4);
            this.lblMcInfo.Size = new System.Drawing.Size(200, 24);
            this.lblMcInfo.TabIndex = 2;
            this.lblMcInfo.Text = "***";
            this.lblMcInfo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            this.lblMcInfo.WordWrap = false;
            // 
            // ToolItemView
            // 
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
            this.Controls.Add(this.dgv);
            this.Controls.Add(this.lblMcInfo);
            this.Name = "ToolItemView";
            this.Size = new System.Drawing.Size(200, 100);
            ((System.ComponentModel.ISupportInitialize)(this.dgv)).EndInit();
            this.ResumeLayout(false);
        }
    }
}
