namespace EvlaTix.KMV.Controls.Configs
{
    partial class ConfigCtrl
    {
        /// <summary> 
        /// 必要なデザイナ変数です。
        /// </summary>
        private System.ComponentModel.IContainer components = null;

        /// <summary> 
        /// 使用中のリソースをすべてクリーンアップします。
        /// </summary>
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
            this.selector1 = new Ralvero.Common.UI.Selector();
            this.appConfigCtrl1 = new EvlaTix.KMV.Controls.Configs.AppConfigCtrl();
            this.serchConfigCtrl = new EvlaTix.KMV.Controls.Configs.SerchConfigCtrl();
            this.selector1.SuspendLayout();
            this.SuspendLayout();
            // 
            // selector1
            // 
            this.selector1.Controls.Add(this.appConfigCtrl1);
            this.selector1.Controls.Add(this.serchConfigCtrl);
            this.selector1.Dock = System.Windows.Forms.DockStyle.Fill;
            this.selector1.ListBackColor = System.Drawing.SystemColors.ControlLightLight;
            this.selector1.ListBorderStyle = System.Windows.Forms.BorderStyle.None;
            this.selector1.ListForeColor = System.Drawing.SystemColors.ControlText;
            this.selector1.ListItemHeight = 40;
            this.selector1.ListVisible = true;
            this.selector1.ListWidth = 200;
            this.selector1.Location = new System.Drawing.Point(0, 0);
            this.selector1.Name = "selector1";
            this.selector1.Size = new System.Drawing.Size(1050, 620);
            this.selector1.TabIndex = 0;
            // 
            // appConfigCtrl1
            // 
            this.appConfigCtrl1.Config = null;
            this.appConfigCtrl1.Dock = System.Windows.Forms.DockStyle.Fill;
            this.appConfigCtrl1.Font = new System.Drawing.Font("Microsoft Sans Serif", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.selector1.SetListName(this.appConfigCtrl1, "||アプリケーション||");
            this.selector1.SetListVisible(this.appConfigCtrl1, true);
            this.appConfigCtrl1.Location = new System.Drawing.Point(205, 0);
            this.appConfigCtrl1.Name = "appConfigCtrl1";
            this.appConfigCtrl1.Size = new System.Drawing.Size(845, 620);
            this.appConfigCtrl1.TabIndex = 26;
            // 
            // serchConfigCtrl
            // 
            this.serchConfigCtrl.Config = null;
            this.selector1.SetListName(this.serchConfigCtrl, "||加工条件DB検索||");
            this.selector1.SetListVisible(this.serchConfigCtrl, true);
            this.serchConfigCtrl.Location = new System.Drawing.Point(-5000, -5000);
            this.serchConfigCtrl.Name = "cuttingConfigSerchConfigCtrl1";
            this.serchConfigCtrl.Size = new System.Drawing.Size(845, 620);
            this.serchConfigCtrl.TabIndex = 27;
            // 
            // ConfigCtrl
            // 
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
            this.Controls.Add(this.selector1);
            this.Name = "ConfigCtrl";
            this.Size = new System.Drawing.Size(1050, 620);
            this.selector1.ResumeLayout(false);
            this.selector1.PerformLayout();
            this.ResumeLayout(false);

        }

        #endregion

        private Ralvero.Common.UI.Selector selector1;
        private AppConfigCtrl appConfigCtrl1;
        private SerchConfigCtrl serchConfigCtrl;
    }
}
