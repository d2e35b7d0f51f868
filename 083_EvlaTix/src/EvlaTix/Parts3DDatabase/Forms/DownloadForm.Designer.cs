using System.Collections.Generic;
using GalleVio.SqlServerModel;
using EvlaTix.KMLib.Forms;
using EvlaTix.KMLib;
using Ralvero.Common.UI;
using GalleVio;
using EvlaTix.KMLib.Controls;
using GalleVio.Enums;
using Ralvero.Common.Data;
using EvlaTix.ViewerPluginBase;
using System;
using Ralvero.Common;
using System.Drawing;
using System.Windows.Forms;
using EvlaTix.KMLib.Km3D;

namespace EvlaTix.Parts3DDatabase.Forms
{
    public partial class DownloadForm
    {
        private System.ComponentModel.IContainer components;

        private EvlaTix.KMLib.Controls.KmButton btnClose;
        private EvlaTix.KMLib.Controls.KmButton btnDl;
        private System.Windows.Forms.Panel panel1;
        private KmDataGridView dgvDataList;
        private Caption caption1;
        private LinerPanel linerPanel1;
        private Label label1;
        private KmButton btnSelect;
        private TextBox txtSelectPartsNum;
        private Editor editor;
        private DataGridViewCheckBoxExColumn clmIsDl;
        private DataGridViewTextBoxColumn clmTag;
        private DataGridViewTextBoxColumn clmFileName;

        /// <summary>
        /// Clean up any resources being used.
        /// </summary>
        /// <param name="disposing">true if managed resources should be disposed; otherwise, false.</param>
        protected override void Dispose(bool disposing)
        {
            if (disposing && (this.components != null))
            {
                this.components.Dispose();
            }
            base.Dispose(disposing);
        }

        #region Windows Form Designer generated code

