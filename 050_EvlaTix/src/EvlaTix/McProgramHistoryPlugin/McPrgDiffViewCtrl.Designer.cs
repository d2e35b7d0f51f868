using System.ComponentModel;
using System.Windows.Forms;
using Ralvero.Common.UI;
using EvlaTix.KMLib.Controls;

namespace EvlaTix.McProgramHistoryPlugin
{
    public partial class McPrgDiffViewCtrl : UserControl
    {
        private IContainer components = null;
        private KmDataGridView dgvPrgDiff;
        private Caption capPrgName;
        private DataGridViewTextBoxColumn clmBeforeRowNo;
        private DataGridViewTextBoxColumn clmBeforePrg;
        private DataGridViewTextBoxColumn clmAfterRowNo;
        private DataGridViewTextBoxColumn clmAfterPrg;
        private Panel panel1;

        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        private void InitializeComponent()
        {
            DataGridViewCellStyle dataGridViewCellStyle2 = new DataGridViewCellStyle();
            global::Ralvero.Common.UI.DataGridViewMouseOverCellStyle dataGridViewMouseOverCellStyle2 = new global::Ralvero.Common.UI.DataGridViewMouseOverCellStyle();
            global::Ralvero.Common.UI.DataGridViewSortOption dataGridViewSortOption2 = new global::Ralvero.Common.UI.DataGridViewSortOption();
            DataGridViewCellStyle dataGridViewCellStyle3 = new DataGridViewCellStyle();
            DataGridViewCellStyle dataGridViewCellStyle4 = new DataGridViewCellStyle();
            this.capPrgName = new Ralvero.Common.UI.Caption();
            this.dgvPrgDiff = new EvlaTix.KMLib.Controls.KmDataGridView();
            this.clmBeforeRowNo = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmBeforePrg = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmAfterRowNo = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmAfterPrg = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.panel1 = new System.Windows.Forms.Panel();
            ((System.ComponentModel.ISupportInitialize)(this.dgvPrgDiff)).BeginInit();
            this.SuspendLayout();
            // capPrgName
            this.capPrgName.CaptionBackColor = System.Drawing.SystemColors.WindowFrame;
            this.capPrgName.Dock = System.Windows.Forms.DockStyle.Top;
            this.capPrgName.Location = new System.Drawing.Point(0, 0);
            this.capPrgName.Margin = new System.Windows.Forms.Padding(4);
            this.capPrgName.Name = "capPrgName";
            this.capPrgName.Size = new System.Drawing.Size(664, 23);
            this.capPrgName.Style = Ralvero.Common.UI.CaptionStyle.TitleBackColor;
            this.capPrgName.TabIndex = 2;
            this.capPrgName.TabStop = false;
            this.capPrgName.Text = "O0001";
            // dgvPrgDiff
            this.dgvPrgDiff.AllowUserToAddRows = false;
            this.dgvPrgDiff.AllowUserToDeleteRows = false;
            this.dgvPrgDiff.AllowUserToResizeColumns = false;
            this.dgvPrgDiff.AllowUserToResizeRows = false;
            this.dgvPrgDiff.BorderColor = System.Drawing.SystemColors.ControlDarkDark;
            this.dgvPrgDiff.BorderStyle = System.Windows.Forms.BorderStyle.None;
            this.dgvPrgDiff.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableWithoutHeaderText;
            this.dgvPrgDiff.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
            this.dgvPrgDiff.ColumnHeadersVisible = false;
            this.dgvPrgDiff.Columns.AddRange(new System.Windows.Forms.DataGridViewColumn[] {
            this.clmBeforeRowNo,
            this.clmBeforePrg,
            this.clmAfterRowNo,
            this.clmAfterPrg});
            dataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft;
            dataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window;
            dataGridViewCellStyle2.Font = new System.Drawing.Font("MS UI Gothic", 11F);
            dataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText;
            dataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Window;
            dataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.ControlText;
            dataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.False;
            this.dgvPrgDiff.DefaultCellStyle = dataGridViewCellStyle2;
            this.dgvPrgDiff.Dock = System.Windows.Forms.DockStyle.Top;
            this.dgvPrgDiff.DoubleBuffered = true;
            this.dgvPrgDiff.HideSelection = false;
            this.dgvPrgDiff.Location = new System.Drawing.Point(0, 23);
            this.dgvPrgDiff.Margin = new System.Windows.Forms.Padding(4);
            dataGridViewMouseOverCellStyle2.BackColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle2.ColumnFrozenIgnore = false;
            dataGridViewMouseOverCellStyle2.ForeColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle2.RowFrozenIgnore = false;
            dataGridViewMouseOverCellStyle2.SelectionBackColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle2.SelectionForeColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle2.Target = Ralvero.Common.UI.DataGridViewMouseOverCellStyleTarget.None;
            this.dgvPrgDiff.MouseOverCellStyle = dataGridViewMouseOverCellStyle2;
            this.dgvPrgDiff.Name = "dgvPrgDiff";
            this.dgvPrgDiff.ReadOnly = true;
            this.dgvPrgDiff.ReadOnlyCellSkip = false;
            this.dgvPrgDiff.RowHeadersVisible = false;
            this.dgvPrgDiff.RowTemplate.Height = 23;
            this.dgvPrgDiff.ScrollBars = System.Windows.Forms.ScrollBars.Vertical;
            this.dgvPrgDiff.Size = new System.Drawing.Size(664, 431);
            dataGridViewSortOption2.ValueEmptyIsLast = false;
            this.dgvPrgDiff.SortOption = dataGridViewSortOption2;
            this.dgvPrgDiff.TabIndex = 1;
            this.dgvPrgDiff.UseEditMenu = false;
            this.dgvPrgDiff.VisualStyle = EvlaTix.KMLib.Controls.DataGridViewVisualStyle.Ixberia2015;
            // clmBeforeRowNo
            dataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight;
            this.clmBeforeRowNo.DefaultCellStyle = dataGridViewCellStyle3;
            this.clmBeforeRowNo.HeaderText = "clmBeforeRowNo";
            this.clmBeforeRowNo.MinimumWidth = 20;
            this.clmBeforeRowNo.Name = "clmBeforeRowNo";
            this.clmBeforeRowNo.ReadOnly = true;
            this.clmBeforeRowNo.Resizable = System.Windows.Forms.DataGridViewTriState.False;
            this.clmBeforeRowNo.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            this.clmBeforeRowNo.Width = 20;
            // clmBeforePrg
            this.clmBeforePrg.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill;
            this.clmBeforePrg.HeaderText = "clmBeforePrg";
            this.clmBeforePrg.Name = "clmBeforePrg";
            this.clmBeforePrg.ReadOnly = true;
            this.clmBeforePrg.Resizable = System.Windows.Forms.DataGridViewTriState.False;
            this.clmBeforePrg.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            // clmAfterRowNo
            dataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight;
            this.clmAfterRowNo.DefaultCellStyle = dataGridViewCellStyle4;
            this.clmAfterRowNo.HeaderText = "clmAfterRowNo";
            this.clmAfterRowNo.MinimumWidth = 20;
            this.clmAfterRowNo.Name = "clmAfterRowNo";
            this.clmAfterRowNo.ReadOnly = true;
            this.clmAfterRowNo.Resizable = System.Windows.Forms.DataGridViewTriState.False;
            this.clmAfterRowNo.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            this.clmAfterRowNo.Width = 20;
            // clmAfterPrg
            this.clmAfterPrg.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill;
            this.clmAfterPrg.HeaderText = "clmAfterPrg";
            this.clmAfterPrg.Name = "clmAfterPrg";
            this.clmAfterPrg.ReadOnly = true;
            this.clmAfterPrg.Resizable = System.Windows.Forms.DataGridViewTriState.False;
            this.clmAfterPrg.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            // panel1
            this.panel1.Dock = System.Windows.Forms.DockStyle.Top;
            this.panel1.Location = new System.Drawing.Point(0, 454);
            this.panel1.Name = "panel1";
            this.panel1.Size = new System.Drawing.Size(664, 20);
            this.panel1.TabIndex = 3;
            // McPrgDiffViewCtrl
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
            this.Controls.Add(this.panel1);
            this.Controls.Add(this.dgvPrgDiff);
            this.Controls.Add(this.capPrgName);
            this.Font = new System.Drawing.Font("MS UI Gothic", 11F);
            this.Margin = new System.Windows.Forms.Padding(4);
            this.Name = "McPrgDiffViewCtrl";
            this.Size = new System.Drawing.Size(664, 522);
            ((System.ComponentModel.ISupportInitialize)(this.dgvPrgDiff)).EndInit();
            this.ResumeLayout(false);
        }
    }
}
