/*
 * A modal dialog that lists tool names in a one-column grid and hands back the list as edited.
 * Show builds the form with the caller's names, one row each, and runs it with ShowDialog. The OK
 * button carries DialogResult.OK, and its Click handler gathers every non-empty cell into
 * ToolNames. Show returns that list on OK and null on any other result, so a caller can tell a
 * cancel from an empty list.
 */
using Ralvero.Common;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib.Controls;
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;

namespace EvlaTix.KMV.Forms
{
    /// <summary>ツール名選択画面</summary>
    public class ToolNameSelectForm : Form
    {
        private IContainer components = null;
        private Panel pnlOkCancel;
        private KmButton btnOk;
        private Panel panel1;
        private KmButton btnCancel;
        private Ralvero.Common.UI.PanelEx panelEx1;
        private KmDataGridView dgvToolName;
        private DataGridViewTextBoxColumn ToolNameColumn;

        /// <summary>工具名</summary>
        private List<string> ToolNames { get; set; }

        /// <summary>コンストラクタ</summary>
        /// <param name="selected"></param>
        public ToolNameSelectForm(List<string> selected)
        {
            // When selected is null the grid stays empty, but the font, Gui.Init and resource
            // captions are still applied.
            InitializeComponent();
            if (null == selected) selected = new List<string>();
            
            Gui.Init(this);
            this.ChangeFont();

            foreach (var toolName in selected)
            {
                // Rows.Add() returns the index of the new row, which is then used to fill its only
                // cell.
                var rowIndex = this.dgvToolName.Rows.Add();
                this.dgvToolName.Rows[rowIndex].Cells[0].Value = toolName;
            }

            // These captions come from the resource table under this form's name and replace the
            // designer placeholder texts.
            btnCancel.Text = ResStr(1);
            this.ToolNameColumn.HeaderText = ResStr(2);
            this.Text = ResStr(4);
        }

        private static string ResStr(int no)
        {
            return Program.ResStr.Get(nameof(ToolNameSelectForm), no);
        }

        #region イベントハンドラ
        private void btnOk_Click(object sender, EventArgs e)
        {
            // A fresh list is built on every click, so nothing from an earlier click is carried
            // over.
            this.ToolNames = new List<string>();

            foreach (DataGridViewRow row in this.dgvToolName.Rows)
            {
                // Null and empty cells are dropped by the check below, so blank rows never reach
                // the result, while the other rows keep their grid order.
                var toolName = (string)row.Cells[0].Value;
                if (toolName.IsNullOrEmpty().Not())
                {
                    this.ToolNames.Add(toolName);
                }
            }
        }
        #endregion

        public static List<string> Show(IWin32Window owner, List<string> selected)
        {
            using (var frm = new ToolNameSelectForm(selected))
            {
            frm.ShowDialog(owner);

            // Closing any other way than OK, such as with Cancel, gives null rather than an empty
            // list.
            if (frm.DialogResult != DialogResult.OK) return null;

            return frm.ToolNames;
            }
        }

