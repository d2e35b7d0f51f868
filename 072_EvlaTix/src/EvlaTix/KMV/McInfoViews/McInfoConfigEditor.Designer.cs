namespace EvlaTix.KMV.McInfoViews
{
    partial class McInfoConfigEditor
    {
        /// <summary> 
        /// 必要なデザイナー変数です。
        /// </summary>
        private System.ComponentModel.IContainer components = null;

        /// <summary> 
        /// 使用中のリソースをすべてクリーンアップします。
        /// </summary>
        /// <param name="disposing">マネージ リソースを破棄する場合は true、破棄しない場合は false。</param>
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
        /// デザイナー サポートに必要なメソッドです。このメソッドの内容を
        /// コード エディターで変更しないでください。
        /// </summary>
        private void InitializeComponent()
        {
            this.mcSelectCtrl = new EvlaTix.KMV.Controls.CheckableMcSelectCtrl();
            this.SuspendLayout();
            //
            //mcSelectCtrl
            //
            this.mcSelectCtrl.AutoSize = true;
            this.mcSelectCtrl.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.mcSelectCtrl.CanMultiSelect = true;
            this.mcSelectCtrl.Dock = System.Windows.Forms.DockStyle.Top;
            this.mcSelectCtrl.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.mcSelectCtrl.Location = new System.Drawing.Point(0, 0);
            this.mcSelectCtrl.Margin = new System.Windows.Forms.Padding(0);
            this.mcSelectCtrl.Name = "mcSelectCtrl";
            this.mcSelectCtrl.Padding = new System.Windows.Forms.Padding(10, 32, 0, 0);
            this.mcSelectCtrl.SelectedUpperLimit = 2147483647;
            this.mcSelectCtrl.Size = new System.Drawing.Size(489, 75);
            this.mcSelectCtrl.TabIndex = 0;
            this.mcSelectCtrl.Text = "||設備||";
            this.mcSelectCtrl.TitleCheckBoxVisible = false;
            this.mcSelectCtrl.TitleChecked = true;
            this.mcSelectCtrl.CtlChange += new System.EventHandler<Ralvero.Common.UI.ConfigCtlChangeEventArgs>(this.mcSelectCtrl_CtlChange);
            //
            //McInfoConfigEditor
            //
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 12F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.Controls.Add(mcSelectCtrl);
            this.Name = "McInfoConfigEditor";
            this.Size = new System.Drawing.Size(489, 351);
            this.ResumeLayout(false);
            this.PerformLayout();
        }

        #endregion
        private Controls.CheckableMcSelectCtrl mcSelectCtrl;
    }
}
