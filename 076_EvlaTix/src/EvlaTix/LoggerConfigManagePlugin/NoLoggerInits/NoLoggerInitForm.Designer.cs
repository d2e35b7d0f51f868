namespace EvlaTix.LoggerConfigManagePlugin.NoLoggerInits
{
    partial class NoLoggerInitForm
    {
        /// <summary>
        /// 必要なデザイナ変数です。
        /// </summary>
        private System.ComponentModel.IContainer components = null;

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

        #region コンポーネント デザイナで生成されたコード

        /// <summary>
        /// デザイナ サポートに必要なメソッドです。このメソッドの内容を
        /// コード エディタで変更しないでください。
        /// </summary>
        private void InitializeComponent()
        {
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(NoLoggerInitForm));
            this.label1 = new System.Windows.Forms.Label();
            this.linerPanel1 = new Ralvero.Common.UI.LinerPanel();
            this.linerPanel2 = new Ralvero.Common.UI.LinerPanel();
            this.panel2 = new System.Windows.Forms.Panel();
            this.linerPanel3 = new Ralvero.Common.UI.LinerPanel();
            this.btnExcelImport = new EvlaTix.KMLib.Controls.KmButton();
            this.btnExcelCreate = new EvlaTix.KMLib.Controls.KmButton();
            this.caption1 = new Ralvero.Common.UI.Caption();
            this.panel1 = new System.Windows.Forms.Panel();
            this.btnAdd = new EvlaTix.KMLib.Controls.KmButton();
            this.panel3 = new System.Windows.Forms.Panel();
            this.checkablePanel1 = new EvlaTix.KMV.Controls.CheckablePanel();
            this.pnlMain.SuspendLayout();
            this.linerPanel1.SuspendLayout();
            this.linerPanel2.SuspendLayout();
            this.panel2.SuspendLayout();
            this.linerPanel3.SuspendLayout();
            this.panel1.SuspendLayout();
            this.SuspendLayout();
            // 
            // pnlMain
            // 
            this.pnlMain.Controls.Add(this.linerPanel1);
            this.pnlMain.Controls.Add(this.label1);
            this.pnlMain.Location = new System.Drawing.Point(0, 0);
            this.pnlMain.Size = new System.Drawing.Size(984, 561);
            // 
            // pnlBottom
            // 
            this.pnlBottom.Location = new System.Drawing.Point(0, 561);
            // 
            // label1
            // 
            this.label1.Dock = System.Windows.Forms.DockStyle.Top;
            this.label1.Font = new System.Drawing.Font("MS UI Gothic", 20.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.label1.Location = new System.Drawing.Point(0, 0);
            this.label1.Name = "label1";
            this.label1.Size = new System.Drawing.Size(984, 150);
            this.label1.TabIndex = 1;
            this.label1.Text = "||行いたい作業を選択してください。||";
            this.label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            // 
            // linerPanel1
            // 
            this.linerPanel1.Controls.Add(this.linerPanel2);
            this.linerPanel1.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel1.Header.FontSize = 0F;
            this.linerPanel1.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel1.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel1.Header.Text = "";
            this.linerPanel1.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel1.Header.Visible = false;
            this.linerPanel1.Header.Width = 150;
            this.linerPanel1.Location = new System.Drawing.Point(0, 150);
            this.linerPanel1.Name = "linerPanel1";
            this.linerPanel1.Size = new System.Drawing.Size(984, 180);
            this.linerPanel1.TabIndex = 2;
            this.linerPanel1.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel1.UnderlineVisible = false;
            // 
            // linerPanel2
            // 
            this.linerPanel2.Controls.Add(this.panel2);
            this.linerPanel2.Controls.Add(this.panel1);
            this.linerPanel2.Header.FontSize = 0F;
            this.linerPanel2.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel2.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel2.Header.Text = "";
            this.linerPanel2.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel2.Header.Visible = false;
            this.linerPanel2.Header.Width = 150;
            this.linerPanel1.SetHorizontalDock(this.linerPanel2, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
            this.linerPanel2.Location = new System.Drawing.Point(92, 0);
            this.linerPanel2.Name = "linerPanel2";
            this.linerPanel2.Size = new System.Drawing.Size(800, 180);
            this.linerPanel2.TabIndex = 3;
            this.linerPanel2.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel2.UnderlineVisible = false;
            this.linerPanel1.SetVerticalDock(this.linerPanel2, Ralvero.Common.UI.LinerPanelVerticalDock.Middle);
            // 
            // panel2
            // 
            this.panel2.Controls.Add(this.linerPanel3);
            this.panel2.Controls.Add(this.caption1);
            this.linerPanel2.SetHorizontalDock(this.panel2, Ralvero.Common.UI.LinerPanelHorizontalDock.Right);
            this.panel2.Location = new System.Drawing.Point(300, 0);
            this.panel2.Name = "panel2";
            this.panel2.Size = new System.Drawing.Size(500, 180);
            this.panel2.TabIndex = 1;
            this.linerPanel2.SetVerticalDock(this.panel2, Ralvero.Common.UI.LinerPanelVerticalDock.Middle);
            // 
            // linerPanel3
            // 
            this.linerPanel3.Controls.Add(this.btnExcelImport);
            this.linerPanel3.Controls.Add(this.btnExcelCreate);
            this.linerPanel3.Dock = System.Windows.Forms.DockStyle.Fill;
            this.linerPanel3.Header.FontSize = 0F;
            this.linerPanel3.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel3.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel3.Header.Text = "";
            this.linerPanel3.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel3.Header.Visible = false;
            this.linerPanel3.Header.Width = 150;
            this.linerPanel3.Location = new System.Drawing.Point(0, 30);
            this.linerPanel3.Name = "linerPanel3";
            this.linerPanel3.Size = new System.Drawing.Size(500, 150);
            this.linerPanel3.TabIndex = 1;
            this.linerPanel3.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel3.UnderlineVisible = false;
            // 
            // btnExcelImport
            // 
            this.btnExcelImport.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnExcelImport.BackgroundImage")));
            this.btnExcelImport.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnExcelImport.BackgroundSize = 0;
            this.btnExcelImport.DisabledImage = null;
            this.btnExcelImport.EnabledImage = null;
            this.btnExcelImport.FillColor = System.Drawing.Color.Transparent;
            this.btnExcelImport.FillColor2 = System.Drawing.Color.Transparent;
            this.btnExcelImport.Font = new System.Drawing.Font("MS UI Gothic", 14.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel3.SetHorizontalDock(this.btnExcelImport, Ralvero.Common.UI.LinerPanelHorizontalDock.Center);
            this.btnExcelImport.Location = new System.Drawing.Point(250, 0);
            this.btnExcelImport.Name = "btnExcelImport";
            this.btnExcelImport.Size = new System.Drawing.Size(250, 150);
            this.btnExcelImport.Style = Ralvero.Common.UI.ButtonStyle.Normal;
            this.btnExcelImport.TabIndex = 2;
            this.btnExcelImport.Text = "||EXCELからインポート||";
            this.btnExcelImport.UseVisualStyleBackColor = true;
            this.linerPanel3.SetVerticalDock(this.btnExcelImport, Ralvero.Common.UI.LinerPanelVerticalDock.Middle);
            this.btnExcelImport.Click += new System.EventHandler(this.btnExcelImport_Click);
            // 
            // btnExcelCreate
            // 
            this.btnExcelCreate.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnExcelCreate.BackgroundImage")));
            this.btnExcelCreate.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnExcelCreate.BackgroundSize = 0;
            this.btnExcelCreate.DisabledImage = null;
            this.btnExcelCreate.EnabledImage = null;
            this.btnExcelCreate.FillColor = System.Drawing.Color.Transparent;
            this.btnExcelCreate.FillColor2 = System.Drawing.Color.Transparent;
            this.btnExcelCreate.Font = new System.Drawing.Font("MS UI Gothic", 14.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel3.SetHorizontalDock(this.btnExcelCreate, Ralvero.Common.UI.LinerPanelHorizontalDock.Center);
            this.btnExcelCreate.Location = new System.Drawing.Point(0, 0);
            this.btnExcelCreate.Name = "btnExcelCreate";
            this.btnExcelCreate.Size = new System.Drawing.Size(250, 150);
            this.btnExcelCreate.Style = Ralvero.Common.UI.ButtonStyle.Normal;
            this.btnExcelCreate.TabIndex = 1;
            this.btnExcelCreate.Text = "||空のEXCELを作成||";
            this.btnExcelCreate.UseVisualStyleBackColor = true;
            this.linerPanel3.SetVerticalDock(this.btnExcelCreate, Ralvero.Common.UI.LinerPanelVerticalDock.Middle);
            this.btnExcelCreate.Click += new System.EventHandler(this.btnExcelCreate_Click);
            // 
            // caption1
            // 
            this.caption1.CaptionBackColor = System.Drawing.Color.Empty;
            this.caption1.Dock = System.Windows.Forms.DockStyle.Top;
            this.caption1.Font = new System.Drawing.Font("MS UI Gothic", 14.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.caption1.Location = new System.Drawing.Point(0, 0);
            this.caption1.Name = "caption1";
            this.caption1.Size = new System.Drawing.Size(500, 30);
            this.caption1.Style = Ralvero.Common.UI.CaptionStyle.Normal;
            this.caption1.TabIndex = 0;
            this.caption1.TabStop = false;
            this.caption1.Text = "||EXCEL一括インポート||";
            // 
            // panel1
            // 
            this.panel1.Controls.Add(this.btnAdd);
            this.panel1.Controls.Add(this.panel3);
            this.linerPanel2.SetHorizontalDock(this.panel1, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.panel1.Location = new System.Drawing.Point(0, 0);
            this.panel1.Name = "panel1";
            this.panel1.Size = new System.Drawing.Size(250, 180);
            this.panel1.TabIndex = 0;
            this.linerPanel2.SetVerticalDock(this.panel1, Ralvero.Common.UI.LinerPanelVerticalDock.Middle);
            // 
            // btnAdd
            // 
            this.btnAdd.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnAdd.BackgroundImage")));
            this.btnAdd.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnAdd.BackgroundSize = 0;
            this.btnAdd.DisabledImage = null;
            this.btnAdd.Dock = System.Windows.Forms.DockStyle.Fill;
            this.btnAdd.EnabledImage = null;
            this.btnAdd.FillColor = System.Drawing.Color.Transparent;
            this.btnAdd.FillColor2 = System.Drawing.Color.Transparent;
            this.btnAdd.Font = new System.Drawing.Font("MS UI Gothic", 14.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.btnAdd.Location = new System.Drawing.Point(0, 30);
            this.btnAdd.Name = "btnAdd";
            this.btnAdd.Size = new System.Drawing.Size(250, 150);
            this.btnAdd.Style = Ralvero.Common.UI.ButtonStyle.Normal;
            this.btnAdd.TabIndex = 0;
            this.btnAdd.Text = "||１設備追加||";
            this.btnAdd.UseVisualStyleBackColor = true;
            this.btnAdd.Click += new System.EventHandler(this.btnAdd_Click);
            // 
            // panel3
            // 
            this.panel3.Dock = System.Windows.Forms.DockStyle.Top;
            this.panel3.Location = new System.Drawing.Point(0, 0);
            this.panel3.Name = "panel3";
            this.panel3.Size = new System.Drawing.Size(250, 30);
            this.panel3.TabIndex = 1;
            // 
            // checkablePanel1
            // 
            this.checkablePanel1.AutoSize = true;
            this.checkablePanel1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.checkablePanel1.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.checkablePanel1.Location = new System.Drawing.Point(0, 0);
            this.checkablePanel1.Margin = new System.Windows.Forms.Padding(0);
            this.checkablePanel1.MinimumSize = new System.Drawing.Size(200, 0);
            this.checkablePanel1.Name = "checkablePanel1";
            this.checkablePanel1.Padding = new System.Windows.Forms.Padding(10, 32, 0, 0);
            this.checkablePanel1.Size = new System.Drawing.Size(200, 32);
            this.checkablePanel1.TabIndex = 7;
            this.checkablePanel1.Text = "checkablePanel1";
            this.checkablePanel1.TitleCheckBoxVisible = true;
            this.checkablePanel1.TitleChecked = true;
            // 
            // NoLoggerInitForm
            // 
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
            this.ClientSize = new System.Drawing.Size(984, 561);
            this.ConfigPanelVisible = false;
            this.Controls.Add(this.checkablePanel1);
            this.Icon = ((System.Drawing.Icon)(resources.GetObject("$this.Icon")));
            this.Name = "NoLoggerInitForm";
            this.Text = "||非接続設備初期設定||";
            this.ToolPanelVisible = false;
            this.Controls.SetChildIndex(this.checkablePanel1, 0);
            this.Controls.SetChildIndex(this.pnlBottom, 0);
            this.Controls.SetChildIndex(this.pnlMain, 0);
            this.pnlMain.ResumeLayout(false);
            this.linerPanel1.ResumeLayout(false);
            this.linerPanel2.ResumeLayout(false);
            this.panel2.ResumeLayout(false);
            this.linerPanel3.ResumeLayout(false);
            this.panel1.ResumeLayout(false);
            this.ResumeLayout(false);
            this.PerformLayout();

        }

        #endregion

        private System.Windows.Forms.Label label1;
        private Ralvero.Common.UI.LinerPanel linerPanel1;
        private Ralvero.Common.UI.LinerPanel linerPanel2;
        private System.Windows.Forms.Panel panel2;
        private System.Windows.Forms.Panel panel1;
        private KMV.Controls.CheckablePanel checkablePanel1;
        private KMLib.Controls.KmButton btnAdd;
        private Ralvero.Common.UI.Caption caption1;
        private System.Windows.Forms.Panel panel3;
        private Ralvero.Common.UI.LinerPanel linerPanel3;
        private KMLib.Controls.KmButton btnExcelImport;
        private KMLib.Controls.KmButton btnExcelCreate;
    }
}
