namespace EvlaTix.KMV.AlarmHistory3Ds
{
    partial class Alarm3dForm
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

        #region Windows フォーム デザイナーで生成されたコード

        /// <summary>
        /// デザイナー サポートに必要なメソッドです。このメソッドの内容を
        /// コード エディターで変更しないでください。
        /// </summary>
        private void InitializeComponent()
        {
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(Alarm3dForm));
            this.navigationFrame = new Ralvero.Common.UI.NavigationFrame();
            this.markdownView = new Ralvero.Common.UI.MarkdownView();
            this.pnlConfig.SuspendLayout();
            this.pnlMain.SuspendLayout();
            this.SuspendLayout();
            // 
            // pnlConfig
            // 
            this.pnlConfig.Controls.Add(this.markdownView);
            this.pnlConfig.Size = new System.Drawing.Size(250, 736);
            // 
            // pnlMain
            // 
            this.pnlMain.Controls.Add(this.navigationFrame);
            this.pnlMain.Location = new System.Drawing.Point(260, 0);
            this.pnlMain.Size = new System.Drawing.Size(879, 766);
            // 
            // pnlBottom
            // 
            this.pnlBottom.Location = new System.Drawing.Point(0, 766);
            this.pnlBottom.Size = new System.Drawing.Size(1139, 0);
            // 
            // navigationFrame
            // 
            this.navigationFrame.Dock = System.Windows.Forms.DockStyle.Fill;
            this.navigationFrame.Location = new System.Drawing.Point(0, 0);
            this.navigationFrame.Name = "navigationFrame";
            this.navigationFrame.Size = new System.Drawing.Size(879, 766);
            this.navigationFrame.TabIndex = 0;
            this.navigationFrame.Navigated += new System.EventHandler(this.navigationFrame_Navigated);
            // 
            // markdownView
            // 
            this.markdownView.Dock = System.Windows.Forms.DockStyle.Fill;
            this.markdownView.Location = new System.Drawing.Point(6, 6);
            this.markdownView.Margin = new System.Windows.Forms.Padding(7, 6, 7, 6);
            this.markdownView.Name = "markdownView";
            this.markdownView.ScrollBarsEnabled = true;
            this.markdownView.Size = new System.Drawing.Size(238, 724);
            this.markdownView.StyleSheet = "";
            this.markdownView.TabIndex = 0;
            this.markdownView.Zoom = 100;
            // 
            // Alarm3dForm
            // 
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
            this.ClientSize = new System.Drawing.Size(1139, 766);
            this.ConfigToolPanelVisible = false;
            this.Icon = ((System.Drawing.Icon)(resources.GetObject("$this.Icon")));
            this.Name = "Alarm3dForm";
            this.Text = "||アラーム3D||";
            this.ToolPanelVisible = false;
            this.Load += new System.EventHandler(this.Alarm3dForm_Load);
            this.pnlConfig.ResumeLayout(false);
            this.pnlMain.ResumeLayout(false);
            this.ResumeLayout(false);
        }

        #endregion

        private Ralvero.Common.UI.NavigationFrame navigationFrame;
        private Ralvero.Common.UI.MarkdownView markdownView;
    }
}
