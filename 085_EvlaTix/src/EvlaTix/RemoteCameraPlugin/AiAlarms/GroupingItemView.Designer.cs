namespace EvlaTix.RemoteCameraPlugin.AiAlarms
{
    partial class GroupingItemView
    {
        /// <summary>
        /// 必要なデザイナー変数です。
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

        /// <summary>
        /// デザイナー サポートに必要なメソッドです。
        /// </summary>
        private void InitializeComponent()
        {
            this.components = new System.ComponentModel.Container();
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(GroupingItemView));
            this.linerPanel1 = new Ralvero.Common.UI.LinerPanel();
            this.pnlNone = new System.Windows.Forms.Panel();
            this.btnNone = new EvlaTix.KMLib.Controls.KmButton();
            this.pnlNg = new System.Windows.Forms.Panel();
            this.btnNg = new EvlaTix.KMLib.Controls.KmButton();
            this.pnlOk = new System.Windows.Forms.Panel();
            this.btnOk = new EvlaTix.KMLib.Controls.KmButton();
            this.lblDate = new System.Windows.Forms.Label();
            this.pic = new System.Windows.Forms.PictureBox();
            this.editor = new Ralvero.Common.UI.Editor(this.components);
            this.panel1 = new System.Windows.Forms.Panel();
            this.linerPanel1.SuspendLayout();
            this.pnlNone.SuspendLayout();
            this.pnlNg.SuspendLayout();
            this.pnlOk.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.pic)).BeginInit();
            this.panel1.SuspendLayout();
            this.SuspendLayout();
            // 
            // linerPanel1
            // 
            this.linerPanel1.Controls.Add(this.pnlNone);
            this.linerPanel1.Controls.Add(this.pnlNg);
            this.linerPanel1.Controls.Add(this.pnlOk);
            this.linerPanel1.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.linerPanel1.Header.FontSize = 0F;
            this.linerPanel1.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel1.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel1.Header.Text = "";
            this.linerPanel1.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel1.Header.Visible = false;
            this.linerPanel1.Header.Width = 150;
            this.linerPanel1.Location = new System.Drawing.Point(0, 190);
            this.linerPanel1.Name = "linerPanel1";
            this.linerPanel1.Size = new System.Drawing.Size(220, 30);
            this.linerPanel1.TabIndex = 0;
            this.linerPanel1.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel1.UnderlineVisible = false;
            // 
            // pnlNone
            // 
            this.pnlNone.Controls.Add(this.btnNone);
            this.linerPanel1.SetHorizontalDock(this.pnlNone, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
            this.pnlNone.Location = new System.Drawing.Point(146, 0);
            this.pnlNone.Name = "pnlNone";
            this.pnlNone.Size = new System.Drawing.Size(74, 30);
            this.pnlNone.TabIndex = 4;
            this.linerPanel1.SetVerticalDock(this.pnlNone, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // btnNone
            // 
            this.btnNone.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnNone.BackgroundImage")));
            this.btnNone.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnNone.BackgroundSize = 0;
            this.btnNone.DisabledImage = null;
            this.btnNone.Dock = System.Windows.Forms.DockStyle.Fill;
            this.btnNone.EnabledImage = null;
            this.btnNone.FillColor = System.Drawing.Color.Transparent;
            this.btnNone.FillColor2 = System.Drawing.Color.Transparent;
            this.btnNone.FlatAppearance.BorderSize = 0;
            this.btnNone.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            this.btnNone.Location = new System.Drawing.Point(0, 0);
            this.btnNone.Name = "btnNone";
            this.btnNone.Size = new System.Drawing.Size(74, 30);
            this.btnNone.Style = Ralvero.Common.UI.ButtonStyle.Normal;
            this.btnNone.TabIndex = 2;
            this.btnNone.Text = "||除外||";
            this.btnNone.UseVisualStyleBackColor = true;
            this.btnNone.Click += new System.EventHandler(this.btnNone_Click);
            // 
            // pnlNg
            // 
            this.pnlNg.Controls.Add(this.btnNg);
            this.linerPanel1.SetHorizontalDock(this.pnlNg, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
            this.pnlNg.Location = new System.Drawing.Point(73, 0);
            this.pnlNg.Name = "pnlNg";
            this.pnlNg.Size = new System.Drawing.Size(73, 30);
            this.pnlNg.TabIndex = 4;
            this.linerPanel1.SetVerticalDock(this.pnlNg, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // btnNg
            // 
            this.btnNg.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnNg.BackgroundImage")));
            this.btnNg.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnNg.BackgroundSize = 0;
            this.btnNg.DisabledImage = null;
            this.btnNg.Dock = System.Windows.Forms.DockStyle.Fill;
            this.btnNg.EnabledImage = null;
            this.btnNg.FillColor = System.Drawing.Color.Transparent;
            this.btnNg.FillColor2 = System.Drawing.Color.Transparent;
            this.btnNg.FlatAppearance.BorderSize = 0;
            this.btnNg.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            this.btnNg.Location = new System.Drawing.Point(0, 0);
            this.btnNg.Name = "btnNg";
            this.btnNg.Size = new System.Drawing.Size(73, 30);
            this.btnNg.Style = Ralvero.Common.UI.ButtonStyle.Normal;
            this.btnNg.TabIndex = 1;
            this.btnNg.Text = "||異常||";
            this.btnNg.UseVisualStyleBackColor = true;
            this.btnNg.Click += new System.EventHandler(this.btnNg_Click);
            // 
            // pnlOk
            // 
            this.pnlOk.Controls.Add(this.btnOk);
            this.linerPanel1.SetHorizontalDock(this.pnlOk, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
            this.pnlOk.Location = new System.Drawing.Point(0, 0);
            this.pnlOk.Name = "pnlOk";
            this.pnlOk.Size = new System.Drawing.Size(73, 30);
            this.pnlOk.TabIndex = 3;
            this.linerPanel1.SetVerticalDock(this.pnlOk, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // btnOk
            // 
            this.btnOk.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnOk.BackgroundImage")));
            this.btnOk.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnOk.BackgroundSize = 0;
            this.btnOk.DisabledImage = null;
            this.btnOk.Dock = System.Windows.Forms.DockStyle.Fill;
            this.btnOk.EnabledImage = null;
            this.btnOk.FillColor = System.Drawing.Color.Transparent;
            this.btnOk.FillColor2 = System.Drawing.Color.Transparent;
            this.btnOk.FlatAppearance.BorderSize = 0;
            this.btnOk.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            this.btnOk.Location = new System.Drawing.Point(0, 0);
            this.btnOk.Name = "btnOk";
            this.btnOk.Size = new System.Drawing.Size(73, 30);
            this.btnOk.Style = Ralvero.Common.UI.ButtonStyle.Normal;
            this.btnOk.TabIndex = 0;
            this.btnOk.Text = "||正常||";
            this.btnOk.UseVisualStyleBackColor = true;
            this.btnOk.Click += new System.EventHandler(this.btnOk_Click);
            // 
            // lblDate
            // 
            this.lblDate.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.lblDate.Location = new System.Drawing.Point(0, 170);
            this.lblDate.Name = "lblDate";
            this.lblDate.Size = new System.Drawing.Size(220, 20);
            this.lblDate.TabIndex = 1;
            this.lblDate.Text = "***";
            this.lblDate.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            // 
            // pic
            // 
            this.pic.Dock = System.Windows.Forms.DockStyle.Fill;
            this.pic.Location = new System.Drawing.Point(2, 2);
            this.pic.Name = "pic";
            this.pic.Size = new System.Drawing.Size(216, 166);
            this.pic.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom;
            this.pic.TabIndex = 2;
            this.pic.TabStop = false;
            this.pic.DoubleClick += new System.EventHandler(this.pic_DoubleClick);
            // 
            // editor
            // 
            this.editor.ConfigToCtl += new System.EventHandler(this.editor_ConfigToCtl);
            // 
            // panel1
            // 
            this.panel1.Controls.Add(this.pic);
            this.panel1.Dock = System.Windows.Forms.DockStyle.Fill;
            this.panel1.Location = new System.Drawing.Point(0, 0);
            this.panel1.Name = "panel1";
            this.panel1.Padding = new System.Windows.Forms.Padding(2);
            this.panel1.Size = new System.Drawing.Size(220, 170);
            this.panel1.TabIndex = 3;
            // 
            // GroupingItemView
            // 
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
            this.BackColor = System.Drawing.SystemColors.ControlDark;
            this.Controls.Add(this.panel1);
            this.Controls.Add(this.lblDate);
            this.Controls.Add(this.linerPanel1);
            this.Font = new System.Drawing.Font("MS UI Gothic", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.Margin = new System.Windows.Forms.Padding(10);
            this.Name = "GroupingItemView";
            this.Size = new System.Drawing.Size(220, 220);
            this.Load += new System.EventHandler(this.GroupingItemView_Load);
            this.linerPanel1.ResumeLayout(false);
            this.pnlNone.ResumeLayout(false);
            this.pnlNg.ResumeLayout(false);
            this.pnlOk.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.pic)).EndInit();
            this.panel1.ResumeLayout(false);
            this.ResumeLayout(false);
        }

        private Ralvero.Common.UI.LinerPanel linerPanel1;
        private System.Windows.Forms.Label lblDate;
        private System.Windows.Forms.PictureBox pic;
        private Ralvero.Common.UI.Editor editor;
        private System.Windows.Forms.Panel panel1;
        private EvlaTix.KMLib.Controls.KmButton btnNone;
        private EvlaTix.KMLib.Controls.KmButton btnNg;
        private EvlaTix.KMLib.Controls.KmButton btnOk;
        private System.Windows.Forms.Panel pnlNone;
        private System.Windows.Forms.Panel pnlNg;
        private System.Windows.Forms.Panel pnlOk;
    }
}
