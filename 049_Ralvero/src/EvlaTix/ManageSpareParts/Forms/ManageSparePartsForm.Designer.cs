using System.Drawing;
using System.Resources;
using System.Windows.Forms;
using Ralvero.Common.UI;
using EvlaTix.KMLib.Controls;

namespace EvlaTix.ManageSpareParts.Forms
{
    partial class ManageSparePartsForm
    {
        /// <summary>
        /// 必要なデザイナー変数です。
        /// </summary>
        private System.ComponentModel.IContainer components = null;

        /// <summary>
        /// 使用中のすべてのリソースをクリーンアップします。
        /// </summary>
        /// <param name="disposing">マネージド リソースを破棄する場合は true を指定し、その他の場合は false を指定します。</param>
        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        #region Windows フォーム デザイナーで生成されたコード

        /// <summary>
        /// デザイナー サポートに必要なメソッドです。このメソッドの内容を
        /// コード エディターで変更しないでください。
        /// </summary>
        private void InitializeComponent()
        {
            this.components = new System.ComponentModel.Container();
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(ManageSparePartsForm));
            this.linerPanel1 = new Ralvero.Common.UI.LinerPanel();
            this.btnUpdate = new KMLib.Controls.PrimaryButton();
            this.pnlContent = new System.Windows.Forms.Panel();
            this.ctrlExpendablePartsInfoTable = new Ctrls.ExpendablePartsInfoTableCtrl();
            this.editor = new Ralvero.Common.UI.Editor(this.components);
            this.pnlFactorySearch = new EvlaTix.KMV.Controls.CheckablePanel();
            this.pnlFactorySelect = new System.Windows.Forms.Panel();
            this.btnFactorySelect = new EvlaTix.KMLib.Controls.KmButton();
            this.labelSelectedFactory = new System.Windows.Forms.Label();
            this.pnlConfig.SuspendLayout();
            this.pnlMain.SuspendLayout();
            this.pnlConfigTool.SuspendLayout();
            this.linerPanel1.SuspendLayout();
            this.pnlContent.SuspendLayout();
            this.pnlFactorySearch.SuspendLayout();
            this.pnlFactorySelect.SuspendLayout();
            this.SuspendLayout();
            // 
            // pnlConfig
            // 
            this.pnlConfig.BackColor = System.Drawing.Color.Transparent;
            this.pnlConfig.Controls.Add(this.pnlFactorySearch);
            this.pnlConfig.Padding = new System.Windows.Forms.Padding(3);
            this.pnlConfig.Size = new System.Drawing.Size(300, 573);
            // 
            // pnlMain
            // 
            this.pnlMain.Controls.Add(this.pnlContent);
            this.pnlMain.Location = new System.Drawing.Point(310, 0);
            this.pnlMain.Size = new System.Drawing.Size(954, 663);
            // 
            // pnlConfigTool
            // 
            this.pnlConfigTool.Controls.Add(this.linerPanel1);
            this.pnlConfigTool.Size = new System.Drawing.Size(300, 60);
            // 
            // pnlBottom
            // 
            this.pnlBottom.Location = new System.Drawing.Point(0, 663);
            this.pnlBottom.Size = new System.Drawing.Size(1264, 0);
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
            this.linerPanel1.Location = new System.Drawing.Point(0, 0);
            this.linerPanel1.Name = "linerPanel1";
            this.linerPanel1.Padding = new System.Windows.Forms.Padding(3);
            this.linerPanel1.Size = new System.Drawing.Size(300, 60);
            this.linerPanel1.TabIndex = 0;
            this.linerPanel1.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel1.UnderlineVisible = false;
            // 
            // btnUpdate
            // 
            this.btnUpdate.BackColor = System.Drawing.Color.Transparent;
            this.btnUpdate.Font = new System.Drawing.Font("Meiryo UI", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel1.SetHorizontalDock(this.btnUpdate, Ralvero.Common.UI.LinerPanelHorizontalDock.Center);
            this.btnUpdate.Image = null;
            this.btnUpdate.Location = new System.Drawing.Point(70, 5);
            this.btnUpdate.Name = "btnUpdate";
            this.btnUpdate.Size = new System.Drawing.Size(160, 50);
            this.btnUpdate.TabIndex = 0;
            this.btnUpdate.Text = "||更新||";
            this.linerPanel1.SetVerticalDock(this.btnUpdate, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            this.btnUpdate.Click += new System.EventHandler(this.btnUpdate_Click);
            // 
            // pnlContent
            // 
            this.pnlContent.Controls.Add(this.ctrlExpendablePartsInfoTable);
            this.pnlContent.Dock = System.Windows.Forms.DockStyle.Fill;
            this.pnlContent.Location = new System.Drawing.Point(0, 0);
            this.pnlContent.Name = "pnlContent";
            this.pnlContent.Size = new System.Drawing.Size(954, 663);
            this.pnlContent.TabIndex = 3;
            // 
            // ctrlExpendablePartsInfoTable
            // 
            this.ctrlExpendablePartsInfoTable.Dock = System.Windows.Forms.DockStyle.Fill;
            this.ctrlExpendablePartsInfoTable.Location = new System.Drawing.Point(0, 0);
            this.ctrlExpendablePartsInfoTable.Name = "ctrlExpendablePartsInfoTable";
            this.ctrlExpendablePartsInfoTable.Size = new System.Drawing.Size(954, 663);
            this.ctrlExpendablePartsInfoTable.TabIndex = 0;
            // 
            // editor
            // 
            this.editor.ConfigToCtl += new System.EventHandler(this.editor_ConfigToCtl);
            // 
            // pnlFactorySearch
            // 
            this.pnlFactorySearch.AutoSize = true;
            this.pnlFactorySearch.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.pnlFactorySearch.Controls.Add(this.pnlFactorySelect);
            this.pnlFactorySearch.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlFactorySearch.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.pnlFactorySearch.Location = new System.Drawing.Point(3, 3);
            this.pnlFactorySearch.Margin = new System.Windows.Forms.Padding(0);
            this.pnlFactorySearch.Name = "pnlFactorySearch";
            this.pnlFactorySearch.Padding = new System.Windows.Forms.Padding(10, 32, 0, 0);
            this.pnlFactorySearch.Size = new System.Drawing.Size(294, 92);
            this.pnlFactorySearch.TabIndex = 80;
            this.pnlFactorySearch.Text = "||工場||";
            this.pnlFactorySearch.TitleCheckBoxVisible = false;
            this.pnlFactorySearch.TitleChecked = true;
            // 
            // pnlFactorySelect
            // 
            this.pnlFactorySelect.Controls.Add(this.btnFactorySelect);
            this.pnlFactorySelect.Controls.Add(this.labelSelectedFactory);
            this.pnlFactorySelect.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlFactorySelect.Location = new System.Drawing.Point(10, 32);
            this.pnlFactorySelect.Margin = new System.Windows.Forms.Padding(4);
            this.pnlFactorySelect.Name = "pnlFactorySelect";
            this.pnlFactorySelect.Size = new System.Drawing.Size(284, 60);
            this.pnlFactorySelect.TabIndex = 3;
            this.pnlFactorySelect.Visible = false;
            // 
            // btnFactorySelect
            // 
            this.btnFactorySelect.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnFactorySelect.BackgroundImage")));
            this.btnFactorySelect.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnFactorySelect.BackgroundSize = 0;
            this.btnFactorySelect.DisabledImage = null;
            this.btnFactorySelect.Dock = System.Windows.Forms.DockStyle.Right;
            this.btnFactorySelect.EnabledImage = null;
            this.btnFactorySelect.FillColor = System.Drawing.Color.Transparent;
            this.btnFactorySelect.FillColor2 = System.Drawing.Color.Transparent;
            this.btnFactorySelect.FlatAppearance.BorderSize = 0;
            this.btnFactorySelect.Location = new System.Drawing.Point(124, 30);
            this.btnFactorySelect.Margin = new System.Windows.Forms.Padding(4);
            this.btnFactorySelect.Name = "btnFactorySelect";
            this.btnFactorySelect.Size = new System.Drawing.Size(160, 30);
            this.btnFactorySelect.Style = Ralvero.Common.UI.ButtonStyle.Normal;
            this.btnFactorySelect.TabIndex = 0;
            this.btnFactorySelect.Text = "||工場選択||";
            this.btnFactorySelect.UseVisualStyleBackColor = true;
            this.btnFactorySelect.Click += new System.EventHandler(this.btnFactorySelect_Click);
            // 
            // labelSelectedFactory
            // 
            this.labelSelectedFactory.Dock = System.Windows.Forms.DockStyle.Top;
            this.labelSelectedFactory.Location = new System.Drawing.Point(0, 0);
            this.labelSelectedFactory.Margin = new System.Windows.Forms.Padding(4, 0, 4, 0);
            this.labelSelectedFactory.Name = "labelSelectedFactory";
            this.labelSelectedFactory.Size = new System.Drawing.Size(284, 30);
            this.labelSelectedFactory.TabIndex = 3;
            this.labelSelectedFactory.Text = "||選択工場\r\n||";
            this.labelSelectedFactory.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // ManageSparePartsForm
            // 
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
            this.ClientSize = new System.Drawing.Size(1264, 663);
            this.ConfigPanelWidth = 300;
            this.ConfigTitle = "||検索条件||";
            this.Icon = ((System.Drawing.Icon)(resources.GetObject("$this.Icon")));
            this.Name = "ManageSparePartsForm";
            this.Text = "||消耗品・予備品管理||";
            this.ToolPanelVisible = false;
            this.Load += new System.EventHandler(this.McAccidentStatusForm_Load);
            this.Shown += new System.EventHandler(this.ManageSparePartsForm_Shown);
            this.pnlConfig.ResumeLayout(false);
            this.pnlConfig.PerformLayout();
            this.pnlMain.ResumeLayout(false);
            this.pnlConfigTool.ResumeLayout(false);
            this.linerPanel1.ResumeLayout(false);
            this.pnlContent.ResumeLayout(false);
            this.pnlFactorySearch.ResumeLayout(false);
            this.pnlFactorySearch.PerformLayout();
            this.pnlFactorySelect.ResumeLayout(false);
            this.ResumeLayout(false);

        }

        #endregion

        private Ralvero.Common.UI.LinerPanel linerPanel1;
        private PrimaryButton btnUpdate;
        private Panel pnlContent;
        private Editor editor;
        private KMV.Controls.CheckablePanel pnlFactorySearch;
        private Panel pnlFactorySelect;
        private KmButton btnFactorySelect;
        private Label labelSelectedFactory;
        private Ctrls.ExpendablePartsInfoTableCtrl ctrlExpendablePartsInfoTable;
    }
}
