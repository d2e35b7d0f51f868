namespace EvlaTix.KMV.Forms {
	partial class ConfigForm {
		/// <summary>
		/// 必要なデザイナー変数です。
		/// </summary>
		private System.ComponentModel.IContainer components = null;

		/// <summary>
		/// 使用中のリソースをすべてクリーンアップします。
		/// </summary>
		/// <param name="disposing">マネージ リソースを破棄する場合は true を指定し、その他の場合は false を指定します。</param>
		protected override void Dispose(bool disposing) {
			if (disposing && (components != null)) {
				components.Dispose();
			}
			base.Dispose(disposing);
		}

		#region Windows フォーム デザイナーで生成されたコード

		/// <summary>
		/// デザイナー サポートに必要なメソッドです。このメソッドの内容を
		/// コード エディターで変更しないでください。
		/// </summary>
		private void InitializeComponent() {
			this.components = new System.ComponentModel.Container();
			System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(ConfigForm));
			this.btnOk = new EvlaTix.KMLib.Controls.KmButton();
			this.btnCancel = new EvlaTix.KMLib.Controls.KmButton();
			this.editor = new Ralvero.Common.UI.Editor(this.components);
			this.ctrlConfig = new EvlaTix.KMV.Controls.Configs.ConfigCtrl();
			this.pnlMenu.SuspendLayout();
			this.pnlMain.SuspendLayout();
			this.SuspendLayout();
			// 
			// pnlMenu
			// 
			this.pnlMenu.Controls.Add(this.btnOk);
			this.pnlMenu.Controls.Add(this.btnCancel);
			this.pnlMenu.Location = new System.Drawing.Point(0, 621);
			this.pnlMenu.Size = new System.Drawing.Size(1057, 40);
			// 
			// pnlMain
			// 
			this.pnlMain.Controls.Add(this.ctrlConfig);
			this.pnlMain.Size = new System.Drawing.Size(1057, 613);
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
			this.btnOk.Image = global::EvlaTix.KMV.Properties.Resources.Ok15;
			this.btnOk.ImageAlign = System.Drawing.ContentAlignment.MiddleRight;
			this.btnOk.Location = new System.Drawing.Point(755, 2);
			this.btnOk.Name = "btnOk";
			this.btnOk.Size = new System.Drawing.Size(150, 36);
			this.btnOk.Style = Ralvero.Common.UI.ButtonStyle._1;
			this.btnOk.TabIndex = 1;
			this.btnOk.Text = "OK";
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
			this.btnCancel.Image = global::EvlaTix.KMV.Properties.Resources.Cancel15;
			this.btnCancel.ImageAlign = System.Drawing.ContentAlignment.MiddleRight;
			this.btnCancel.Location = new System.Drawing.Point(905, 2);
			this.btnCancel.Name = "btnCancel";
			this.btnCancel.Size = new System.Drawing.Size(150, 36);
			this.btnCancel.Style = Ralvero.Common.UI.ButtonStyle._1;
			this.btnCancel.TabIndex = 2;
			this.btnCancel.Text = "||キャンセル||";
			this.btnCancel.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText;
			this.btnCancel.UseVisualStyleBackColor = true;
			this.btnCancel.Click += new System.EventHandler(this.btnCancel_Click);
			// 
			// editor
			// 
			this.editor.ConfigToCtl += new System.EventHandler(this.editor_ConfigToCtl);
			this.editor.CtlToConfig += new System.EventHandler(this.editor_CtlToConfig);
			this.editor.Validate += new System.EventHandler(this.editor_Validate);
			// 
			// ctrlConfig
			// 
			this.ctrlConfig.Config = null;
			this.ctrlConfig.Dock = System.Windows.Forms.DockStyle.Fill;
			this.ctrlConfig.Location = new System.Drawing.Point(0, 0);
			this.ctrlConfig.Name = "ctrlConfig";
			this.ctrlConfig.Size = new System.Drawing.Size(1057, 613);
			this.ctrlConfig.TabIndex = 4;
			// 
			// ConfigForm
			// 
			this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
			this.ClientSize = new System.Drawing.Size(1057, 661);
			this.Name = "ConfigForm";
			this.Text = "||システム設定||";
			this.Load += new System.EventHandler(this.ConfigForm_Load);
			this.pnlMenu.ResumeLayout(false);
			this.pnlMain.ResumeLayout(false);
			this.ResumeLayout(false);

		}

		#endregion
		private KMLib.Controls.KmButton btnOk;
		private KMLib.Controls.KmButton btnCancel;
		private KMV.Controls.Configs.ConfigCtrl ctrlConfig;
		private Ralvero.Common.UI.Editor editor;
	}
}
