namespace EvlaTix.ToolConsultingPlugin.Pages
{
	partial class HistoryForCurrentView
	{
		private System.ComponentModel.IContainer components = null;

		protected override void Dispose(bool disposing)
		{
			if (disposing && (components != null))
			{
				components.Dispose();
			}
			base.Dispose(disposing);
		}

		#region Component Designer generated code

		private void InitializeComponent()
		{
			this.pnlInner = new System.Windows.Forms.Panel();
			this.capDate = new Ralvero.Common.UI.Caption();
			this.curretInfoView = new EvlaTix.ToolConsultingPlugin.Pages.CurretInfoView();
			this.pnlInner.SuspendLayout();
			this.SuspendLayout();
			// 
			// pnlInner
			// 
			this.pnlInner.AutoSize = true;
			this.pnlInner.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
			this.pnlInner.Controls.Add(this.curretInfoView);
			this.pnlInner.Controls.Add(this.capDate);
			this.pnlInner.Dock = System.Windows.Forms.DockStyle.Left;
			this.pnlInner.Location = new System.Drawing.Point(0, 0);
			this.pnlInner.Name = "pnlInner";
			this.pnlInner.Size = new System.Drawing.Size(1230, 300);
			this.pnlInner.TabIndex = 7;
			// 
			// capDate
			// 
			this.capDate.CaptionBackColor = System.Drawing.Color.Empty;
			this.capDate.Dock = System.Windows.Forms.DockStyle.Top;
			this.capDate.Location = new System.Drawing.Point(0, 0);
			this.capDate.Name = "capDate";
			this.capDate.Size = new System.Drawing.Size(1230, 30);
			this.capDate.Style = default(Ralvero.Common.UI.CaptionStyle);
			this.capDate.TabIndex = 7;
			this.capDate.TabStop = false;
			this.capDate.Text = "***";
			// 
			// curretInfoView
			// 
			this.curretInfoView.BackColor = System.Drawing.SystemColors.ControlLightLight;
			this.curretInfoView.Dock = System.Windows.Forms.DockStyle.Left;
			this.curretInfoView.Font = new System.Drawing.Font("MS UI Gothic", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
			this.curretInfoView.Location = new System.Drawing.Point(0, 30);
			this.curretInfoView.MaximumSize = new System.Drawing.Size(1230, 10000);
			this.curretInfoView.MinimumSize = new System.Drawing.Size(1230, 270);
			this.curretInfoView.Name = "curretInfoView";
			this.curretInfoView.Size = new System.Drawing.Size(1230, 270);
			this.curretInfoView.TabIndex = 9;
			// 
			// HistoryForCurrentView
			// 
			this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
			this.Controls.Add(this.pnlInner);
			this.Font = new System.Drawing.Font("MS UI Gothic", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
			this.Name = "HistoryViewForCurrent";
			this.Size = new System.Drawing.Size(2700, 300);
			this.pnlInner.ResumeLayout(false);
			this.ResumeLayout(false);
			this.PerformLayout();
		}

		#endregion

		private System.Windows.Forms.Panel pnlInner;
		private Ralvero.Common.UI.Caption capDate;
		private CurretInfoView curretInfoView;
	}
}
