namespace EvlaTix.ObjectDetectionResultPlugin
{
    partial class ExcelForm
    {
        /// <summary>
        /// 必要なデザイナー変数です。
        /// </summary>
        private System.ComponentModel.IContainer components = null;

        /// <summary>
        /// 使用中のリソースをすべてクリーンアップします。
        /// </summary>
        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        #region Windows フォーム デザイナーで生成されたコード

        private void InitializeComponent()
        {
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(ExcelForm));
            this.btnOk = new EvlaTix.KMLib.Controls.KmButton();
            this.btnCancel = new EvlaTix.KMLib.Controls.KmButton();
            this.linerPanel1 = new Ralvero.Common.UI.LinerPanel();
            this.linerPanel2 = new Ralvero.Common.UI.LinerPanel();
            this.blnBrightness = new Ralvero.Common.UI.BoolBox();
            this.blnObstruction = new Ralvero.Common.UI.BoolBox();
            this.pnlMenu.SuspendLayout();
            this.pnlMain.SuspendLayout();
            this.linerPanel1.SuspendLayout();
            this.linerPanel2.SuspendLayout();
            this.SuspendLayout();
            // 
            // pnlMenu
            // 
            this.pnlMenu.Controls.Add(this.btnOk);
            this.pnlMenu.Controls.Add(this.btnCancel);
            this.pnlMenu.Location = new System.Drawing.Point(0, 171);
            // 
            // pnlMain
            // 
            this.pnlMain.Controls.Add(this.linerPanel2);
            this.pnlMain.Controls.Add(this.linerPanel1);
            this.pnlMain.Padding = new System.Windows.Forms.Padding(20);
            this.pnlMain.Size = new System.Drawing.Size(484, 163);
            // 
            // btnOk
            // 
            this.btnOk.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnOk.BackgroundImage")));
            this.btnOk.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnOk.BackgroundSize = 0;
            this.btnOk.DisabledImage = null;
            this.btnOk.Dock = System.Windows.Forms.DockStyle.Right;
            this.btnOk.EnabledImage = null;
            this.btnOk.FillColor = System.Drawing.Color.Transparent;
            this.btnOk.FillColor2 = System.Drawing.Color.Transparent;
            this.btnOk.Image = global::EvlaTix.ObjectDetectionResultPlugin.Properties.Resources.Ok20;
            this.btnOk.ImageAlign = System.Drawing.ContentAlignment.MiddleRight;
            this.btnOk.Location = new System.Drawing.Point(122, 2);
            this.btnOk.Name = "btnOk";
            this.btnOk.Size = new System.Drawing.Size(180, 36);
            this.btnOk.Style = Ralvero.Common.UI.ButtonStyle.Normal;
            this.btnOk.TabIndex = 12;
            this.btnOk.Text = "||保存||";
            this.btnOk.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.btnOk.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText;
            this.btnOk.UseVisualStyleBackColor = true;
            this.btnOk.Click += new System.EventHandler(this.btnOk_Click);
            // 
            // btnCancel
            // 
            this.btnCancel.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnCancel.BackgroundImage")));
            this.btnCancel.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnCancel.BackgroundSize = 0;
            this.btnCancel.DisabledImage = null;
            this.btnCancel.Dock = System.Windows.Forms.DockStyle.Right;
            this.btnCancel.EnabledImage = null;
            this.btnCancel.FillColor = System.Drawing.Color.Transparent;
            this.btnCancel.FillColor2 = System.Drawing.Color.Transparent;
            this.btnCancel.Image = global::EvlaTix.ObjectDetectionResultPlugin.Properties.Resources.Cancel20;
            this.btnCancel.ImageAlign = System.Drawing.ContentAlignment.MiddleRight;
            this.btnCancel.Location = new System.Drawing.Point(302, 2);
            this.btnCancel.Name = "btnCancel";
            this.btnCancel.Size = new System.Drawing.Size(180, 36);
            this.btnCancel.Style = Ralvero.Common.UI.ButtonStyle.Normal;
            this.btnCancel.TabIndex = 11;
            this.btnCancel.Text = "||キャンセル||";
            this.btnCancel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.btnCancel.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText;
            this.btnCancel.UseVisualStyleBackColor = true;
            this.btnCancel.Click += new System.EventHandler(this.btnCancel_Click);
            // 
            // linerPanel1
            // 
            this.linerPanel1.Controls.Add(this.blnBrightness);
            this.linerPanel1.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel1.Header.FontSize = 0F;
            this.linerPanel1.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel1.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel1.Header.Text = "||明暗検出||";
            this.linerPanel1.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel1.Header.Visible = true;
            this.linerPanel1.Header.Width = 160;
            this.linerPanel1.Location = new System.Drawing.Point(20, 20);
            this.linerPanel1.Name = "linerPanel1";
            this.linerPanel1.Padding = new System.Windows.Forms.Padding(0, 0, 0, 1);
            this.linerPanel1.Size = new System.Drawing.Size(444, 60);
            this.linerPanel1.TabIndex = 0;
            this.linerPanel1.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel1.UnderlineVisible = true;
            // 
            // linerPanel2
            // 
            this.linerPanel2.Controls.Add(this.blnObstruction);
            this.linerPanel2.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel2.Header.FontSize = 0F;
            this.linerPanel2.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel2.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel2.Header.Text = "||妨害オブジェクト||";
            this.linerPanel2.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel2.Header.Visible = true;
            this.linerPanel2.Header.Width = 160;
            this.linerPanel2.Location = new System.Drawing.Point(20, 80);
            this.linerPanel2.Name = "linerPanel2";
            this.linerPanel2.Padding = new System.Windows.Forms.Padding(0, 0, 0, 1);
            this.linerPanel2.Size = new System.Drawing.Size(444, 60);
            this.linerPanel2.TabIndex = 1;
            this.linerPanel2.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel2.UnderlineVisible = true;
            // 
            // blnBrightness
            // 
            this.blnBrightness.FalseText = "||含めない||";
            this.linerPanel1.SetHorizontalDock(this.blnBrightness, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
            this.blnBrightness.IsVertical = false;
            this.blnBrightness.Location = new System.Drawing.Point(160, 0);
            this.blnBrightness.Name = "blnBrightness";
            this.blnBrightness.ReversArrange = false;
            this.blnBrightness.Size = new System.Drawing.Size(284, 59);
            this.blnBrightness.Style = Ralvero.Common.UI.BoolBoxStyle.Normal;
            this.blnBrightness.TabIndex = 1;
            this.blnBrightness.TrueText = "||含める||";
            this.blnBrightness.Value = false;
            this.linerPanel1.SetVerticalDock(this.blnBrightness, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // blnObstruction
            // 
            this.blnObstruction.FalseText = "||含めない||";
            this.linerPanel2.SetHorizontalDock(this.blnObstruction, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
            this.blnObstruction.IsVertical = false;
            this.blnObstruction.Location = new System.Drawing.Point(160, 0);
            this.blnObstruction.Name = "blnObstruction";
            this.blnObstruction.ReversArrange = false;
            this.blnObstruction.Size = new System.Drawing.Size(284, 59);
            this.blnObstruction.Style = Ralvero.Common.UI.BoolBoxStyle.Normal;
            this.blnObstruction.TabIndex = 2;
            this.blnObstruction.TrueText = "||含める||";
            this.blnObstruction.Value = false;
            this.linerPanel2.SetVerticalDock(this.blnObstruction, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // ExcelForm
            // 
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
            this.ClientSize = new System.Drawing.Size(484, 211);
            this.Name = "ExcelForm";
            this.Text = "||EXCEL保存設定||";
            this.pnlMenu.ResumeLayout(false);
            this.pnlMain.ResumeLayout(false);
            this.linerPanel1.ResumeLayout(false);
            this.linerPanel1.PerformLayout();
            this.linerPanel2.ResumeLayout(false);
            this.linerPanel2.PerformLayout();
            this.ResumeLayout(false);
        }

        #endregion

        private EvlaTix.KMLib.Controls.KmButton btnOk;
        private EvlaTix.KMLib.Controls.KmButton btnCancel;
        private Ralvero.Common.UI.LinerPanel linerPanel2;
        private Ralvero.Common.UI.LinerPanel linerPanel1;
        private Ralvero.Common.UI.BoolBox blnBrightness;
        private Ralvero.Common.UI.BoolBox blnObstruction;
    }
}