        #region Windows フォーム デザイナによって生成されたコード
        /// <summary> 使用中のリソースをすべてクリーンアップします。</summary>
        /// <param name="disposing">マネージド リソースが破棄される場合 true、破棄されない場合は false です。</param>
        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        /// <summary>
        /// デザイナー サポートに必要なメソッドです。このメソッドの内容を
        /// コード エディターで変更しないでください。
        /// </summary>
        private void InitializeComponent()
        {
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(ToolNameSelectForm));
            this.pnlOkCancel = new System.Windows.Forms.Panel();
            this.btnOk = new EvlaTix.KMLib.Controls.KmButton();
            this.panel1 = new System.Windows.Forms.Panel();
            this.btnCancel = new EvlaTix.KMLib.Controls.KmButton();
            this.panelEx1 = new Ralvero.Common.UI.PanelEx();
            this.dgvToolName = new EvlaTix.KMLib.Controls.KmDataGridView();
            this.ToolNameColumn = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.pnlOkCancel.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.dgvToolName)).BeginInit();
            this.SuspendLayout();
            // 
            // pnlOkCancel
            // 
            this.pnlOkCancel.Controls.Add(this.btnOk);
            this.pnlOkCancel.Controls.Add(this.panel1);
            this.pnlOkCancel.Controls.Add(this.btnCancel);
            this.pnlOkCancel.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.pnlOkCancel.Location = new System.Drawing.Point(3, 572);
            this.pnlOkCancel.Margin = new System.Windows.Forms.Padding(4);
            this.pnlOkCancel.Name = "pnlOkCancel";
            this.pnlOkCancel.Size = new System.Drawing.Size(570, 40);
            this.pnlOkCancel.TabIndex = 3;
            // 
            // btnOk
            // 
            this.btnOk.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnOk.BackgroundImage")));
            this.btnOk.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnOk.BackgroundSize = 0;
            this.btnOk.DialogResult = System.Windows.Forms.DialogResult.OK;
            this.btnOk.DisabledImage = null;
            this.btnOk.Dock = System.Windows.Forms.DockStyle.Right;
            this.btnOk.EnabledImage = null;
            this.btnOk.FillColor = System.Drawing.Color.Transparent;
            this.btnOk.FillColor2 = System.Drawing.Color.Transparent;
            this.btnOk.Location = new System.Drawing.Point(267, 0);
            this.btnOk.Margin = new System.Windows.Forms.Padding(4);
            this.btnOk.Name = "btnOk";
            this.btnOk.Size = new System.Drawing.Size(150, 40);
            this.btnOk.Style = Ralvero.Common.UI.ButtonStyle.Normal;
            this.btnOk.TabIndex = 0;
            this.btnOk.Text = "OK";
            this.btnOk.UseVisualStyleBackColor = true;
            this.btnOk.Click += new System.EventHandler(this.btnOk_Click);
            // 
            // panel1
            // 
            this.panel1.Dock = System.Windows.Forms.DockStyle.Right;
            this.panel1.Location = new System.Drawing.Point(417, 0);
            this.panel1.Margin = new System.Windows.Forms.Padding(4);
            this.panel1.Name = "panel1";
            this.panel1.Size = new System.Drawing.Size(3, 40);
            this.panel1.TabIndex = 2;
            // 
            // btnCancel
            // 
            this.btnCancel.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnCancel.BackgroundImage")));
            this.btnCancel.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnCancel.BackgroundSize = 0;
            this.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel;
            this.btnCancel.DisabledImage = null;
            this.btnCancel.Dock = System.Windows.Forms.DockStyle.Right;
            this.btnCancel.EnabledImage = null;
            this.btnCancel.FillColor = System.Drawing.Color.Transparent;
            this.btnCancel.FillColor2 = System.Drawing.Color.Transparent;
            this.btnCancel.Location = new System.Drawing.Point(420, 0);
            this.btnCancel.Margin = new System.Windows.Forms.Padding(4);
            this.btnCancel.Name = "btnCancel";
            this.btnCancel.Size = new System.Drawing.Size(150, 40);
            this.btnCancel.Style = Ralvero.Common.UI.ButtonStyle.Normal;
            this.btnCancel.TabIndex = 1;
            this.btnCancel.Text = "||キャンセル||";
            this.btnCancel.UseVisualStyleBackColor = true;
            // 
            // panelEx1
            // 
            this.panelEx1.AutoScrollControlIntoView = true;
            this.panelEx1.BackColor = System.Drawing.Color.Transparent;
            this.panelEx1.BorderColor = System.Drawing.Color.Black;
            this.panelEx1.BorderStyle = System.Drawing.Drawing2D.DashStyle.Solid;
            this.panelEx1.BorderWidth = 0;
            this.panelEx1.Curvature = 0;
            this.panelEx1.Cutting = 0;
            this.panelEx1.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.panelEx1.FillColor = System.Drawing.Color.Transparent;
            this.panelEx1.FillColor2 = System.Drawing.Color.Transparent;
            this.panelEx1.FillColor2Position = 0.5F;
            this.panelEx1.FillColor3 = System.Drawing.Color.Empty;
            this.panelEx1.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal;
            this.panelEx1.Location = new System.Drawing.Point(3, 569);
            this.panelEx1.Margin = new System.Windows.Forms.Padding(4);
            this.panelEx1.MouseDownBackColor = System.Drawing.Color.Empty;
            this.panelEx1.MouseOverBackColor = System.Drawing.Color.Empty;
            this.panelEx1.MouseWheelEnabled = true;
            this.panelEx1.Name = "panelEx1";
            this.panelEx1.SeparatorColor = System.Drawing.SystemColors.ControlDark;
            this.panelEx1.SeparatorWidth = 1;
            this.panelEx1.ShowHSeparator = false;
            this.panelEx1.ShowVSeparator = false;
            this.panelEx1.Size = new System.Drawing.Size(570, 3);
            this.panelEx1.TabIndex = 4;
            this.panelEx1.UseCurvatureLeftBottom = true;
            this.panelEx1.UseCurvatureLeftTop = true;
            this.panelEx1.UseCurvatureRightBottom = true;
            this.panelEx1.UseCurvatureRightTop = true;
            this.panelEx1.UseCuttingLeftBottom = true;
            this.panelEx1.UseCuttingLeftTop = true;
            this.panelEx1.UseCuttingRightBottom = true;
            this.panelEx1.UseCuttingRightTop = true;
            // 
            // dgvToolName
            // 
            this.dgvToolName.AllowUserToResizeColumns = false;
            this.dgvToolName.AllowUserToResizeRows = false;
            this.dgvToolName.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill;
            this.dgvToolName.BorderColor = System.Drawing.SystemColors.ControlDarkDark;
            this.dgvToolName.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableWithoutHeaderText;
            this.dgvToolName.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
            this.dgvToolName.Columns.AddRange(new System.Windows.Forms.DataGridViewColumn[] {
            this.ToolNameColumn});
            this.dgvToolName.Dock = System.Windows.Forms.DockStyle.Fill;
            this.dgvToolName.DoubleBuffered = true;
            this.dgvToolName.HideSelection = false;
            this.dgvToolName.Location = new System.Drawing.Point(3, 3);
            this.dgvToolName.Name = "dgvToolName";
            this.dgvToolName.ReadOnlyCellSkip = false;
            this.dgvToolName.RowHeadersVisible = false;
            this.dgvToolName.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing;
            this.dgvToolName.RowTemplate.Height = 21;
            this.dgvToolName.ShowCellErrors = false;
            this.dgvToolName.ShowEditingIcon = false;
            this.dgvToolName.ShowRowErrors = false;
            this.dgvToolName.Size = new System.Drawing.Size(570, 566);
            this.dgvToolName.TabIndex = 5;
            this.dgvToolName.UseEditMenu = false;
            this.dgvToolName.VisualStyle = EvlaTix.KMLib.Controls.DataGridViewVisualStyle.Cell;
            // 
            // ToolNameColumn
            // 
            this.ToolNameColumn.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill;
            this.ToolNameColumn.HeaderText = "||工具名称||";
            this.ToolNameColumn.Name = "ToolNameColumn";
            this.ToolNameColumn.Resizable = System.Windows.Forms.DataGridViewTriState.False;
            this.ToolNameColumn.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            // 
            // ToolNameSelectForm
            // 
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
            this.ClientSize = new System.Drawing.Size(576, 615);
            this.ControlBox = false;
            this.Controls.Add(this.dgvToolName);
            this.Controls.Add(this.panelEx1);
            this.Controls.Add(this.pnlOkCancel);
            this.Font = new System.Drawing.Font("MS UI Gothic", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle;
            this.MaximizeBox = false;
            this.MinimizeBox = false;
            this.Name = "ToolNameSelectForm";
            this.Padding = new System.Windows.Forms.Padding(3);
            this.ShowInTaskbar = false;
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent;
            this.Text = "||検索工具名称入力||";
            this.pnlOkCancel.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.dgvToolName)).EndInit();
            this.ResumeLayout(false);

        }
        #endregion
    }
}
