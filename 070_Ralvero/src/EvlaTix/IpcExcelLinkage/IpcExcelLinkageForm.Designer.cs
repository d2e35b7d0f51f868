using System;
using System.Windows.Forms;

using Ralvero.Common.UI;

using EvlaTix.IpcExcelLinkage.Properties;
using EvlaTix.KMLib.Controls;

namespace EvlaTix.IpcExcelLinkage
{
    public partial class IpcExcelLinkageForm
    {
        private void InitializeComponentPart3()
        {
            System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle2 = new System.Windows.Forms.DataGridViewCellStyle();
            System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle3 = new System.Windows.Forms.DataGridViewCellStyle();
            Ralvero.Common.UI.DataGridViewMouseOverCellStyle dataGridViewMouseOverCellStyle1 = new Ralvero.Common.UI.DataGridViewMouseOverCellStyle();
            Ralvero.Common.UI.DataGridViewSortOption dataGridViewSortOption1 = new Ralvero.Common.UI.DataGridViewSortOption();
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(IpcExcelLinkageForm));
            this.pnlPaddingLubrication2.MouseWheelEnabled = true;
            this.pnlPaddingLubrication2.Name = "pnlPaddingLubrication2";
            this.pnlPaddingLubrication2.SeparatorColor = System.Drawing.SystemColors.ControlDark;
            this.pnlPaddingLubrication2.SeparatorWidth = 1;
            this.pnlPaddingLubrication2.ShowHSeparator = true;
            this.pnlPaddingLubrication2.ShowVSeparator = false;
            this.pnlPaddingLubrication2.Size = new System.Drawing.Size(164, 32);
            this.pnlPaddingLubrication2.TabIndex = 5;
            this.pnlPaddingLubrication2.UseCurvatureLeftBottom = true;
            this.pnlPaddingLubrication2.UseCurvatureLeftTop = true;
            this.pnlPaddingLubrication2.UseCurvatureRightBottom = true;
            this.pnlPaddingLubrication2.UseCurvatureRightTop = true;
            this.pnlPaddingLubrication2.UseCuttingLeftBottom = true;
            this.pnlPaddingLubrication2.UseCuttingLeftTop = true;
            this.pnlPaddingLubrication2.UseCuttingRightBottom = true;
            this.pnlPaddingLubrication2.UseCuttingRightTop = true;
            // 
            // checkLubricationSelect
            // 
            this.checkLubricationSelect.AutoSize = true;
            this.checkLubricationSelect.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("checkLubricationSelect.BackgroundImage")));
            this.checkLubricationSelect.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.checkLubricationSelect.Dock = DockStyle.Left;
            this.checkLubricationSelect.FillColor = System.Drawing.Color.Transparent;
            this.checkLubricationSelect.FillColor2 = System.Drawing.Color.Transparent;
            this.checkLubricationSelect.Location = new System.Drawing.Point(0, 0);
            this.checkLubricationSelect.Margin = new System.Windows.Forms.Padding(4);
            this.checkLubricationSelect.Name = "checkLubricationSelect";
            this.checkLubricationSelect.PressColorRate = 80;
            this.checkLubricationSelect.Size = new System.Drawing.Size(148, 32);
            this.checkLubricationSelect.Style = Ralvero.Common.UI.ButtonStyle.UnderlineOver;
            this.checkLubricationSelect.TabIndex = 0;
            this.checkLubricationSelect.Text = "||潤滑有無||";
            this.checkLubricationSelect.UseVisualStyleBackColor = true;
            this.checkLubricationSelect.CheckedChanged += new System.EventHandler(this.ctl_Change);
            // 
            // btnClmVisibleSw
            // 
            this.btnClmVisibleSw.AutoSize = true;
            this.btnClmVisibleSw.AutoSizeMode = AutoSizeMode.GrowAndShrink;
            this.btnClmVisibleSw.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnClmVisibleSw.BackgroundImage")));
            this.btnClmVisibleSw.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnClmVisibleSw.BackgroundSize = 0;
            this.btnClmVisibleSw.DisabledImage = null;
            this.btnClmVisibleSw.Dock = DockStyle.Left;
            this.btnClmVisibleSw.EnabledImage = null;
            this.btnClmVisibleSw.FillColor = System.Drawing.Color.Transparent;
            this.btnClmVisibleSw.FillColor2 = System.Drawing.Color.Transparent;
            this.btnClmVisibleSw.FlatAppearance.BorderSize = 0;
            this.btnClmVisibleSw.Image = global::EvlaTix.IpcExcelLinkage.Properties.Resources.Select20;
            this.btnClmVisibleSw.ImageAlign = System.Drawing.ContentAlignment.MiddleRight;
            this.btnClmVisibleSw.Location = new System.Drawing.Point(2, 2);
            this.btnClmVisibleSw.Margin = new System.Windows.Forms.Padding(4);
            this.btnClmVisibleSw.Name = "btnClmVisibleSw";
            this.btnClmVisibleSw.Padding = new System.Windows.Forms.Padding(10, 0, 10, 0);
            this.btnClmVisibleSw.Size = new System.Drawing.Size(204, 30);
            this.btnClmVisibleSw.Style = Ralvero.Common.UI.ButtonStyle.UnderlineOver;
            this.btnClmVisibleSw.TabIndex = 1;
            this.btnClmVisibleSw.Text = "||列表示設定||";
            this.btnClmVisibleSw.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText;
            this.btnClmVisibleSw.UseVisualStyleBackColor = true;
            this.btnClmVisibleSw.Click += new System.EventHandler(this.btnClmVisibleSw_Click);
            // 
            // btnReset
            // 
            this.btnReset.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnReset.BackgroundImage")));
            this.btnReset.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnReset.BackgroundSize = 0;
            this.btnReset.DisabledImage = null;
            this.btnReset.EnabledImage = null;
            this.btnReset.FillColor = System.Drawing.Color.Transparent;
            this.btnReset.FillColor2 = System.Drawing.Color.Transparent;
            this.btnReset.FlatAppearance.BorderSize = 0;
            this.btnReset.Font = new System.Drawing.Font("Microsoft Sans Serif", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.linerPanel6.SetHorizontalDock(this.btnReset, Ralvero.Common.UI.LinerPanelHorizontalDock.Center);
            this.btnReset.Image = global::EvlaTix.IpcExcelLinkage.Properties.Resources.Cancel15;
            this.btnReset.ImageAlign = System.Drawing.ContentAlignment.MiddleRight;
            this.btnReset.Location = new System.Drawing.Point(110, 5);
            this.btnReset.Margin = new System.Windows.Forms.Padding(4);
            this.btnReset.Name = "btnReset";
            this.btnReset.Size = new System.Drawing.Size(130, 36);
            this.btnReset.Style = Ralvero.Common.UI.ButtonStyle.UnderlineOver;
            this.btnReset.TabIndex = 0;
            this.btnReset.Text = "||条件クリア||";
            this.btnReset.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText;
            this.btnReset.UseVisualStyleBackColor = true;
            this.linerPanel6.SetVerticalDock(this.btnReset, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            this.btnReset.Click += new System.EventHandler(this.btnReset_Click);
            // 
            // btnUpdate
            // 
            this.btnUpdate.Anchor = System.Windows.Forms.AnchorStyles.None;
            this.btnUpdate.BackColor = System.Drawing.Color.Transparent;
            this.btnUpdate.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnUpdate.Font = new System.Drawing.Font("Meiryo UI", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel1.SetHorizontalDock(this.btnUpdate, Ralvero.Common.UI.LinerPanelHorizontalDock.Center);
            this.btnUpdate.Image = global::EvlaTix.IpcExcelLinkage.Properties.Resources.Refresh24;
            this.btnUpdate.Location = new System.Drawing.Point(95, 5);
            this.btnUpdate.Margin = new System.Windows.Forms.Padding(4);
            this.btnUpdate.Name = "btnUpdate";
            this.btnUpdate.Size = new System.Drawing.Size(160, 50);
            this.btnUpdate.TabIndex = 2;
            this.btnUpdate.Text = "||更新||";
            this.linerPanel1.SetVerticalDock(this.btnUpdate, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            this.btnUpdate.Click += new System.EventHandler(this.btnUpdate_Click);
            // 
            // pnlGrid
            // 
            this.pnlGrid.Controls.Add(this.pnlCutCondGraph);
            this.pnlGrid.Controls.Add(this.splitter);
            this.pnlGrid.Controls.Add(this.dgv);
            this.pnlGrid.Controls.Add(this.linerPanel4);
            this.pnlGrid.Dock = System.Windows.Forms.DockStyle.Fill;
            this.pnlGrid.Location = new System.Drawing.Point(0, 0);
            this.pnlGrid.Margin = new System.Windows.Forms.Padding(4);
            this.pnlGrid.Name = "pnlGrid";
            this.pnlGrid.Size = new System.Drawing.Size(824, 873);
            this.pnlGrid.TabIndex = 2;
            this.pnlGrid.Visible = false;
            // 
            // pnlCutCondGraph
            // 
            this.pnlCutCondGraph.Controls.Add(this.ctrlCutCondGraph);
            this.pnlCutCondGraph.Dock = System.Windows.Forms.DockStyle.Fill;
            this.pnlCutCondGraph.Location = new System.Drawing.Point(0, 34);
            this.pnlCutCondGraph.Name = "pnlCutCondGraph";
            this.pnlCutCondGraph.Padding = new System.Windows.Forms.Padding(0,2,0,0);
            this.pnlCutCondGraph.Size = new System.Drawing.Size(824, 397);
            this.pnlCutCondGraph.TabIndex = 5;
            // 
            // ctrlCutCondGraph
            // 
            this.ctrlCutCondGraph.Dock = System.Windows.Forms.DockStyle.Fill;
            this.ctrlCutCondGraph.Font = new System.Drawing.Font("Meiryo UI", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.ctrlCutCondGraph.Location = new System.Drawing.Point(0, 2);
            this.ctrlCutCondGraph.Name = "ctrlCutCondGraph";
            this.ctrlCutCondGraph.SelectedIndex = 0;
            this.ctrlCutCondGraph.Size = new System.Drawing.Size(824, 395);
            this.ctrlCutCondGraph.TabIndex = 0;
            // 
            // splitter
            // 
            this.splitter.BackColor = System.Drawing.Color.Transparent;
            this.splitter.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("splitter.BackgroundImage")));
            this.splitter.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom;
            this.splitter.CanExpand = true;
            this.splitter.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.splitter.Location = new System.Drawing.Point(0, 431);
            this.splitter.MinSize = 0;
            this.splitter.MouseOverBackColor = System.Drawing.Color.Empty;
            this.splitter.Name = "splitter";
            this.splitter.Size = new System.Drawing.Size(824, 10);
            this.splitter.TabIndex = 0;
            this.splitter.TabStop = false;
            // 
            // dgv
            // 
            this.dgv.AllowUserToAddRows = false;
            this.dgv.AllowUserToDeleteRows = false;
            this.dgv.AllowUserToResizeRows = false;
            dataGridViewCellStyle2.BackColor = System.Drawing.Color.FromArgb(255, 224, 192);
            this.dgv.AlternatingRowsDefaultCellStyle = dataGridViewCellStyle2;
            this.dgv.BorderColor = System.Drawing.SystemColors.ControlDarkDark;
            this.dgv.BorderStyle = System.Windows.Forms.BorderStyle.None;
            this.dgv.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableWithoutHeaderText;
            this.dgv.ColumnHeadersHeight = 30;
            this.dgv.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing;
            dataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft;
            dataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Window;
            dataGridViewCellStyle3.Font = new System.Drawing.Font("MS UI Gothic", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            dataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.ControlText;
            dataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight;
            dataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText;
            dataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.True;
            this.dgv.DefaultCellStyle = dataGridViewCellStyle3;
            this.dgv.Dock = DockStyle.Bottom;
            this.dgv.DoubleBuffered = true;
            this.dgv.HideSelection = false;
            this.dgv.Location = new System.Drawing.Point(0, 441);
            this.dgv.Margin = new System.Windows.Forms.Padding(4);
            dataGridViewMouseOverCellStyle1.BackColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle1.ColumnFrozenIgnore = false;
            dataGridViewMouseOverCellStyle1.ForeColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle1.RowFrozenIgnore = true;
            dataGridViewMouseOverCellStyle1.SelectionBackColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle1.SelectionForeColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle1.Target = Ralvero.Common.UI.DataGridViewMouseOverCellStyleTarget.Row;
            this.dgv.MouseOverCellStyle = dataGridViewMouseOverCellStyle1;
            this.dgv.MultiSelect = false;
            this.dgv.Name = "dgv";
            this.dgv.ReadOnlyCellSkip = false;
            this.dgv.RowHeadersVisible = false;
            this.dgv.RowHeadersWidth = 62;
            this.dgv.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing;
            this.dgv.RowTemplate.Height = 30;
            this.dgv.RowTemplate.ReadOnly = true;
            this.dgv.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.False;
            this.dgv.SelectionChanged += new System.EventHandler(this.dgvCuttingCondition_SelectionChanged);
            this.dgv.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect;
            this.dgv.Size = new System.Drawing.Size(824, 432);
            dataGridViewSortOption1.ValueEmptyIsLast = false;
            this.dgv.SortOption = dataGridViewSortOption1;
            this.dgv.TabIndex = 0;
            this.dgv.TabStop = false;
            this.dgv.UseEditMenu = false;
            this.dgv.VisualStyle = DataGridViewVisualStyle.Plain;
            // 
            // linerPanel4
            // 
            this.linerPanel4.BackColor = System.Drawing.SystemColors.ControlLightLight;
            this.linerPanel4.Controls.Add(this.pageSelector);
            this.linerPanel4.Controls.Add(this.lblSearchCount);
            this.linerPanel4.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel4.Header.FontSize = 0F;
            this.linerPanel4.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel4.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel4.Header.Text = "";
            this.linerPanel4.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel4.Header.Visible = false;
            this.linerPanel4.Header.Width = 150;
            this.linerPanel4.Location = new System.Drawing.Point(0, 0);
            this.linerPanel4.Name = "linerPanel4";
            this.linerPanel4.Padding = new System.Windows.Forms.Padding(2);
            this.linerPanel4.Size = new System.Drawing.Size(824, 34);
            this.linerPanel4.TabIndex = 3;
            this.linerPanel4.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel4.UnderlineVisible = false;
            // 
            // pageSelector
            // 
            this.pageSelector.ChangePage = null;
            this.linerPanel4.SetHorizontalDock(this.pageSelector, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
            this.pageSelector.IgnoreClick = false;
            this.pageSelector.Location = new System.Drawing.Point(2, 2);
            this.pageSelector.Margin = new System.Windows.Forms.Padding(0);
            this.pageSelector.MaxDisplayPageNum = 5;
            this.pageSelector.Name = "pageSelector";
            this.pageSelector.Size = new System.Drawing.Size(820, 30);
            this.pageSelector.TabIndex = 1;
            this.linerPanel4.SetVerticalDock(this.pageSelector, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // lblSearchCount
            // 
            this.lblSearchCount.AutoSize = true;
            this.lblSearchCount.Font = new System.Drawing.Font("MS UI Gothic", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel4.SetHorizontalDock(this.lblSearchCount, Ralvero.Common.UI.LinerPanelHorizontalDock.Right);
            this.lblSearchCount.Location = new System.Drawing.Point(822, 5);
            this.lblSearchCount.Name = "lblSearchCount";
            this.lblSearchCount.Size = new System.Drawing.Size(0, 24);
            this.lblSearchCount.TabIndex = 2;
            this.lblSearchCount.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            this.linerPanel4.SetVerticalDock(this.lblSearchCount, Ralvero.Common.UI.LinerPanelVerticalDock.Center);

            // 
            // editor
            // 
            this.editor.ConfigToCtl += this.editor_ConfigToCtl;
            this.editor.CtlToConfig += this.editor_CtlToConfig;
            this.editor.Validate += this.editor_Validate;    

            // 
            // linerPanel1
            // 
            this.linerPanel1.Controls.Add(this.btnUpdate);
            this.linerPanel1.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.linerPanel1.Header.FontSize = 0F;
            this.linerPanel1.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel1.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel1.Header.Text = "";
            this.linerPanel1.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel1.Header.Visible = false;
            this.linerPanel1.Header.Width = 150;
            this.linerPanel1.Location = new System.Drawing.Point(0, 47);
            this.linerPanel1.Name = "linerPanel1";
            this.linerPanel1.Size = new System.Drawing.Size(350, 60);
            this.linerPanel1.TabIndex = 3;
            this.linerPanel1.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel1.UnderlineVisible = false;
            // 
            // linerPanel5
            // 
            this.linerPanel5.Controls.Add(this.panel11);
            this.linerPanel5.Controls.Add(this.panel31);
            this.linerPanel5.Controls.Add(this.panel4);
            this.linerPanel5.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.linerPanel5.Header.FontSize = 0F;
            this.linerPanel5.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel5.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel5.Header.Text = "";
            this.linerPanel5.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel5.Header.Visible = false;
            this.linerPanel5.Header.Width = 150;
            this.linerPanel5.Location = new System.Drawing.Point(0, 46);
            this.linerPanel5.Name = "linerPanel5";
            this.linerPanel5.Size = new System.Drawing.Size(350, 1);
            this.linerPanel5.TabIndex = 4;
            this.linerPanel5.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel5.UnderlineVisible = false;
            // 
            // panel11
            // 
            this.panel11.BackColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel5.SetHorizontalDock(this.panel11, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
            this.panel11.Location = new System.Drawing.Point(10, 0);
            this.panel11.Name = "panel11";
            this.panel11.Size = new System.Drawing.Size(330, 1);
            this.panel11.TabIndex = 0;
            this.linerPanel5.SetVerticalDock(this.panel11, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // panel31
            // 
            this.linerPanel5.SetHorizontalDock(this.panel31, Ralvero.Common.UI.LinerPanelHorizontalDock.Right);
            this.panel31.Location = new System.Drawing.Point(340, 0);
            this.panel31.Name = "panel31";
            this.panel31.Size = new System.Drawing.Size(10, 1);
            this.panel31.TabIndex = 0;
            this.linerPanel5.SetVerticalDock(this.panel31, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // panel4
            // 
            this.linerPanel5.SetHorizontalDock(this.panel4, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.panel4.Location = new System.Drawing.Point(0, 0);
            this.panel4.Name = "panel4";
            this.panel4.Size = new System.Drawing.Size(10, 1);
            this.panel4.TabIndex = 0;
            this.linerPanel5.SetVerticalDock(this.panel4, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // linerPanel6
            // 
            this.linerPanel6.Controls.Add(this.btnReset);
            this.linerPanel6.Dock = System.Windows.Forms.DockStyle.Fill;
            this.linerPanel6.Header.FontSize = 0F;
            this.linerPanel6.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel6.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel6.Header.Text = "";
            this.linerPanel6.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel6.Header.Visible = false;
            this.linerPanel6.Header.Width = 150;
            this.linerPanel6.Location = new System.Drawing.Point(0, 0);
            this.linerPanel6.Name = "linerPanel6";
            this.linerPanel6.Size = new System.Drawing.Size(350, 46);
            this.linerPanel6.TabIndex = 5;
            this.linerPanel6.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel6.UnderlineVisible = false;

            // 
            // btnOutToExcel
            // 
            this.btnOutToExcel.AutoSize = true;
            this.btnOutToExcel.AutoSizeMode = AutoSizeMode.GrowAndShrink;
            this.btnOutToExcel.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnOutToExcel.BackgroundImage")));
            this.btnOutToExcel.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnOutToExcel.BackgroundSize = 0;
            this.btnOutToExcel.DisabledImage = null;
            this.btnOutToExcel.Dock = DockStyle.Left;
            this.btnOutToExcel.EnabledImage = null;
            this.btnOutToExcel.FillColor = System.Drawing.Color.Transparent;
            this.btnOutToExcel.FillColor2 = System.Drawing.Color.Transparent;
            this.btnOutToExcel.FlatAppearance.BorderSize = 0;
            this.btnOutToExcel.ImageAlign = System.Drawing.ContentAlignment.MiddleRight;
            this.btnOutToExcel.Location = new System.Drawing.Point(206, 2);
            this.btnOutToExcel.Margin = new System.Windows.Forms.Padding(4);
            this.btnOutToExcel.Name = "btnOutToExcel";
            this.btnOutToExcel.Padding = new System.Windows.Forms.Padding(10, 0, 10, 0);
            this.btnOutToExcel.Size = new System.Drawing.Size(279, 30);
            this.btnOutToExcel.Style = Ralvero.Common.UI.ButtonStyle.UnderlineOver;
            this.btnOutToExcel.TabIndex = 2;
            this.btnOutToExcel.Text = "||検索結果EXCEL出力||";
            this.btnOutToExcel.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText;
            this.btnOutToExcel.UseVisualStyleBackColor = true;
            this.btnOutToExcel.Click += new System.EventHandler(this.btnOutToExcel_Click);

            // 
            // pnlWeldingPowerSupply
            // 
            this.pnlWeldingPowerSupply.AutoSize = true;
            this.pnlWeldingPowerSupply.Controls.Add(this.pnlWeldingPowerSupplySearch);
            this.pnlWeldingPowerSupply.Controls.Add(this.panel5);
            this.pnlWeldingPowerSupply.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlWeldingPowerSupply.Location = new System.Drawing.Point(6, 2211);
            this.pnlWeldingPowerSupply.Name = "pnlWeldingPowerSupply";
            this.pnlWeldingPowerSupply.Size = new System.Drawing.Size(312, 92);
            this.pnlWeldingPowerSupply.TabIndex = 52;
            // 
            // pnlWeldingPowerSupplySearch
            // 
            this.pnlWeldingPowerSupplySearch.Controls.Add(this.btnWeldingPowerSupply);
            this.pnlWeldingPowerSupplySearch.Controls.Add(this.lblSelectedWeldingPowerSupply);
            this.pnlWeldingPowerSupplySearch.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlWeldingPowerSupplySearch.Location = new System.Drawing.Point(0, 32);
            this.pnlWeldingPowerSupplySearch.Margin = new System.Windows.Forms.Padding(4);
            this.pnlWeldingPowerSupplySearch.Name = "pnlWeldingPowerSupplySearch";
            this.pnlWeldingPowerSupplySearch.Padding = new System.Windows.Forms.Padding(10, 0, 0, 0);
            this.pnlWeldingPowerSupplySearch.Size = new System.Drawing.Size(312, 60);
            this.pnlWeldingPowerSupplySearch.TabIndex = 6;
            this.pnlWeldingPowerSupplySearch.Visible = false;
            //
            // btnWeldingPowerSupply
            //
            this.btnWeldingPowerSupply.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnWeldingPowerSupply.BackgroundImage")));
            this.btnWeldingPowerSupply.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnWeldingPowerSupply.BackgroundSize = 0;
            this.btnWeldingPowerSupply.DisabledImage = null;
            this.btnWeldingPowerSupply.Dock = System.Windows.Forms.DockStyle.Right;
            this.btnWeldingPowerSupply.EnabledImage = null;
            this.btnWeldingPowerSupply.FillColor = System.Drawing.Color.Transparent;
            this.btnWeldingPowerSupply.FillColor2 = System.Drawing.Color.Transparent;
            this.btnWeldingPowerSupply.FlatAppearance.BorderSize = 0;
            this.btnWeldingPowerSupply.Location = new System.Drawing.Point(152, 30);
            this.btnWeldingPowerSupply.Margin = new System.Windows.Forms.Padding(4);
            this.btnWeldingPowerSupply.Name = "btnWeldingPowerSupply";
            this.btnWeldingPowerSupply.Size = new System.Drawing.Size(160, 30);
            this.btnWeldingPowerSupply.Style = Ralvero.Common.UI.ButtonStyle.UnderlineOver;
            this.btnWeldingPowerSupply.TabIndex = 2;
            this.btnWeldingPowerSupply.Text = "||溶接電源選択||";
            this.btnWeldingPowerSupply.UseVisualStyleBackColor = true;
            this.btnWeldingPowerSupply.Click += new System.EventHandler(this.btnWeldingPowerSupply_Click);
            //
            // lblSelectedWeldingPowerSupply
            //
            this.lblSelectedWeldingPowerSupply.Dock = System.Windows.Forms.DockStyle.Top;
            this.lblSelectedWeldingPowerSupply.Location = new System.Drawing.Point(10, 0);
            this.lblSelectedWeldingPowerSupply.Margin = new System.Windows.Forms.Padding(4, 0, 4, 0);
            this.lblSelectedWeldingPowerSupply.Name = "lblSelectedWeldingPowerSupply";
            this.lblSelectedWeldingPowerSupply.Size = new System.Drawing.Size(302, 30);
            this.lblSelectedWeldingPowerSupply.TabIndex = 6;
            this.lblSelectedWeldingPowerSupply.Text = "||検索溶接電源||";
            this.lblSelectedWeldingPowerSupply.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.lblSelectedWeldingPowerSupply.Click += new System.EventHandler(this.lblSelectedWeldingPowerSupply_Click);
            // 
            // panel5
            // 
            this.panel5.Controls.Add(this.pnlWeldingPowerSupply2);
            this.panel5.Controls.Add(this.chkWeldingPowerSupply);
            this.panel5.Dock = System.Windows.Forms.DockStyle.Top;
            this.panel5.Location = new System.Drawing.Point(0, 0);
            this.panel5.Margin = new System.Windows.Forms.Padding(4);
            this.panel5.Name = "panel5";
            this.panel5.Size = new System.Drawing.Size(312, 32);
            this.panel5.TabIndex = 5;
            // 
            // pnlWeldingPowerSupply2
            // 
            this.pnlWeldingPowerSupply2.AutoScrollControlIntoView = true;
            this.pnlWeldingPowerSupply2.BackColor = System.Drawing.Color.Transparent;
            this.pnlWeldingPowerSupply2.BorderColor = System.Drawing.Color.Black;
            this.pnlWeldingPowerSupply2.BorderStyle = System.Drawing.Drawing2D.DashStyle.Solid;
            this.pnlWeldingPowerSupply2.BorderWidth = 0;
            this.pnlWeldingPowerSupply2.Curvature = 0;
            this.pnlWeldingPowerSupply2.Cutting = 0;
            this.pnlWeldingPowerSupply2.Dock = System.Windows.Forms.DockStyle.Fill;
            this.pnlWeldingPowerSupply2.FillColor = System.Drawing.Color.Transparent;
            this.pnlWeldingPowerSupply2.FillColor2 = System.Drawing.Color.Transparent;
            this.pnlWeldingPowerSupply2.FillColor2Position = 0.5F;
            this.pnlWeldingPowerSupply2.FillColor3 = System.Drawing.Color.Empty;
            this.pnlWeldingPowerSupply2.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal;
            this.pnlWeldingPowerSupply2.Location = new System.Drawing.Point(148, 0);
            this.pnlWeldingPowerSupply2.Margin = new System.Windows.Forms.Padding(4);
            this.pnlWeldingPowerSupply2.MouseDownBackColor = System.Drawing.Color.Empty;
            this.pnlWeldingPowerSupply2.MouseOverBackColor = System.Drawing.Color.Empty;
            this.pnlWeldingPowerSupply2.MouseWheelEnabled = true;
            this.pnlWeldingPowerSupply2.Name = "pnlWeldingPowerSupply2";
            this.pnlWeldingPowerSupply2.SeparatorColor = System.Drawing.SystemColors.ControlDark;
            this.pnlWeldingPowerSupply2.SeparatorWidth = 1;
            this.pnlWeldingPowerSupply2.ShowHSeparator = true;
            this.pnlWeldingPowerSupply2.ShowVSeparator = false;
            this.pnlWeldingPowerSupply2.Size = new System.Drawing.Size(164, 32);
            this.pnlWeldingPowerSupply2.TabIndex = 5;
            this.pnlWeldingPowerSupply2.UseCurvatureLeftBottom = true;
            this.pnlWeldingPowerSupply2.UseCurvatureLeftTop = true;
            this.pnlWeldingPowerSupply2.UseCurvatureRightBottom = true;
            this.pnlWeldingPowerSupply2.UseCurvatureRightTop = true;
            this.pnlWeldingPowerSupply2.UseCuttingLeftBottom = true;
            this.pnlWeldingPowerSupply2.UseCuttingLeftTop = true;
            this.pnlWeldingPowerSupply2.UseCuttingRightBottom = true;
            this.pnlWeldingPowerSupply2.UseCuttingRightTop = true;
            // 
            // chkWeldingPowerSupply
            // 
            this.chkWeldingPowerSupply.AutoSize = true;
            this.chkWeldingPowerSupply.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("chkWeldingPowerSupply.BackgroundImage")));
            this.chkWeldingPowerSupply.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.chkWeldingPowerSupply.Dock = System.Windows.Forms.DockStyle.Left;
            this.chkWeldingPowerSupply.FillColor = System.Drawing.Color.Transparent;
            this.chkWeldingPowerSupply.FillColor2 = System.Drawing.Color.Transparent;
            this.chkWeldingPowerSupply.Location = new System.Drawing.Point(0, 0);
            this.chkWeldingPowerSupply.Margin = new System.Windows.Forms.Padding(4);
            this.chkWeldingPowerSupply.Name = "chkWeldingPowerSupply";
            this.chkWeldingPowerSupply.PressColorRate = 80;
            this.chkWeldingPowerSupply.Size = new System.Drawing.Size(148, 32);
            this.chkWeldingPowerSupply.Style = Ralvero.Common.UI.ButtonStyle.UnderlineOver;
            this.chkWeldingPowerSupply.TabIndex = 0;
            this.chkWeldingPowerSupply.Text = "||溶接電源||";
            this.chkWeldingPowerSupply.UseVisualStyleBackColor = true;
            this.chkWeldingPowerSupply.CheckedChanged += new System.EventHandler(this.ctl_Change);
            // 
            // pnlWireName
            // 
            this.pnlWireName.AutoSize = true;
            this.pnlWireName.Controls.Add(this.pnlWireNameSearch);
            this.pnlWireName.Controls.Add(this.panel6);
            this.pnlWireName.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlWireName.Location = new System.Drawing.Point(6, 2303);
            this.pnlWireName.Name = "pnlWireName";
            this.pnlWireName.Size = new System.Drawing.Size(312, 92);
            this.pnlWireName.TabIndex = 53;
            // 
            // pnlWireNameSearch
            //
            this.pnlWireNameSearch.Controls.Add(this.btnWireName);
            this.pnlWireNameSearch.Controls.Add(this.lblSelectedWireName);
            this.pnlWireNameSearch.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlWireNameSearch.Location = new System.Drawing.Point(0, 32);
            this.pnlWireNameSearch.Margin = new System.Windows.Forms.Padding(4);
            this.pnlWireNameSearch.Name = "pnlWireNameSearch";
            this.pnlWireNameSearch.Padding = new System.Windows.Forms.Padding(10, 0, 0, 0);
            this.pnlWireNameSearch.Size = new System.Drawing.Size(312, 60);
            this.pnlWireNameSearch.TabIndex = 6;
            this.pnlWireNameSearch.Visible = false;
            //
            // btnWireName
            //
            this.btnWireName.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnWireName.BackgroundImage")));
            this.btnWireName.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnWireName.BackgroundSize = 0;
            this.btnWireName.DisabledImage = null;
            this.btnWireName.Dock = System.Windows.Forms.DockStyle.Right;
            this.btnWireName.EnabledImage = null;
            this.btnWireName.FillColor = System.Drawing.Color.Transparent;
            this.btnWireName.FillColor2 = System.Drawing.Color.Transparent;
            this.btnWireName.FlatAppearance.BorderSize = 0;
            this.btnWireName.Location = new System.Drawing.Point(152, 30);
            this.btnWireName.Margin = new System.Windows.Forms.Padding(4);
            this.btnWireName.Name = "btnWireName";
            this.btnWireName.Size = new System.Drawing.Size(160, 30);
            this.btnWireName.Style = Ralvero.Common.UI.ButtonStyle.UnderlineOver;
            this.btnWireName.TabIndex = 2;
            this.btnWireName.Text = "||ワイヤ名選択||";
            this.btnWireName.UseVisualStyleBackColor = true;
            this.btnWireName.Click += new System.EventHandler(this.btnWireName_Click);
            //
            // lblSelectedWireName
            //
            this.lblSelectedWireName.Dock = System.Windows.Forms.DockStyle.Top;
            this.lblSelectedWireName.Location = new System.Drawing.Point(10, 0);
            this.lblSelectedWireName.Margin = new System.Windows.Forms.Padding(4, 0, 4, 0);
            this.lblSelectedWireName.Name = "lblSelectedWireName";
            this.lblSelectedWireName.Size = new System.Drawing.Size(302, 30);
            this.lblSelectedWireName.TabIndex = 6;
            this.lblSelectedWireName.Text = "||検索ワイヤ名||";
            this.lblSelectedWireName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.lblSelectedWireName.Click += new System.EventHandler(this.lblSelectedWireName_Click);
            // 
            // panel6
            // 
            this.panel6.Controls.Add(this.pnlWireName2);
            this.panel6.Controls.Add(this.chkWireName);
            this.panel6.Dock = System.Windows.Forms.DockStyle.Top;
            this.panel6.Location = new System.Drawing.Point(0, 0);
            this.panel6.Margin = new System.Windows.Forms.Padding(4);
            this.panel6.Name = "panel6";
            this.panel6.Size = new System.Drawing.Size(312, 32);
            this.panel6.TabIndex = 5;
            // 
            // pnlWireName2
            // 
            this.pnlWireName2.AutoScrollControlIntoView = true;
            this.pnlWireName2.BackColor = System.Drawing.Color.Transparent;
            this.pnlWireName2.BorderColor = System.Drawing.Color.Black;
            this.pnlWireName2.BorderStyle = System.Drawing.Drawing2D.DashStyle.Solid;
            this.pnlWireName2.BorderWidth = 0;
            this.pnlWireName2.Curvature = 0;
            this.pnlWireName2.Cutting = 0;
            this.pnlWireName2.Dock = System.Windows.Forms.DockStyle.Fill;
            this.pnlWireName2.FillColor = System.Drawing.Color.Transparent;
            this.pnlWireName2.FillColor2 = System.Drawing.Color.Transparent;
            this.pnlWireName2.FillColor2Position = 0.5F;
            this.pnlWireName2.FillColor3 = System.Drawing.Color.Empty;
            this.pnlWireName2.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal;
            this.pnlWireName2.Location = new System.Drawing.Point(132, 0);
            this.pnlWireName2.Margin = new System.Windows.Forms.Padding(4);
            this.pnlWireName2.MouseDownBackColor = System.Drawing.Color.Empty;
            this.pnlWireName2.MouseOverBackColor = System.Drawing.Color.Empty;
            this.pnlWireName2.MouseWheelEnabled = true;
            this.pnlWireName2.Name = "pnlWireName2";
            this.pnlWireName2.SeparatorColor = System.Drawing.SystemColors.ControlDark;
            this.pnlWireName2.SeparatorWidth = 1;
            this.pnlWireName2.ShowHSeparator = true;
            this.pnlWireName2.ShowVSeparator = false;
            this.pnlWireName2.Size = new System.Drawing.Size(180, 32);
            this.pnlWireName2.TabIndex = 5;
            this.pnlWireName2.UseCurvatureLeftBottom = true;
            this.pnlWireName2.UseCurvatureLeftTop = true;
            this.pnlWireName2.UseCurvatureRightBottom = true;
            this.pnlWireName2.UseCurvatureRightTop = true;
            this.pnlWireName2.UseCuttingLeftBottom = true;
            this.pnlWireName2.UseCuttingLeftTop = true;
            this.pnlWireName2.UseCuttingRightBottom = true;
            this.pnlWireName2.UseCuttingRightTop = true;
            // 
            // chkWireName
            // 
            this.chkWireName.AutoSize = true;
            this.chkWireName.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("chkWireName.BackgroundImage")));
            this.chkWireName.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.chkWireName.Dock = System.Windows.Forms.DockStyle.Left;
            this.chkWireName.FillColor = System.Drawing.Color.Transparent;
            this.chkWireName.FillColor2 = System.Drawing.Color.Transparent;
            this.chkWireName.Location = new System.Drawing.Point(0, 0);
            this.chkWireName.Margin = new System.Windows.Forms.Padding(4);
            this.chkWireName.Name = "chkWireName";
            this.chkWireName.PressColorRate = 80;
            this.chkWireName.Size = new System.Drawing.Size(132, 32);
            this.chkWireName.Style = Ralvero.Common.UI.ButtonStyle.UnderlineOver;
            this.chkWireName.TabIndex = 0;
            this.chkWireName.Text = "||ワイヤ名||";
            this.chkWireName.UseVisualStyleBackColor = true;
            this.chkWireName.CheckedChanged += new System.EventHandler(this.ctl_Change);
            // 
            // pnlWireDiameter
            // 
            this.pnlWireDiameter.AutoSize = true;
            this.pnlWireDiameter.Controls.Add(this.pnlWireDiameterSearch);
            this.pnlWireDiameter.Controls.Add(this.panel7);
            this.pnlWireDiameter.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlWireDiameter.Location = new System.Drawing.Point(6, 2395);
            this.pnlWireDiameter.Name = "pnlWireDiameter";
            this.pnlWireDiameter.Size = new System.Drawing.Size(312, 52);
            this.pnlWireDiameter.TabIndex = 54;
            // 
            // pnlWireDiameterSearch
            // 
            this.pnlWireDiameterSearch.AutoSize = true;
            this.pnlWireDiameterSearch.AutoSizeMode = AutoSizeMode.GrowAndShrink;
            this.pnlWireDiameterSearch.Controls.Add(this.wireDiameteres);
            this.pnlWireDiameterSearch.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlWireDiameterSearch.Location = new System.Drawing.Point(0, 32);
            this.pnlWireDiameterSearch.Margin = new System.Windows.Forms.Padding(4);
            this.pnlWireDiameterSearch.Name = "pnlWireDiameterSearch";
            this.pnlWireDiameterSearch.Padding = new System.Windows.Forms.Padding(10, 0, 0, 0);
            this.pnlWireDiameterSearch.Size = new System.Drawing.Size(312, 20);
            this.pnlWireDiameterSearch.TabIndex = 6;
            this.pnlWireDiameterSearch.Visible = false;
            // 
            // wireDiameteres
            // 
            this.wireDiameteres.AutoSize = true;
            this.wireDiameteres.AutoSizeMode = AutoSizeMode.GrowAndShrink;
            this.wireDiameteres.Dock = System.Windows.Forms.DockStyle.Top;
            this.wireDiameteres.ItemDock = DockStyle.Top;
            this.wireDiameteres.Location = new System.Drawing.Point(10, 0);
            this.wireDiameteres.Margin = new System.Windows.Forms.Padding(4);
            this.wireDiameteres.MinimumSize = new System.Drawing.Size(0, 20);
            this.wireDiameteres.Name = "wireDiameteres";
            this.wireDiameteres.Size = new System.Drawing.Size(302, 20);
            this.wireDiameteres.TabIndex = 8;
            // 
            // panel7
            // 
            this.panel7.Controls.Add(this.pnlWireDiameter2);
            this.panel7.Controls.Add(this.chkWireDiameter);
            this.panel7.Dock = System.Windows.Forms.DockStyle.Top;
            this.panel7.Location = new System.Drawing.Point(0, 0);
            this.panel7.Margin = new System.Windows.Forms.Padding(4);
            this.panel7.Name = "panel7";
            this.panel7.Size = new System.Drawing.Size(312, 32);
            this.panel7.TabIndex = 5;
            // 
            // pnlWireDiameter2
            // 
            this.pnlWireDiameter2.AutoScrollControlIntoView = true;
            this.pnlWireDiameter2.BackColor = System.Drawing.Color.Transparent;
            this.pnlWireDiameter2.BorderColor = System.Drawing.Color.Black;
            this.pnlWireDiameter2.BorderStyle = System.Drawing.Drawing2D.DashStyle.Solid;
            this.pnlWireDiameter2.BorderWidth = 0;
            this.pnlWireDiameter2.Curvature = 0;
            this.pnlWireDiameter2.Cutting = 0;
            this.pnlWireDiameter2.Dock = System.Windows.Forms.DockStyle.Fill;
            this.pnlWireDiameter2.FillColor = System.Drawing.Color.Transparent;
            this.pnlWireDiameter2.FillColor2 = System.Drawing.Color.Transparent;
            this.pnlWireDiameter2.FillColor2Position = 0.5F;
            this.pnlWireDiameter2.FillColor3 = System.Drawing.Color.Empty;
            this.pnlWireDiameter2.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal;
            this.pnlWireDiameter2.Location = new System.Drawing.Point(132, 0);
            this.pnlWireDiameter2.Margin = new System.Windows.Forms.Padding(4);
            this.pnlWireDiameter2.MouseDownBackColor = System.Drawing.Color.Empty;
            this.pnlWireDiameter2.MouseOverBackColor = System.Drawing.Color.Empty;
            this.pnlWireDiameter2.MouseWheelEnabled = true;
            this.pnlWireDiameter2.Name = "pnlWireDiameter2";
            this.pnlWireDiameter2.SeparatorColor = System.Drawing.SystemColors.ControlDark;
            this.pnlWireDiameter2.SeparatorWidth = 1;
            this.pnlWireDiameter2.ShowHSeparator = true;
            this.pnlWireDiameter2.ShowVSeparator = false;
            this.pnlWireDiameter2.Size = new System.Drawing.Size(180, 32);
            this.pnlWireDiameter2.TabIndex = 5;
            this.pnlWireDiameter2.UseCurvatureLeftBottom = true;
            this.pnlWireDiameter2.UseCurvatureLeftTop = true;
            this.pnlWireDiameter2.UseCurvatureRightBottom = true;
            this.pnlWireDiameter2.UseCurvatureRightTop = true;
            this.pnlWireDiameter2.UseCuttingLeftBottom = true;
            this.pnlWireDiameter2.UseCuttingLeftTop = true;
            this.pnlWireDiameter2.UseCuttingRightBottom = true;
            this.pnlWireDiameter2.UseCuttingRightTop = true;
            // 
            // chkWireDiameter
            // 
            this.chkWireDiameter.AutoSize = true;
            this.chkWireDiameter.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("chkWireDiameter.BackgroundImage")));
            this.chkWireDiameter.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.chkWireDiameter.Dock = System.Windows.Forms.DockStyle.Left;
            this.chkWireDiameter.FillColor = System.Drawing.Color.Transparent;
            this.chkWireDiameter.FillColor2 = System.Drawing.Color.Transparent;
            this.chkWireDiameter.Location = new System.Drawing.Point(0, 0);
            this.chkWireDiameter.Margin = new System.Windows.Forms.Padding(4);
            this.chkWireDiameter.Name = "chkWireDiameter";
            this.chkWireDiameter.PressColorRate = 80;
            this.chkWireDiameter.Size = new System.Drawing.Size(132, 32);
            this.chkWireDiameter.Style = Ralvero.Common.UI.ButtonStyle.UnderlineOver;
            this.chkWireDiameter.TabIndex = 0;
            this.chkWireDiameter.Text = "||ワイヤ径||";
            this.chkWireDiameter.UseVisualStyleBackColor = true;
            this.chkWireDiameter.CheckedChanged += new System.EventHandler(this.ctl_Change);
            // 
            // pnlGas
            // 
            this.pnlGas.AutoSize = true;
            this.pnlGas.Controls.Add(this.pnlGasSearch);
            this.pnlGas.Controls.Add(this.panel8);
            this.pnlGas.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlGas.Location = new System.Drawing.Point(6, 2499);
            this.pnlGas.Name = "pnlGas";
            this.pnlGas.Size = new System.Drawing.Size(312, 52);
            this.pnlGas.TabIndex = 55;
            // 
            // pnlGasSearch
            // 
            this.pnlGasSearch.AutoSize = true;
            this.pnlGasSearch.AutoSizeMode = AutoSizeMode.GrowAndShrink;
            this.pnlGasSearch.Controls.Add(this.gases);
            this.pnlGasSearch.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlGasSearch.Location = new System.Drawing.Point(0, 32);
            this.pnlGasSearch.Margin = new System.Windows.Forms.Padding(4);
            this.pnlGasSearch.Name = "pnlGasSearch";
            this.pnlGasSearch.Padding = new System.Windows.Forms.Padding(10, 0, 0, 0);
            this.pnlGasSearch.Size = new System.Drawing.Size(312, 20);
            this.pnlGasSearch.TabIndex = 6;
            this.pnlGasSearch.Visible = false;
            // 
            // gases
            // 
            this.gases.AutoSize = true;
            this.gases.AutoSizeMode = AutoSizeMode.GrowAndShrink;
            this.gases.Dock = System.Windows.Forms.DockStyle.Top;
            this.gases.ItemDock = DockStyle.Top;
            this.gases.Location = new System.Drawing.Point(10, 0);
            this.gases.Margin = new System.Windows.Forms.Padding(4);
            this.gases.MinimumSize = new System.Drawing.Size(0, 20);
            this.gases.Name = "gases";
            this.gases.Size = new System.Drawing.Size(302, 20);
            this.gases.TabIndex = 9;
            // 
            // panel8
            // 
            this.panel8.Controls.Add(this.pnlGas2);
            this.panel8.Controls.Add(this.chkGas);
            this.panel8.Dock = System.Windows.Forms.DockStyle.Top;
            this.panel8.Location = new System.Drawing.Point(0, 0);
            this.panel8.Margin = new System.Windows.Forms.Padding(4);
            this.panel8.Name = "panel8";
            this.panel8.Size = new System.Drawing.Size(312, 32);
            this.panel8.TabIndex = 5;
            // 
            // pnlGas2
            // 
            this.pnlGas2.AutoScrollControlIntoView = true;
            this.pnlGas2.BackColor = System.Drawing.Color.Transparent;
            this.pnlGas2.BorderColor = System.Drawing.Color.Black;
            this.pnlGas2.BorderStyle = System.Drawing.Drawing2D.DashStyle.Solid;
            this.pnlGas2.BorderWidth = 0;
            this.pnlGas2.Curvature = 0;
            this.pnlGas2.Cutting = 0;
            this.pnlGas2.Dock = System.Windows.Forms.DockStyle.Fill;
            this.pnlGas2.FillColor = System.Drawing.Color.Transparent;
            this.pnlGas2.FillColor2 = System.Drawing.Color.Transparent;
            this.pnlGas2.FillColor2Position = 0.5F;
            this.pnlGas2.FillColor3 = System.Drawing.Color.Empty;
            this.pnlGas2.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal;
            this.pnlGas2.Location = new System.Drawing.Point(92, 0);
            this.pnlGas2.Margin = new System.Windows.Forms.Padding(4);
            this.pnlGas2.MouseDownBackColor = System.Drawing.Color.Empty;
            this.pnlGas2.MouseOverBackColor = System.Drawing.Color.Empty;
            this.pnlGas2.MouseWheelEnabled = true;
            this.pnlGas2.Name = "pnlGas2";
            this.pnlGas2.SeparatorColor = System.Drawing.SystemColors.ControlDark;
            this.pnlGas2.SeparatorWidth = 1;
            this.pnlGas2.ShowHSeparator = true;
            this.pnlGas2.ShowVSeparator = false;
            this.pnlGas2.Size = new System.Drawing.Size(220, 32);
            this.pnlGas2.TabIndex = 5;
            this.pnlGas2.UseCurvatureLeftBottom = true;
            this.pnlGas2.UseCurvatureLeftTop = true;
            this.pnlGas2.UseCurvatureRightBottom = true;
            this.pnlGas2.UseCurvatureRightTop = true;
            this.pnlGas2.UseCuttingLeftBottom = true;
            this.pnlGas2.UseCuttingLeftTop = true;
            this.pnlGas2.UseCuttingRightBottom = true;
            this.pnlGas2.UseCuttingRightTop = true;
            // 
            // chkGas
            // 
            this.chkGas.AutoSize = true;
            this.chkGas.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("chkGas.BackgroundImage")));
            this.chkGas.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.chkGas.Dock = System.Windows.Forms.DockStyle.Left;
            this.chkGas.FillColor = System.Drawing.Color.Transparent;
            this.chkGas.FillColor2 = System.Drawing.Color.Transparent;
            this.chkGas.Location = new System.Drawing.Point(0, 0);
            this.chkGas.Margin = new System.Windows.Forms.Padding(4);
            this.chkGas.Name = "chkGas";
            this.chkGas.PressColorRate = 80;
            this.chkGas.Size = new System.Drawing.Size(92, 32);
            this.chkGas.Style = Ralvero.Common.UI.ButtonStyle.UnderlineOver;
            this.chkGas.TabIndex = 0;
            this.chkGas.Text = "||ガス||";
            this.chkGas.UseVisualStyleBackColor = true;
            this.chkGas.CheckedChanged += new System.EventHandler(this.ctl_Change);
            // 
            // pnlProtrudingLength
            // 
            this.pnlProtrudingLength.AutoSize = true;
            this.pnlProtrudingLength.Controls.Add(this.pnlProtrudingLengthSearch);
            this.pnlProtrudingLength.Controls.Add(this.panel9);
            this.pnlProtrudingLength.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlProtrudingLength.Location = new System.Drawing.Point(6, 2551);
            this.pnlProtrudingLength.Name = "pnlProtrudingLength";
            this.pnlProtrudingLength.Size = new System.Drawing.Size(312, 52);
            this.pnlProtrudingLength.TabIndex = 56;
            // 
            // pnlProtrudingLengthSearch
            // 
            this.pnlProtrudingLengthSearch.AutoSize = true;
            this.pnlProtrudingLengthSearch.AutoSizeMode = AutoSizeMode.GrowAndShrink;
            this.pnlProtrudingLengthSearch.Controls.Add(this.protrudingLengths);
            this.pnlProtrudingLengthSearch.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlProtrudingLengthSearch.Location = new System.Drawing.Point(0, 32);
            this.pnlProtrudingLengthSearch.Margin = new System.Windows.Forms.Padding(4);
            this.pnlProtrudingLengthSearch.Name = "pnlProtrudingLengthSearch";
            this.pnlProtrudingLengthSearch.Padding = new System.Windows.Forms.Padding(10, 0, 0, 0);
            this.pnlProtrudingLengthSearch.Size = new System.Drawing.Size(312, 20);
            this.pnlProtrudingLengthSearch.TabIndex = 6;
            this.pnlProtrudingLengthSearch.Visible = false;
            // 
            // protrudingLengths
            // 
            this.protrudingLengths.AutoSize = true;
            this.protrudingLengths.AutoSizeMode = AutoSizeMode.GrowAndShrink;
            this.protrudingLengths.Dock = System.Windows.Forms.DockStyle.Top;
            this.protrudingLengths.ItemDock = DockStyle.Top;
            this.protrudingLengths.Location = new System.Drawing.Point(10, 0);
            this.protrudingLengths.Margin = new System.Windows.Forms.Padding(4);
            this.protrudingLengths.MinimumSize = new System.Drawing.Size(0, 20);
            this.protrudingLengths.Name = "protrudingLengths";
        }
    }
}
