namespace EvlaTix.ObjectDetectionResultPlugin.ImageViews
{
    partial class ImageViewForm
    {
        /// <summary>
        /// 必要なデザイナー変数です。
        /// </summary>
        private System.ComponentModel.IContainer components = null;

        /// <summary>
        /// 使用中のリソースをすべてクリーンアップします。
        /// </summary>
        /// <param name="disposing">マネージリソースが破棄される場合 true、破棄されない場合は false です。</param>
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
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(ImageViewForm));
            this.mcSelectCtrl = new EvlaTix.KMV.Controls.CheckableMcSelectCtrl();
            this.checkablePanel1 = new EvlaTix.KMV.Controls.CheckablePanel();
            this.kmImageFileWrite = new EvlaTix.KMLib.Controls.KmButton();
            this.panel1 = new System.Windows.Forms.Panel();
            this.rdoResultImage = new EvlaTix.KMLib.Controls.KmRadioButton();
            this.rdoRawImage = new EvlaTix.KMLib.Controls.KmRadioButton();
            this.checkablePanel2 = new EvlaTix.KMV.Controls.CheckablePanel();
            this.lblInfo = new System.Windows.Forms.Label();
            this.imageView = new Ralvero.Common.UI.ImageView();
            this.editor = new Ralvero.Common.UI.Editor(this.components);
            this.checkablePanel3 = new EvlaTix.KMV.Controls.CheckablePanel();
            this.lblDate = new System.Windows.Forms.Label();
            this.pnlConfig.SuspendLayout();
            this.pnlMain.SuspendLayout();
            this.checkablePanel1.SuspendLayout();
            this.checkablePanel2.SuspendLayout();
            this.checkablePanel3.SuspendLayout();
            this.SuspendLayout();
            // 
            // pnlConfig
            // 
            this.pnlConfig.Controls.Add(this.checkablePanel2);
            this.pnlConfig.Controls.Add(this.checkablePanel1);
            this.pnlConfig.Controls.Add(this.checkablePanel3);
            this.pnlConfig.Controls.Add(this.mcSelectCtrl);
            this.pnlConfig.Location = new System.Drawing.Point(0, 0);
            this.pnlConfig.Size = new System.Drawing.Size(250, 450);
            // 
            // pnlMain
            // 
            this.pnlMain.Controls.Add(this.imageView);
            this.pnlMain.Location = new System.Drawing.Point(260, 0);
            this.pnlMain.Size = new System.Drawing.Size(540, 450);
            // 
            // pnlBottom
            // 
            this.pnlBottom.Location = new System.Drawing.Point(0, 450);
            this.pnlBottom.Size = new System.Drawing.Size(800, 0);
            // 
            // mcSelectCtrl
            // 
            this.mcSelectCtrl.AutoSize = true;
            this.mcSelectCtrl.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.mcSelectCtrl.CanMcSelect = false;
            this.mcSelectCtrl.CanMultiSelect = false;
            this.mcSelectCtrl.Dock = System.Windows.Forms.DockStyle.Top;
            this.mcSelectCtrl.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.mcSelectCtrl.Location = new System.Drawing.Point(6, 6);
            this.mcSelectCtrl.Margin = new System.Windows.Forms.Padding(0);
            this.mcSelectCtrl.Name = "mcSelectCtrl";
            this.mcSelectCtrl.Padding = new System.Windows.Forms.Padding(10, 32, 0, 0);
            this.mcSelectCtrl.SelectedUpperLimit = 2147483647;
            this.mcSelectCtrl.Size = new System.Drawing.Size(238, 45);
            this.mcSelectCtrl.TabIndex = 1;
            this.mcSelectCtrl.Text = "||対象設備||";
            this.mcSelectCtrl.TitleCheckBoxVisible = false;
            this.mcSelectCtrl.TitleChecked = true;
            // 
            // checkablePanel1
            // 
            this.checkablePanel1.AutoSize = true;
            this.checkablePanel1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.checkablePanel1.Controls.Add(this.kmImageFileWrite);
            this.checkablePanel1.Controls.Add(this.panel1);
            this.checkablePanel1.Controls.Add(this.rdoResultImage);
            this.checkablePanel1.Controls.Add(this.rdoRawImage);
            this.checkablePanel1.Dock = System.Windows.Forms.DockStyle.Top;
            this.checkablePanel1.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.checkablePanel1.Location = new System.Drawing.Point(6, 98);
            this.checkablePanel1.Margin = new System.Windows.Forms.Padding(0);
            this.checkablePanel1.Name = "checkablePanel1";
            this.checkablePanel1.Padding = new System.Windows.Forms.Padding(10, 32, 0, 0);
            this.checkablePanel1.Size = new System.Drawing.Size(238, 162);
            this.checkablePanel1.TabIndex = 2;
            this.checkablePanel1.Text = "||画像||";
            this.checkablePanel1.TitleCheckBoxVisible = false;
            this.checkablePanel1.TitleChecked = true;
            // 
            // kmImageFileWrite
            // 
            this.kmImageFileWrite.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("kmImageFileWrite.BackgroundImage")));
            this.kmImageFileWrite.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.kmImageFileWrite.BackgroundSize = 0;
            this.kmImageFileWrite.DisabledImage = null;
            this.kmImageFileWrite.Dock = System.Windows.Forms.DockStyle.Top;
            this.kmImageFileWrite.EnabledImage = null;
            this.kmImageFileWrite.FillColor = System.Drawing.Color.Transparent;
            this.kmImageFileWrite.FillColor2 = System.Drawing.Color.Transparent;
            this.kmImageFileWrite.Location = new System.Drawing.Point(10, 122);
            this.kmImageFileWrite.Name = "kmImageFileWrite";
            this.kmImageFileWrite.Size = new System.Drawing.Size(228, 40);
            this.kmImageFileWrite.Style = Ralvero.Common.UI.ButtonStyle.FlatScaled;
            this.kmImageFileWrite.TabIndex = 17;
            this.kmImageFileWrite.Text = "||画像ファイル保存||";
            this.kmImageFileWrite.UseVisualStyleBackColor = true;
            this.kmImageFileWrite.Click += new System.EventHandler(this.kmImageFileWrite_Click);
            // 
            // panel1
            // 
            this.panel1.Dock = System.Windows.Forms.DockStyle.Top;
            this.panel1.Location = new System.Drawing.Point(10, 112);
            this.panel1.Name = "panel1";
            this.panel1.Size = new System.Drawing.Size(228, 10);
            this.panel1.TabIndex = 18;
            // 
            // rdoResultImage
            // 
            this.rdoResultImage.Dock = System.Windows.Forms.DockStyle.Top;
            this.rdoResultImage.Location = new System.Drawing.Point(10, 72);
            this.rdoResultImage.Name = "rdoResultImage";
            this.rdoResultImage.Size = new System.Drawing.Size(228, 40);
            this.rdoResultImage.TabIndex = 16;
            this.rdoResultImage.TabStop = true;
            this.rdoResultImage.Text = "***";
            this.rdoResultImage.UseVisualStyleBackColor = true;
            this.rdoResultImage.CheckedChanged += new System.EventHandler(this.ctl_CtlChange);
            // 
            // rdoRawImage
            // 
            this.rdoRawImage.Dock = System.Windows.Forms.DockStyle.Top;
            this.rdoRawImage.Location = new System.Drawing.Point(10, 32);
            this.rdoRawImage.Name = "rdoRawImage";
            this.rdoRawImage.Size = new System.Drawing.Size(228, 40);
            this.rdoRawImage.TabIndex = 15;
            this.rdoRawImage.TabStop = true;
            this.rdoRawImage.Text = "***";
            this.rdoRawImage.UseVisualStyleBackColor = true;
            this.rdoRawImage.CheckedChanged += new System.EventHandler(this.ctl_CtlChange);
            // 
            // checkablePanel2
            // 
            this.checkablePanel2.AutoSize = true;
            this.checkablePanel2.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.checkablePanel2.Controls.Add(this.lblInfo);
            this.checkablePanel2.Dock = System.Windows.Forms.DockStyle.Top;
            this.checkablePanel2.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.checkablePanel2.Location = new System.Drawing.Point(6, 260);
            this.checkablePanel2.Margin = new System.Windows.Forms.Padding(0);
            this.checkablePanel2.Name = "checkablePanel2";
            this.checkablePanel2.Padding = new System.Windows.Forms.Padding(10, 32, 0, 0);
            this.checkablePanel2.Size = new System.Drawing.Size(238, 45);
            this.checkablePanel2.TabIndex = 3;
            this.checkablePanel2.Text = "||物体検出情報||";
            this.checkablePanel2.TitleCheckBoxVisible = false;
            this.checkablePanel2.TitleChecked = true;
            // 
            // lblInfo
            // 
            this.lblInfo.AutoSize = true;
            this.lblInfo.Dock = System.Windows.Forms.DockStyle.Top;
            this.lblInfo.Font = new System.Drawing.Font("MS UI Gothic", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.lblInfo.Location = new System.Drawing.Point(10, 32);
            this.lblInfo.Name = "lblInfo";
            this.lblInfo.Size = new System.Drawing.Size(28, 13);
            this.lblInfo.TabIndex = 15;
            this.lblInfo.Text = "***";
            // 
            // imageView
            // 
            this.imageView.BackColor = System.Drawing.Color.Black;
            this.imageView.Dock = System.Windows.Forms.DockStyle.Fill;
            this.imageView.FormatMessage = "";
            this.imageView.Image = null;
            this.imageView.InterpolationMode = System.Drawing.Drawing2D.InterpolationMode.Default;
            this.imageView.Location = new System.Drawing.Point(0, 0);
            this.imageView.MessageAlign = System.Drawing.ContentAlignment.MiddleRight;
            this.imageView.MessageControlMaxHeight = 18;
            this.imageView.MessageControlMaxWidth = 200;
            this.imageView.Name = "imageView";
            this.imageView.Size = new System.Drawing.Size(540, 450);
            this.imageView.TabIndex = 0;
            this.imageView.UiZoomRatio = 1D;
            this.imageView.WheelZoomEnabled = true;
            this.imageView.WheelZoomEnabledOnlyActive = false;
            this.imageView.ZoomControlMaxHeight = 18;
            this.imageView.ZoomControlMaxWidth = 200;
            this.imageView.ZoomMax = 300;
            this.imageView.ZoomMin = 20;
            // 
            // editor
            // 
            this.editor.ConfigToCtl += new System.EventHandler(this.editor_ConfigToCtl);
            this.editor.CtlToConfig += new System.EventHandler(this.editor_CtlToConfig);
            // 
            // checkablePanel3
            // 
            this.checkablePanel3.AutoSize = true;
            this.checkablePanel3.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.checkablePanel3.Controls.Add(this.lblDate);
            this.checkablePanel3.Dock = System.Windows.Forms.DockStyle.Top;
            this.checkablePanel3.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.checkablePanel3.Location = new System.Drawing.Point(6, 51);
            this.checkablePanel3.Margin = new System.Windows.Forms.Padding(0);
            this.checkablePanel3.Name = "checkablePanel3";
            this.checkablePanel3.Padding = new System.Windows.Forms.Padding(10, 32, 0, 0);
            this.checkablePanel3.Size = new System.Drawing.Size(238, 47);
            this.checkablePanel3.TabIndex = 4;
            this.checkablePanel3.Text = "||日時||";
            this.checkablePanel3.TitleCheckBoxVisible = false;
            this.checkablePanel3.TitleChecked = true;
            // 
            // lblDate
            // 
            this.lblDate.AutoSize = true;
            this.lblDate.Dock = System.Windows.Forms.DockStyle.Top;
            this.lblDate.Location = new System.Drawing.Point(10, 32);
            this.lblDate.Name = "lblDate";
            this.lblDate.Size = new System.Drawing.Size(31, 15);
            this.lblDate.TabIndex = 15;
            this.lblDate.Text = "***";
            // 
            // ImageViewForm
            // 
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
            this.ClientSize = new System.Drawing.Size(800, 450);
            this.ConfigTitleVisible = false;
            this.ConfigToolPanelVisible = false;
            this.Icon = ((System.Drawing.Icon)(resources.GetObject("$this.Icon")));
            this.Name = "ImageViewForm";
            this.Text = "||画像表示||";
            this.ToolPanelVisible = false;
            this.FormClosed += new System.Windows.Forms.FormClosedEventHandler(this.ImageViewForm_FormClosed);
            this.Load += new System.EventHandler(this.ImageViewForm_Load);
            this.pnlConfig.ResumeLayout(false);
            this.pnlConfig.PerformLayout();
            this.pnlMain.ResumeLayout(false);
            this.checkablePanel1.ResumeLayout(false);
            this.checkablePanel1.PerformLayout();
            this.checkablePanel2.ResumeLayout(false);
            this.checkablePanel2.PerformLayout();
            this.checkablePanel3.ResumeLayout(false);
            this.checkablePanel3.PerformLayout();
            this.ResumeLayout(false);
        }

        #endregion
        private KMV.Controls.CheckableMcSelectCtrl mcSelectCtrl;
        private KMV.Controls.CheckablePanel checkablePanel2;
        private KMV.Controls.CheckablePanel checkablePanel1;
        private KMLib.Controls.KmButton kmImageFileWrite;
        private KMLib.Controls.KmRadioButton rdoResultImage;
        private KMLib.Controls.KmRadioButton rdoRawImage;
        private System.Windows.Forms.Panel panel1;
        private Ralvero.Common.UI.ImageView imageView;
        private Ralvero.Common.UI.Editor editor;
        private System.Windows.Forms.Label lblInfo;
        private KMV.Controls.CheckablePanel checkablePanel3;
        private System.Windows.Forms.Label lblDate;
    }
}
