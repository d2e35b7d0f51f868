namespace EvlaTix.KMV.Remotes {
	partial class ToolBar {
		/// <summary>
		/// 必要なデザイナー変数です。
		/// </summary>
		private System.ComponentModel.IContainer components = null;

		/// <summary>
		/// 使用中のリソースをすべてクリーンアップします。
		/// </summary>
		/// <param name="disposing">マネージド リソースを破棄する場合は true を指定し、その他の場合は false を指定します。</param>
		protected override void Dispose(bool disposing) {
			if (disposing && (components != null)) {
				components.Dispose();
			}
			base.Dispose(disposing);
		}

		#region コンポーネント デザイナーで生成されたコード

		/// <summary>
		/// デザイナー サポートに必要なメソッドです。このメソッドの内容を
		/// コード エディターで変更しないでください。
		/// </summary>
		private void InitializeComponent() {
			System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(ToolBar));
			this.btnMcSelect = new EvlaTix.KMLib.Controls.KmButton();
			this.btnRefresh = new EvlaTix.KMLib.Controls.KmButton();
			this.SuspendLayout();
			// 
			// btnMcSelect
			// 
			this.btnMcSelect.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnMcSelect.BackgroundImage")));
			this.btnMcSelect.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
			this.btnMcSelect.BackgroundSize = 0;
			this.btnMcSelect.DisabledImage = null;
			this.btnMcSelect.Dock = System.Windows.Forms.DockStyle.Left;
			this.btnMcSelect.EnabledImage = null;
			this.btnMcSelect.FillColor = System.Drawing.Color.Transparent;
			this.btnMcSelect.FillColor2 = System.Drawing.Color.Transparent;
			this.btnMcSelect.Location = new System.Drawing.Point(0, 0);
			this.btnMcSelect.MinimumSize = new System.Drawing.Size(100, 0);
			this.btnMcSelect.Name = "btnMcSelect";
			this.btnMcSelect.Size = new System.Drawing.Size(100, 72);
			this.btnMcSelect.Style = Ralvero.Common.UI.ButtonStyle.Normal;
			this.btnMcSelect.TabIndex = 0;
			this.btnMcSelect.Text = "||設備選択||";
			this.btnMcSelect.UseVisualStyleBackColor = true;
			this.btnMcSelect.Click += new System.EventHandler(this.btnMcSelect_Click);
			// 
			// btnRefresh
			// 
			this.btnRefresh.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnRefresh.BackgroundImage")));
			this.btnRefresh.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
			this.btnRefresh.BackgroundSize = 0;
			this.btnRefresh.DisabledImage = null;
			this.btnRefresh.Dock = System.Windows.Forms.DockStyle.Left;
			this.btnRefresh.EnabledImage = null;
			this.btnRefresh.FillColor = System.Drawing.Color.Transparent;
			this.btnRefresh.FillColor2 = System.Drawing.Color.Transparent;
			this.btnRefresh.Location = new System.Drawing.Point(100, 0);
			this.btnRefresh.MinimumSize = new System.Drawing.Size(100, 0);
			this.btnRefresh.Name = "btnRefresh";
			this.btnRefresh.Size = new System.Drawing.Size(100, 72);
			this.btnRefresh.Style = Ralvero.Common.UI.ButtonStyle.Normal;
			this.btnRefresh.TabIndex = 1;
			this.btnRefresh.Text = "||更新||";
			this.btnRefresh.UseVisualStyleBackColor = true;
			this.btnRefresh.Click += new System.EventHandler(this.btnRefresh_Click);
			// 
			// ToolBar
			// 
			this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
			this.Controls.Add(this.btnRefresh);
			this.Controls.Add(this.btnMcSelect);
			this.Font = new System.Drawing.Font("MS UI Gothic", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
			this.Name = "ToolBar";
			this.Size = new System.Drawing.Size(617, 72);
			this.ResumeLayout(false);

		}

		#endregion

		private EvlaTix.KMLib.Controls.KmButton btnMcSelect;
		private EvlaTix.KMLib.Controls.KmButton btnRefresh;
	}
}
