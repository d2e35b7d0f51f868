namespace EvlaTix.ObjectDetectionResultPlugin
{
    partial class AreaView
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

        #region コンポーネント デザイナーで生成されたコード

        private void InitializeComponent()
        {
            this.caption = new Ralvero.Common.UI.Caption();
            this.pnlGraphs = new System.Windows.Forms.Panel();
            this.SuspendLayout();
            // 
            // caption
            // 
            this.caption.CaptionBackColor = System.Drawing.Color.Empty;
            this.caption.Dock = System.Windows.Forms.DockStyle.Top;
            this.caption.Location = new System.Drawing.Point(0, 0);
            this.caption.Name = "caption";
            this.caption.Size = new System.Drawing.Size(600, 20);
            this.caption.Style = Ralvero.Common.UI.CaptionStyle.Normal;
            this.caption.TabIndex = 1;
            this.caption.TabStop = false;
            this.caption.Text = "***";
            // 
            // pnlGraphs
            // 
            this.pnlGraphs.AutoSize = true;
            this.pnlGraphs.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.pnlGraphs.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlGraphs.Location = new System.Drawing.Point(0, 20);
            this.pnlGraphs.Name = "pnlGraphs";
            this.pnlGraphs.Size = new System.Drawing.Size(600, 0);
            this.pnlGraphs.TabIndex = 2;
            // 
            // AreaView
            // 
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
            this.AutoSize = true;
            this.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.Controls.Add(this.pnlGraphs);
            this.Controls.Add(this.caption);
            this.Font = new System.Drawing.Font("MS UI Gothic", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.MinimumSize = new System.Drawing.Size(600, 0);
            this.Name = "AreaView";
            this.Size = new System.Drawing.Size(600, 20);
            this.ResumeLayout(false);
            this.PerformLayout();
        }

        #endregion

        private Ralvero.Common.UI.Caption caption;
        private System.Windows.Forms.Panel pnlGraphs;
    }
}
