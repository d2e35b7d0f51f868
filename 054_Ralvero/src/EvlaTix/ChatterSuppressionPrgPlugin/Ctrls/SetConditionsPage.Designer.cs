namespace EvlaTix.ChatterSuppressionPrgPlugin.Ctrls
{
    /// <summary>設定条件画面のデザイナクラス</summary>
    partial class SetConditionsPage
    {
        /// <summary>必要なデザイナ変数です。</summary>
        private System.ComponentModel.IContainer components = null;

        /// <summary>使用中のリソースをすべてクリーンアップします。</summary>
        /// <param name="disposing">マネージ リソースを破棄する場合は true を指定し、その他の場合は false を指定します。</param>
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
            this.ctrlTab = new EvlaTix.ChatterSuppressionPrgPlugin.Ctrls.ConditionTab();
            this.pnlMain.SuspendLayout();
            this.SuspendLayout();
            // 
            // pnlMain
            // 
            this.pnlMain.Controls.Add(this.ctrlTab);
            this.pnlMain.TabIndex = 1;
            // 
            // ctrlTab
            // 
            this.ctrlTab.AddBtnEnabled = true;
            this.ctrlTab.Dock = System.Windows.Forms.DockStyle.Fill;
            this.ctrlTab.Font = new System.Drawing.Font("MS UI Gothic", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.ctrlTab.Location = new System.Drawing.Point(0, 0);
            this.ctrlTab.Name = "ctrlTab";
            this.ctrlTab.Size = new System.Drawing.Size(700, 600);
            this.ctrlTab.TabIndex = 0;
            // 
            // SetConditionsPage
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(9F, 16F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.Name = "SetConditionsPage";
            this.pnlMain.ResumeLayout(false);
            this.ResumeLayout(false);

        }

        #endregion

        private ConditionTab ctrlTab;
    }
}
