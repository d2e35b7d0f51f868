namespace EvlaTix.McIndicatorMakePlugin.Ctrls
{
	partial class EditProcessDataConfigStepCtrl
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
            panel1 = new System.Windows.Forms.Panel();
            panel2 = new System.Windows.Forms.Panel();
            ctrlSelectProcessData = new SelectProcessDataCtrl();
            label1 = new System.Windows.Forms.Label();
            pnlMain.SuspendLayout();
            panel1.SuspendLayout();
            panel2.SuspendLayout();
            SuspendLayout();
            // 
            // pnlMain
            // 
            pnlMain.Controls.Add(panel1);
            pnlMain.Location = new System.Drawing.Point(0, 0);
            pnlMain.Size = new System.Drawing.Size(1141, 932);
            pnlMain.Controls.SetChildIndex(panel1, 0);
            // 
            // panel1
            // 
            panel1.Controls.Add(panel2);
            panel1.Dock = System.Windows.Forms.DockStyle.Fill;
            panel1.Location = new System.Drawing.Point(0, 0);
            panel1.Name = "panel1";
            panel1.Size = new System.Drawing.Size(1141, 932);
            panel1.TabIndex = 2;
            // 
            // panel2
            // 
            panel2.Controls.Add(ctrlSelectProcessData);
            panel2.Controls.Add(label1);
            panel2.Dock = System.Windows.Forms.DockStyle.Fill;
            panel2.Location = new System.Drawing.Point(0, 0);
            panel2.Name = "panel2";
            panel2.Size = new System.Drawing.Size(1141, 932);
            panel2.TabIndex = 7;
            // 
            // ctrlSelectProcessData
            // 
            ctrlSelectProcessData.Dock = System.Windows.Forms.DockStyle.Fill;
            ctrlSelectProcessData.Font = new System.Drawing.Font("MS UI Gothic", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, 128);
            ctrlSelectProcessData.Location = new System.Drawing.Point(0, 80);
            ctrlSelectProcessData.Name = "ctrlSelectProcessData";
            ctrlSelectProcessData.Size = new System.Drawing.Size(1141, 852);
            ctrlSelectProcessData.TabIndex = 2;
            ctrlSelectProcessData.Validated += new System.EventHandler(ctrl_Change);
            // 
            // label1
            // 
            label1.Dock = System.Windows.Forms.DockStyle.Top;
            label1.Font = new System.Drawing.Font("MS UI Gothic", 15.75F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, 128);
            label1.Location = new System.Drawing.Point(0, 0);
            label1.Name = "label1";
            label1.Size = new System.Drawing.Size(1141, 80);
            label1.TabIndex = 1;
            label1.Text = "||対象とするデータ、プログラムの行を選択してください。\n工程中に対象行になった場合のデータを集計します。||";
            label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            // 
            // EditProcessDataConfigStepCtrl
            // 
            AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
            DetailVisible = false;
            Name = "EditProcessDataConfigStepCtrl";
            Size = new System.Drawing.Size(1191, 932);
            pnlMain.ResumeLayout(false);
            panel1.ResumeLayout(false);
            panel2.ResumeLayout(false);
            ResumeLayout(false);

		}

		#endregion

		private System.Windows.Forms.Panel panel1;
		private System.Windows.Forms.Panel panel2;
		private System.Windows.Forms.Label label1;
        private SelectProcessDataCtrl ctrlSelectProcessData;
	}
}
