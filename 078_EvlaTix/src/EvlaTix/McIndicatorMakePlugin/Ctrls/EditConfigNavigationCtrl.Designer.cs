namespace EvlaTix.McIndicatorMakePlugin.Ctrls
{
    partial class EditConfigNavigationCtrl
    {
        /// <summary> 
        /// 必要なデザイナー変数です。
        /// </summary>
        private System.ComponentModel.IContainer components = null;

        /// <summary> 
        /// 使用中のリソースをすべてクリーンアップします。
        /// </summary>
        /// <param name="disposing">マネージ リソースが破棄される場合 true、破棄されない場合は false です。</param>
        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        #region コンポーネント デザイナーで生成されたコード

        /// <summary> 
        /// デザイナー サポートに必要なメソッドです。
        /// このメソッドの内容をコード エディターで変更しないでください。
        /// </summary>
        private void InitializeComponent()
        {
            this.navigationFrame = new Ralvero.Common.UI.NavigationFrame();
            this.SuspendLayout();
            // 
            // navigationFrame
            // 
            this.navigationFrame.Dock = System.Windows.Forms.DockStyle.Fill;
            this.navigationFrame.Location = new System.Drawing.Point(0, 0);
            this.navigationFrame.Name = "navigationFrame";
            this.navigationFrame.Size = new System.Drawing.Size(1091, 640);
            this.navigationFrame.TabIndex = 6;
            this.navigationFrame.Navigating += new System.EventHandler<Ralvero.Common.UI.NavigationFrame.NavigatingEventArgs>(this.navigationFrame_Navigating);
            this.navigationFrame.Navigated += new System.EventHandler(this.navigationFrame_Navigated);
            // 
            // EditConfigNavigationCtrl
            // 
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
            this.Controls.Add(this.navigationFrame);
            this.Name = "EditConfigNavigationCtrl";
            this.Size = new System.Drawing.Size(1091, 640);
            this.ResumeLayout(false);
        }

        #endregion

        private Ralvero.Common.UI.NavigationFrame navigationFrame;
    }
}
