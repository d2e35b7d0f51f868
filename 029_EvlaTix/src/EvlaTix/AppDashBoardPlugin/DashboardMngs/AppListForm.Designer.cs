namespace EvlaTix.AppDashBoardPlugin.DashboardMngs
{
    partial class AppListForm
    {
        /// <summary>
        /// 必要なデザイナー変数です。
        /// </summary>
        private System.ComponentModel.IContainer components = null;
        private KMLib.Controls.KmButton btnAdd;
        private KMLib.Controls.KmButton btnEdit;
        private KMLib.Controls.KmButton btnBackward;
        private KMLib.Controls.KmButton btmForward;
        private KMLib.Controls.KmButton btnDelete;
        private KMLib.Controls.KmButton btnCopy;
        private System.Windows.Forms.Panel panel1;
        private System.Windows.Forms.Panel space1;
        private System.Windows.Forms.FlowLayoutPanel pnlAppList;
        private System.Windows.Forms.Panel pnlAppInfo;
        private KMV.Controls.CheckablePanel pnlAppDescription;
        private System.Windows.Forms.Label lblAppDescription;
        private KMV.Controls.CheckablePanel pnlAppName;
        private System.Windows.Forms.Label lblAppName;
        private KMLib.Controls.KmSplitter kmSplitter1;
        private KMLib.Controls.KmButton btnShareFile;
        private System.Windows.Forms.Panel panel2;

        /// <summary>
        /// 使用中のリソースをすべてクリーンアップします。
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
            var resources = new System.ComponentModel.ComponentResourceManager(typeof(AppListForm));
            this.btnAdd = new KMLib.Controls.KmButton();
            this.btnEdit = new KMLib.Controls.KmButton();
            this.btnCopy = new KMLib.Controls.KmButton();
            this.btnDelete = new KMLib.Controls.KmButton();
            this.btmForward = new KMLib.Controls.KmButton();
            this.btnBackward = new KMLib.Controls.KmButton();
            this.space1 = new System.Windows.Forms.Panel();
            this.panel1 = new System.Windows.Forms.Panel();
            this.pnlAppList = new System.Windows.Forms.FlowLayoutPanel();
            this.pnlAppInfo = new System.Windows.Forms.Panel();
            this.pnlAppDescription = new KMV.Controls.CheckablePanel();
            this.lblAppDescription = new System.Windows.Forms.Label();
            this.pnlAppName = new KMV.Controls.CheckablePanel();
            this.lblAppName = new System.Windows.Forms.Label();
            this.kmSplitter1 = new KMLib.Controls.KmSplitter();
            this.panel2 = new System.Windows.Forms.Panel();
            this.btnShareFile = new EvlaTix.KMLib.Controls.KmButton();
            this.pnlTool.SuspendLayout();
            this.pnlMain.SuspendLayout();
            this.pnlAppInfo.SuspendLayout();
            this.pnlAppDescription.SuspendLayout();
            this.pnlAppName.SuspendLayout();
            this.SuspendLayout();
            // 
            // pnlConfig
            // 
            this.pnlConfig.Location = new System.Drawing.Point(0, 0);
            this.pnlConfig.Size = new System.Drawing.Size(250, 713);
            // 
            // pnlTool
            // 
            this.pnlTool.Controls.Add(this.btnShareFile);
            this.pnlTool.Controls.Add(this.panel2);
            this.pnlTool.Controls.Add(this.btnBackward);
            this.pnlTool.Controls.Add(this.btmForward);
            this.pnlTool.Controls.Add(this.panel1);
            this.pnlTool.Controls.Add(this.btnDelete);
            this.pnlTool.Controls.Add(this.btnCopy);
            this.pnlTool.Controls.Add(this.btnEdit);
            this.pnlTool.Controls.Add(this.space1);
            this.pnlTool.Controls.Add(this.btnAdd);
            this.pnlTool.Size = new System.Drawing.Size(1105, 34);
            // 
            // pnlMain
            // 
            this.pnlMain.Controls.Add(this.pnlAppList);
            this.pnlMain.Controls.Add(this.kmSplitter1);
            this.pnlMain.Controls.Add(this.pnlAppInfo);
            this.pnlMain.Location = new System.Drawing.Point(0, 38);
            this.pnlMain.Size = new System.Drawing.Size(1105, 697);
            // 
            // pnlBottom
            // 
            this.pnlBottom.Location = new System.Drawing.Point(0, 735);
            this.pnlBottom.Size = new System.Drawing.Size(1105, 0);
            // 
            // btnAdd
            // 
            this.btnAdd.AutoSize = true;
            this.btnAdd.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnAdd.BackgroundImage")));
            this.btnAdd.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnAdd.BackgroundSize = 0;
            this.btnAdd.DisabledImage = null;
            this.btnAdd.Dock = System.Windows.Forms.DockStyle.Left;
            this.btnAdd.EnabledImage = null;
            this.btnAdd.FillColor = System.Drawing.Color.Transparent;
            this.btnAdd.FillColor2 = System.Drawing.Color.Transparent;
            this.btnAdd.Location = new System.Drawing.Point(2, 2);
            this.btnAdd.Name = "btnAdd";
            this.btnAdd.Size = new System.Drawing.Size(98, 30);
            this.btnAdd.Style = Ralvero.Common.UI.ButtonStyle.Logo;
            this.btnAdd.TabIndex = 1;
            this.btnAdd.Text = "||アプリ追加||";
            this.btnAdd.UseVisualStyleBackColor = true;
            this.btnAdd.Click += new System.EventHandler(this.btnAdd_Click);
            // 
            // btnEdit
            // 
            this.btnEdit.AutoSize = true;
            this.btnEdit.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnEdit.BackgroundImage")));
            this.btnEdit.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnEdit.BackgroundSize = 0;
            this.btnEdit.DisabledImage = null;
            this.btnEdit.Dock = System.Windows.Forms.DockStyle.Left;
            this.btnEdit.EnabledImage = null;
            this.btnEdit.FillColor = System.Drawing.Color.Transparent;
            this.btnEdit.FillColor2 = System.Drawing.Color.Transparent;
            this.btnEdit.Location = new System.Drawing.Point(116, 2);
            this.btnEdit.Name = "btnEdit";
            this.btnEdit.Size = new System.Drawing.Size(97, 30);
            this.btnEdit.Style = Ralvero.Common.UI.ButtonStyle.Logo;
            this.btnEdit.TabIndex = 2;
            this.btnEdit.Text = "||編集||";
            this.btnEdit.UseVisualStyleBackColor = true;
            this.btnEdit.Click += new System.EventHandler(this.btnEdit_Click);
            // 
            // btnCopy
            // 
            this.btnCopy.AutoSize = true;
            this.btnCopy.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnCopy.BackgroundImage")));
            this.btnCopy.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnCopy.BackgroundSize = 0;
            this.btnCopy.DisabledImage = null;
            this.btnCopy.Dock = System.Windows.Forms.DockStyle.Left;
            this.btnCopy.EnabledImage = null;
            this.btnCopy.FillColor = System.Drawing.Color.Transparent;
            this.btnCopy.FillColor2 = System.Drawing.Color.Transparent;
            this.btnCopy.Location = new System.Drawing.Point(213, 2);
            this.btnCopy.Name = "btnCopy";
            this.btnCopy.Size = new System.Drawing.Size(97, 30);
            this.btnCopy.Style = Ralvero.Common.UI.ButtonStyle.Logo;
            this.btnCopy.TabIndex = 3;
            this.btnCopy.Text = "||コピー||";
            this.btnCopy.UseVisualStyleBackColor = true;
            this.btnCopy.Click += new System.EventHandler(this.btnCopy_Click);
            // 
            // btnDelete
            // 
            this.btnDelete.AutoSize = true;
            this.btnDelete.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnDelete.BackgroundImage")));
            this.btnDelete.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnDelete.BackgroundSize = 0;
            this.btnDelete.DisabledImage = null;
            this.btnDelete.Dock = System.Windows.Forms.DockStyle.Left;
            this.btnDelete.EnabledImage = null;
            this.btnDelete.FillColor = System.Drawing.Color.Transparent;
            this.btnDelete.FillColor2 = System.Drawing.Color.Transparent;
            this.btnDelete.Location = new System.Drawing.Point(310, 2);
            this.btnDelete.Name = "btnDelete";
            this.btnDelete.Size = new System.Drawing.Size(97, 30);
            this.btnDelete.Style = Ralvero.Common.UI.ButtonStyle.Logo;
            this.btnDelete.TabIndex = 4;
            this.btnDelete.Text = "||削除||";
            this.btnDelete.UseVisualStyleBackColor = true;
            this.btnDelete.Click += new System.EventHandler(this.btnDelete_Click);
            // 
            // btmForward
            // 
            this.btmForward.AutoSize = true;
            this.btmForward.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btmForward.BackgroundImage")));
            this.btmForward.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btmForward.BackgroundSize = 0;
            this.btmForward.DisabledImage = null;
            this.btmForward.Dock = System.Windows.Forms.DockStyle.Left;
            this.btmForward.EnabledImage = null;
            this.btmForward.FillColor = System.Drawing.Color.Transparent;
            this.btmForward.FillColor2 = System.Drawing.Color.Transparent;
            this.btmForward.Location = new System.Drawing.Point(423, 2);
            this.btmForward.Name = "btmForward";
            this.btmForward.Size = new System.Drawing.Size(97, 30);
            this.btmForward.Style = Ralvero.Common.UI.ButtonStyle.Logo;
            this.btmForward.TabIndex = 5;
            this.btmForward.Text = "||前へ||";
            this.btmForward.UseVisualStyleBackColor = true;
            this.btmForward.Click += new System.EventHandler(this.btmForward_Click);
            // 
            // btnBackward
            // 
            this.btnBackward.AutoSize = true;
            this.btnBackward.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnBackward.BackgroundImage")));
            this.btnBackward.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnBackward.BackgroundSize = 0;
            this.btnBackward.DisabledImage = null;
            this.btnBackward.Dock = System.Windows.Forms.DockStyle.Left;
            this.btnBackward.EnabledImage = null;
            this.btnBackward.FillColor = System.Drawing.Color.Transparent;
            this.btnBackward.FillColor2 = System.Drawing.Color.Transparent;
            this.btnBackward.Location = new System.Drawing.Point(520, 2);
            this.btnBackward.Name = "btnBackward";
            this.btnBackward.Size = new System.Drawing.Size(97, 30);
            this.btnBackward.Style = Ralvero.Common.UI.ButtonStyle.Logo;
            this.btnBackward.TabIndex = 6;
            this.btnBackward.Text = "||後ろへ||";
            this.btnBackward.UseVisualStyleBackColor = true;
            this.btnBackward.Click += new System.EventHandler(this.btnBackward_Click);
            // 
            // space1
            // 
            this.space1.Dock = System.Windows.Forms.DockStyle.Left;
            this.space1.Location = new System.Drawing.Point(100, 2);
            this.space1.Name = "space1";
            this.space1.Size = new System.Drawing.Size(16, 30);
            this.space1.TabIndex = 7;
            // 
            // panel1
            // 
            this.panel1.Dock = System.Windows.Forms.DockStyle.Left;
            this.panel1.Location = new System.Drawing.Point(407, 2);
            this.panel1.Name = "panel1";
            this.panel1.Size = new System.Drawing.Size(16, 30);
            this.panel1.TabIndex = 8;
            // 
            // pnlAppList
            // 
            this.pnlAppList.AutoScroll = true;
            this.pnlAppList.Dock = System.Windows.Forms.DockStyle.Fill;
            this.pnlAppList.Location = new System.Drawing.Point(0, 0);
            this.pnlAppList.Name = "pnlAppList";
            this.pnlAppList.Size = new System.Drawing.Size(895, 697);
            this.pnlAppList.TabIndex = 0;
            this.pnlAppList.Click += new System.EventHandler(this.pnlAppList_Click);
            // 
            // pnlAppInfo
            // 
            this.pnlAppInfo.Controls.Add(this.pnlAppDescription);
            this.pnlAppInfo.Controls.Add(this.pnlAppName);
            this.pnlAppInfo.Dock = System.Windows.Forms.DockStyle.Right;
            this.pnlAppInfo.Location = new System.Drawing.Point(905, 0);
            this.pnlAppInfo.Name = "pnlAppInfo";
            this.pnlAppInfo.Size = new System.Drawing.Size(200, 697);
            this.pnlAppInfo.TabIndex = 0;
            // 
            // pnlAppDescription
            // 
            this.pnlAppDescription.AutoSize = true;
            this.pnlAppDescription.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.pnlAppDescription.Controls.Add(this.lblAppDescription);
            this.pnlAppDescription.Dock = System.Windows.Forms.DockStyle.Fill;
            this.pnlAppDescription.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.pnlAppDescription.Location = new System.Drawing.Point(0, 47);
            this.pnlAppDescription.Margin = new System.Windows.Forms.Padding(0);
            this.pnlAppDescription.Name = "pnlAppDescription";
            this.pnlAppDescription.Padding = new System.Windows.Forms.Padding(10, 32, 0, 0);
            this.pnlAppDescription.Size = new System.Drawing.Size(200, 650);
            this.pnlAppDescription.TabIndex = 13;
            this.pnlAppDescription.Text = "||説明||";
            this.pnlAppDescription.TitleCheckBoxVisible = false;
            this.pnlAppDescription.TitleChecked = true;
            // 
            // lblAppDescription
            // 
            this.lblAppDescription.Dock = System.Windows.Forms.DockStyle.Top;
            this.lblAppDescription.Location = new System.Drawing.Point(10, 32);
            this.lblAppDescription.Name = "lblAppDescription";
            this.lblAppDescription.Size = new System.Drawing.Size(190, 618);
            this.lblAppDescription.TabIndex = 4;
            this.lblAppDescription.Text = "***";
            // 
            // pnlAppName
            // 
            this.pnlAppName.AutoSize = true;
            this.pnlAppName.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.pnlAppName.Controls.Add(this.lblAppName);
            this.pnlAppName.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlAppName.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.pnlAppName.Location = new System.Drawing.Point(0, 0);
            this.pnlAppName.Margin = new System.Windows.Forms.Padding(0);
            this.pnlAppName.Name = "pnlAppName";
            this.pnlAppName.Padding = new System.Windows.Forms.Padding(10, 32, 0, 0);
            this.pnlAppName.Size = new System.Drawing.Size(200, 47);
            this.pnlAppName.TabIndex = 12;
            this.pnlAppName.Text = "||名称||";
            this.pnlAppName.TitleCheckBoxVisible = false;
            this.pnlAppName.TitleChecked = true;
            // 
            // lblAppName
            // 
            this.lblAppName.AutoSize = true;
            this.lblAppName.Dock = System.Windows.Forms.DockStyle.Top;
            this.lblAppName.Location = new System.Drawing.Point(10, 32);
            this.lblAppName.Name = "lblAppName";
            this.lblAppName.Size = new System.Drawing.Size(31, 15);
            this.lblAppName.TabIndex = 4;
            this.lblAppName.Text = "***";
            this.lblAppName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // kmSplitter1
            // 
            this.kmSplitter1.BackColor = System.Drawing.Color.Transparent;
            this.kmSplitter1.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("kmSplitter1.BackgroundImage")));
            this.kmSplitter1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom;
            this.kmSplitter1.CanExpand = true;
            this.kmSplitter1.Dock = System.Windows.Forms.DockStyle.Right;
            this.kmSplitter1.Location = new System.Drawing.Point(895, 0);
            this.kmSplitter1.MinSize = 0;
            this.kmSplitter1.MouseOverBackColor = System.Drawing.Color.Empty;
            this.kmSplitter1.Name = "kmSplitter1";
            this.kmSplitter1.Size = new System.Drawing.Size(10, 697);
            this.kmSplitter1.TabIndex = 23;
            this.kmSplitter1.TabStop = false;
            // 
            // panel2
            // 
            this.panel2.Dock = System.Windows.Forms.DockStyle.Left;
            this.panel2.Location = new System.Drawing.Point(617, 2);
            this.panel2.Name = "panel2";
            this.panel2.Size = new System.Drawing.Size(16, 30);
            this.panel2.TabIndex = 9;
            // 
            // btnShareFile
            // 
            this.btnShareFile.AutoSize = true;
            this.btnShareFile.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnShareFile.BackgroundImage")));
            this.btnShareFile.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnShareFile.BackgroundSize = 0;
            this.btnShareFile.DisabledImage = null;
            this.btnShareFile.Dock = System.Windows.Forms.DockStyle.Left;
            this.btnShareFile.EnabledImage = null;
            this.btnShareFile.FillColor = System.Drawing.Color.Transparent;
            this.btnShareFile.FillColor2 = System.Drawing.Color.Transparent;
            this.btnShareFile.Location = new System.Drawing.Point(633, 2);
            this.btnShareFile.Name = "btnShareFile";
            this.btnShareFile.Size = new System.Drawing.Size(126, 30);
            this.btnShareFile.Style = Ralvero.Common.UI.ButtonStyle.Logo;
            this.btnShareFile.TabIndex = 10;
            this.btnShareFile.Text = "||共有ファイル作成||";
            this.btnShareFile.UseVisualStyleBackColor = true;
            this.btnShareFile.Click += new System.EventHandler(this.btnShareFile_Click);
            // 
            // AppListForm
            // 
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
            this.ClientSize = new System.Drawing.Size(1105, 735);
            this.ConfigPanelVisible = false;
            this.ConfigTitleVisible = false;
            this.ConfigToolPanelVisible = false;
            this.Name = "AppListForm";
            this.Text = "AppListForm";
            this.Load += new System.EventHandler(this.AppListForm_Load);
            this.pnlTool.ResumeLayout(false);
            this.pnlTool.PerformLayout();
            this.pnlMain.ResumeLayout(false);
            this.pnlAppInfo.ResumeLayout(false);
            this.pnlAppInfo.PerformLayout();
            this.pnlAppDescription.ResumeLayout(false);
            this.pnlAppDescription.PerformLayout();
            this.pnlAppName.ResumeLayout(false);
            this.pnlAppName.PerformLayout();
            this.ResumeLayout(false);

        }
        #endregion
    }
}
