namespace EvlaTix.McIndicatorMakePlugin.Ctrls
{
    partial class StepCtrlBase
    {
        /// <summary>
        /// 必要なデザイナー変数です。
        /// </summary>
        private System.ComponentModel.IContainer components = null;

        /// <summary>
        /// 使用中のリソースをすべてクリーンアップします。
        /// </summary>
        /// <param name="disposing">マネージド リソースも破棄する場合は true、破棄しない場合は false。</param>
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
            _lblDetail = new System.Windows.Forms.Label();
            pnlMain.SuspendLayout();
            SuspendLayout();
            // 
            // pnlMain
            // 
            pnlMain.Controls.Add(_lblDetail);
            pnlMain.TabIndex = 1;
            // 
            // _lblDetail
            // 
            _lblDetail.Dock = System.Windows.Forms.DockStyle.Top;
            _lblDetail.Font = new System.Drawing.Font("MS UI Gothic", 15.75F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, 128);
            _lblDetail.Location = new System.Drawing.Point(0, 0);
            _lblDetail.Name = "_lblDetail";
            _lblDetail.Size = new System.Drawing.Size(700, 57);
            _lblDetail.TabIndex = 0;
            _lblDetail.Text = "***";
            _lblDetail.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            // 
            // StepCtrlBase
            // 
            Name = "StepCtrlBase";
            pnlMain.ResumeLayout(false);
            ResumeLayout(false);
        }

        #endregion

        private System.Windows.Forms.Label _lblDetail;
    }
}
