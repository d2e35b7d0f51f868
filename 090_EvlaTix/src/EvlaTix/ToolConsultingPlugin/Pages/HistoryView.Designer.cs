namespace EvlaTix.ToolConsultingPlugin.Pages
{
	partial class HistoryView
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
			this.proposalInfoView = new EvlaTix.ToolConsultingPlugin.Pages.ProposalInfoView();
			this.pnlArrow2 = new System.Windows.Forms.Panel();
			this.trialInfoView = new EvlaTix.ToolConsultingPlugin.Pages.TrialInfoView();
			this.pnlInner = new System.Windows.Forms.Panel();
			this.capDate = new Ralvero.Common.UI.Caption();
			this.pnlInner.SuspendLayout();
			this.SuspendLayout();
			// 
			// proposalInfoView
			// 
			this.proposalInfoView.BackColor = System.Drawing.SystemColors.ControlLightLight;
			this.proposalInfoView.Dock = System.Windows.Forms.DockStyle.Left;
			this.proposalInfoView.Font = new System.Drawing.Font("MS UI Gothic", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
			this.proposalInfoView.Location = new System.Drawing.Point(0, 30);
			this.proposalInfoView.MaximumSize = new System.Drawing.Size(1002, 10000);
			this.proposalInfoView.MinimumSize = new System.Drawing.Size(1002, 0);
			this.proposalInfoView.Name = "proposalInfoView";
			this.proposalInfoView.Size = new System.Drawing.Size(1002, 240);
			this.proposalInfoView.TabIndex = 4;
			// 
			// pnlArrow2
			// 
			this.pnlArrow2.BackgroundImage = global::EvlaTix.ToolConsultingPlugin.Properties.Resources.ArrowRight24Blue;
			this.pnlArrow2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center;
			this.pnlArrow2.Dock = System.Windows.Forms.DockStyle.Left;
			this.pnlArrow2.Location = new System.Drawing.Point(1002, 30);
			this.pnlArrow2.Name = "pnlArrow2";
			this.pnlArrow2.Size = new System.Drawing.Size(40, 240);
			this.pnlArrow2.TabIndex = 5;
			// 
			// trialInfoView
			// 
			this.trialInfoView.BackColor = System.Drawing.SystemColors.ControlLightLight;
			this.trialInfoView.Dock = System.Windows.Forms.DockStyle.Left;
			this.trialInfoView.Font = new System.Drawing.Font("MS UI Gothic", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
			this.trialInfoView.Location = new System.Drawing.Point(1042, 30);
			this.trialInfoView.MaximumSize = new System.Drawing.Size(700, 10000);
			this.trialInfoView.MinimumSize = new System.Drawing.Size(700, 0);
			this.trialInfoView.Name = "trialInfoView";
			this.trialInfoView.Size = new System.Drawing.Size(700, 240);
			this.trialInfoView.TabIndex = 6;
			// 
			// pnlInner
			// 
			this.pnlInner.AutoSize = true;
			this.pnlInner.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
			this.pnlInner.Controls.Add(this.trialInfoView);
			this.pnlInner.Controls.Add(this.pnlArrow2);
			this.pnlInner.Controls.Add(this.proposalInfoView);
			this.pnlInner.Controls.Add(this.capDate);
			this.pnlInner.Dock = System.Windows.Forms.DockStyle.Left;
			this.pnlInner.Location = new System.Drawing.Point(0, 0);
			this.pnlInner.Name = "pnlInner";
			this.pnlInner.Size = new System.Drawing.Size(1742, 270);
			this.pnlInner.TabIndex = 7;
			// 
			// capDate
			// 
			this.capDate.CaptionBackColor = System.Drawing.Color.Empty;
			this.capDate.Dock = System.Windows.Forms.DockStyle.Top;
			this.capDate.Location = new System.Drawing.Point(0, 0);
			this.capDate.Name = "capDate";
			this.capDate.Size = new System.Drawing.Size(1742, 30);
			this.capDate.Style = default(Ralvero.Common.UI.CaptionStyle);
			this.capDate.TabIndex = 7;
			this.capDate.TabStop = false;
			this.capDate.Text = "***";
			// 
			// HistoryView
			// 
			this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
			this.Controls.Add(this.pnlInner);
			this.Font = new System.Drawing.Font("MS UI Gothic", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
			this.Name = "HistoryView";
			this.Size = new System.Drawing.Size(2700, 270);
			this.pnlInner.ResumeLayout(false);
			this.ResumeLayout(false);
			this.PerformLayout();
		}

		#endregion

		private ProposalInfoView proposalInfoView;
		private System.Windows.Forms.Panel pnlArrow2;
		private TrialInfoView trialInfoView;
		private System.Windows.Forms.Panel pnlInner;
		private Ralvero.Common.UI.Caption capDate;
	}
}