        /// <summary>
        /// Required method for Designer support - do not modify
        /// the contents of this method with the code editor.
        /// </summary>
        private void InitializeComponent()
        {
            this.components = new System.ComponentModel.Container();
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(DownloadForm));
            System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle18 = new System.Windows.Forms.DataGridViewCellStyle();
            Ralvero.Common.UI.DataGridViewMouseOverCellStyle dataGridViewMouseOverCellStyle6 = new Ralvero.Common.UI.DataGridViewMouseOverCellStyle();
            Ralvero.Common.UI.DataGridViewSortOption dataGridViewSortOption2 = new Ralvero.Common.UI.DataGridViewSortOption();
            this.btnClose = new EvlaTix.KMLib.Controls.KmButton();
            this.panel1 = new System.Windows.Forms.Panel();
            this.btnDl = new EvlaTix.KMLib.Controls.KmButton();
            this.linerPanel1 = new Ralvero.Common.UI.LinerPanel();
            this.btnSelect = new EvlaTix.KMLib.Controls.KmButton();
            this.txtSelectPartsNum = new System.Windows.Forms.TextBox();
            this.label1 = new System.Windows.Forms.Label();
            this.caption1 = new Ralvero.Common.UI.Caption();
            this.dgvDataList = new EvlaTix.KMLib.Controls.KmDataGridView();
            this.clmIsDl = new Ralvero.Common.UI.DataGridViewCheckBoxExColumn();
            this.clmTag = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmFileName = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.editor = new Ralvero.Common.UI.Editor(this.components);
            this.pnlMenu.SuspendLayout();
            this.pnlMain.SuspendLayout();
            this.linerPanel1.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.dgvDataList)).BeginInit();
            this.SuspendLayout();
            // 
            // pnlMenu
            // 
            this.pnlMenu.Controls.Add(this.btnDl);
            this.pnlMenu.Controls.Add(this.panel1);
            this.pnlMenu.Controls.Add(this.btnClose);
            this.pnlMenu.Location = new System.Drawing.Point(0, 384);
            this.pnlMenu.Size = new System.Drawing.Size(538, 40);
            // 
            // pnlMain
            // 
            this.pnlMain.Controls.Add(this.dgvDataList);
            this.pnlMain.Controls.Add(this.caption1);
            this.pnlMain.Controls.Add(this.linerPanel1);
            this.pnlMain.Size = new System.Drawing.Size(538, 376);
            // 
            // btnClose
            // 
            this.btnClose.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnClose.BackgroundImage")));
            this.btnClose.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnClose.BackgroundSize = 0;
            this.btnClose.DisabledImage = null;
            this.btnClose.Dock = System.Windows.Forms.DockStyle.Right;
            this.btnClose.EnabledImage = null;
            this.btnClose.FillColor = System.Drawing.Color.Transparent;
            this.btnClose.FillColor2 = System.Drawing.Color.Transparent;
            this.btnClose.Location = new System.Drawing.Point(416, 2);
            this.btnClose.Name = "btnClose";
            this.btnClose.Size = new System.Drawing.Size(120, 36);
            this.btnClose.Style = Ralvero.Common.UI.ButtonStyle.RoundedAll;
            this.btnClose.TabIndex = 0;
            this.btnClose.Text = "||キャンセル||";
            this.btnClose.UseVisualStyleBackColor = true;
            this.btnClose.Click += new System.EventHandler(this.btnClose_Click);
            // 
            // panel1
            // 
            this.panel1.Dock = System.Windows.Forms.DockStyle.Right;
            this.panel1.Location = new System.Drawing.Point(406, 2);
            this.panel1.Name = "panel1";
            this.panel1.Size = new System.Drawing.Size(10, 36);
            this.panel1.TabIndex = 1;
            // 
            // btnDl
            // 
            this.btnDl.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnDl.BackgroundImage")));
            this.btnDl.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnDl.BackgroundSize = 0;
            this.btnDl.DisabledImage = null;
            this.btnDl.Dock = System.Windows.Forms.DockStyle.Right;
            this.btnDl.EnabledImage = null;
            this.btnDl.FillColor = System.Drawing.Color.Transparent;
            this.btnDl.FillColor2 = System.Drawing.Color.Transparent;
            this.btnDl.Location = new System.Drawing.Point(286, 2);
            this.btnDl.Name = "btnDl";
            this.btnDl.Size = new System.Drawing.Size(120, 36);
            this.btnDl.Style = Ralvero.Common.UI.ButtonStyle.RoundedAll;
            this.btnDl.TabIndex = 2;
            this.btnDl.Text = "||ダウンロード||";
            this.btnDl.UseVisualStyleBackColor = true;
            this.btnDl.Click += new System.EventHandler(this.btnDl_Click);
            // 
            // linerPanel1
            // 
            this.linerPanel1.Controls.Add(this.btnSelect);
            this.linerPanel1.Controls.Add(this.txtSelectPartsNum);
            this.linerPanel1.Controls.Add(this.label1);
            this.linerPanel1.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel1.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel1.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel1.Header.Text = "";
            this.linerPanel1.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel1.Header.Visible = false;
            this.linerPanel1.Header.Width = 150;
            this.linerPanel1.Location = new System.Drawing.Point(0, 0);
            this.linerPanel1.Name = "linerPanel1";
            this.linerPanel1.Padding = new System.Windows.Forms.Padding(3);
            this.linerPanel1.Size = new System.Drawing.Size(538, 44);
            this.linerPanel1.TabIndex = 0;
            this.linerPanel1.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel1.UnderlineVisible = false;
            // 
            // btnSelect
            // 
            this.btnSelect.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnSelect.BackgroundImage")));
            this.btnSelect.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnSelect.BackgroundSize = 0;
            this.btnSelect.DisabledImage = null;
            this.btnSelect.EnabledImage = null;
            this.btnSelect.FillColor = System.Drawing.Color.Transparent;
            this.btnSelect.FillColor2 = System.Drawing.Color.Transparent;
            this.linerPanel1.SetHorizontalDock(this.btnSelect, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.btnSelect.Location = new System.Drawing.Point(460, 8);
            this.btnSelect.Name = "btnSelect";
            this.btnSelect.Size = new System.Drawing.Size(75, 28);
            this.btnSelect.Style = Ralvero.Common.UI.ButtonStyle.RoundedAll;
            this.btnSelect.TabIndex = 2;
            this.btnSelect.Text = "||選択||";
            this.btnSelect.UseVisualStyleBackColor = true;
            this.linerPanel1.SetVerticalDock(this.btnSelect, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            this.btnSelect.Click += new System.EventHandler(this.btnSelect_Click);
            // 
            // txtSelectPartsNum
            // 
            this.txtSelectPartsNum.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.linerPanel1.SetHorizontalDock(this.txtSelectPartsNum, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
            this.txtSelectPartsNum.Location = new System.Drawing.Point(103, 11);
            this.txtSelectPartsNum.Name = "txtSelectPartsNum";
            this.txtSelectPartsNum.ReadOnly = true;
            this.txtSelectPartsNum.Size = new System.Drawing.Size(357, 23);
            this.txtSelectPartsNum.TabIndex = 1;
            this.linerPanel1.SetVerticalDock(this.txtSelectPartsNum, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            // 
            // label1
            // 
            this.linerPanel1.SetHorizontalDock(this.label1, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.label1.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.label1.Location = new System.Drawing.Point(3, 3);
            this.label1.Name = "label1";
            this.label1.Size = new System.Drawing.Size(100, 38);
            this.label1.TabIndex = 0;
            this.label1.Text = "||品番||";
            this.label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel1.SetVerticalDock(this.label1, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // caption1
            // 
            this.caption1.CaptionBackColor = System.Drawing.Color.Empty;
            this.caption1.Dock = System.Windows.Forms.DockStyle.Top;
            this.caption1.Location = new System.Drawing.Point(0, 44);
            this.caption1.Name = "caption1";
            this.caption1.Size = new System.Drawing.Size(538, 32);
            this.caption1.Style = Ralvero.Common.UI.CaptionStyle.Normal;
            this.caption1.TabIndex = 1;
            this.caption1.TabStop = false;
            this.caption1.Text = "||取得対象データ||";
            // 
            // dgvDataList
            // 
            this.dgvDataList.AllowUserToAddRows = false;
            this.dgvDataList.AllowUserToDeleteRows = false;
            this.dgvDataList.AllowUserToResizeColumns = false;
            this.dgvDataList.AllowUserToResizeRows = false;
            this.dgvDataList.BorderColor = System.Drawing.SystemColors.ControlDarkDark;
            this.dgvDataList.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableWithoutHeaderText;
            this.dgvDataList.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
            this.dgvDataList.Columns.AddRange(new System.Windows.Forms.DataGridViewColumn[] {
            this.clmIsDl,
            this.clmTag,
            this.clmFileName});
            dataGridViewCellStyle18.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft;
            dataGridViewCellStyle18.BackColor = System.Drawing.SystemColors.Window;
            dataGridViewCellStyle18.Font = new System.Drawing.Font("MS UI Gothic", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            dataGridViewCellStyle18.ForeColor = System.Drawing.SystemColors.ControlText;
            dataGridViewCellStyle18.SelectionBackColor = System.Drawing.SystemColors.Window;
            dataGridViewCellStyle18.SelectionForeColor = System.Drawing.SystemColors.ControlText;
            dataGridViewCellStyle18.WrapMode = System.Windows.Forms.DataGridViewTriState.False;
            this.dgvDataList.DefaultCellStyle = dataGridViewCellStyle18;
            this.dgvDataList.Dock = System.Windows.Forms.DockStyle.Fill;

            this.dgvDataList.DoubleBuffered = true;
            this.dgvDataList.HideSelection = true;
            this.dgvDataList.Location = new System.Drawing.Point(0, 76);
            dataGridViewMouseOverCellStyle6.BackColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle6.ColumnFrozenIgnore = false;
            dataGridViewMouseOverCellStyle6.ForeColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle6.RowFrozenIgnore = false;
            dataGridViewMouseOverCellStyle6.SelectionBackColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle6.SelectionForeColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle6.Target = Ralvero.Common.UI.DataGridViewMouseOverCellStyleTarget.Default;
            this.dgvDataList.MouseOverCellStyle = dataGridViewMouseOverCellStyle6;
            this.dgvDataList.MultiSelect = false;
            this.dgvDataList.Name = "dgvDataList";
            this.dgvDataList.ReadOnlyCellSkip = false;
            this.dgvDataList.RowHeadersVisible = false;
            this.dgvDataList.RowTemplate.Height = 21;
            this.dgvDataList.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect;
            this.dgvDataList.Size = new System.Drawing.Size(538, 300);
            dataGridViewSortOption2.ValueEmptyIsLast = false;
            this.dgvDataList.SortOption = dataGridViewSortOption2;
            this.dgvDataList.TabIndex = 2;
            this.dgvDataList.UseEditMenu = false;
            this.dgvDataList.VisualStyle = EvlaTix.KMLib.Controls.DataGridViewVisualStyle.Normal;

            this.dgvDataList.CellValueChanged += new System.Windows.Forms.DataGridViewCellEventHandler(this.dgvDataList_CellValueChanged);
            // 
            // clmIsDl
            // 
            this.clmIsDl.HeaderText = "||ダウンロード||";
            this.clmIsDl.IsHideGlyphIfReadOnly = true;
            this.clmIsDl.Name = "clmIsDl";
            this.clmIsDl.Resizable = System.Windows.Forms.DataGridViewTriState.False;
            this.clmIsDl.Width = 120;
            // 
            // clmTag
            // 
            this.clmTag.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill;
            this.clmTag.FillWeight = 60F;
            this.clmTag.HeaderText = "||素材/完品||";
            this.clmTag.Name = "clmTag";
            this.clmTag.ReadOnly = true;
            this.clmTag.Resizable = System.Windows.Forms.DataGridViewTriState.False;
            this.clmTag.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            // 
            // clmFileName
            // 
            this.clmFileName.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill;
            this.clmFileName.HeaderText = "||ファイル名称||";
            this.clmFileName.Name = "clmFileName";
            this.clmFileName.ReadOnly = true;
            this.clmFileName.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            // 
            // editor
            // 
            this.editor.ConfigToCtl += new System.EventHandler(this.editor_ConfigToCtl);
            this.editor.CtlToConfig += new System.EventHandler(this.editor_CtlToConfig);
            // 
            // DownloadForm
            // 
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
            this.ClientSize = new System.Drawing.Size(538, 424);
            this.Name = "DownloadForm";
            this.Text = "||3Dデータダウンロード||";
            this.Load += new System.EventHandler(this.DownloadForm_Load);
            this.pnlMenu.ResumeLayout(false);
            this.pnlMain.ResumeLayout(false);
            this.linerPanel1.ResumeLayout(false);
            this.linerPanel1.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)(this.dgvDataList)).EndInit();
            this.ResumeLayout(false);
        }

        #endregion
    }
}
