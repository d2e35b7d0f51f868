namespace Ralvero.Common.UI
{
	partial class MdiTabBase<TMdiTabButton>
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

		private void InitializeComponent()
		{
			this.pnlCustom = new System.Windows.Forms.Panel();
			this.pnlCustomOuter = new System.Windows.Forms.Panel();
			this.doubleBufferPanel = new DoubleBufferPanel();
			this.pblTabs = new System.Windows.Forms.Panel();
			this.pnlMovingGuide = new System.Windows.Forms.Panel();
			this.pnlCustomOuter.SuspendLayout();
			this.doubleBufferPanel.SuspendLayout();
			this.SuspendLayout();
			// 
			// pnlCustom
			// 
			this.pnlCustom.AutoSize = true;
			this.pnlCustom.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
			this.pnlCustom.Dock = System.Windows.Forms.DockStyle.Right;
			this.pnlCustom.Location = new System.Drawing.Point(0, 0);
			this.pnlCustom.Name = "pnlCustom";
			this.pnlCustom.Size = new System.Drawing.Size(0, 32);
			this.pnlCustom.TabIndex = 12;
			this.pnlCustom.ControlAdded += new System.Windows.Forms.ControlEventHandler(this.pnlCustom_ControlAdded);
			this.pnlCustom.ControlRemoved += new System.Windows.Forms.ControlEventHandler(this.Ctl_Update);
			// 
			// pnlCustomOuter
			// 
			this.pnlCustomOuter.AutoSize = true;
			this.pnlCustomOuter.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
			this.pnlCustomOuter.Controls.Add(this.pnlCustom);
			this.pnlCustomOuter.Dock = System.Windows.Forms.DockStyle.Right;
			this.pnlCustomOuter.Location = new System.Drawing.Point(860, 0);
			this.pnlCustomOuter.Name = "pnlCustomOuter";
			this.pnlCustomOuter.Size = new System.Drawing.Size(0, 32);
			this.pnlCustomOuter.TabIndex = 14;
			// 
			// doubleBufferPanel
			// 
			this.doubleBufferPanel.CanChangeChildControlVisible = true;
			this.doubleBufferPanel.Controls.Add(this.pblTabs);
			this.doubleBufferPanel.Dock = System.Windows.Forms.DockStyle.Fill;
			this.doubleBufferPanel.Fixed = false;
			this.doubleBufferPanel.Location = new System.Drawing.Point(0, 0);
			this.doubleBufferPanel.Name = "doubleBufferPanel";
			this.doubleBufferPanel.Size = new System.Drawing.Size(860, 32);
			this.doubleBufferPanel.TabIndex = 15;
			// 
			// pblTabs
			// 
			this.pblTabs.Dock = System.Windows.Forms.DockStyle.Fill;
			this.pblTabs.Location = new System.Drawing.Point(0, 0);
			this.pblTabs.Name = "pblTabs";
			this.pblTabs.Size = new System.Drawing.Size(860, 32);
			this.pblTabs.TabIndex = 13;
			this.pblTabs.Resize += new System.EventHandler(this.pblTabs_Resize);
			// 
			// pnlMovingGuide
			// 
			this.pnlMovingGuide.BackColor = System.Drawing.Color.FromArgb(64, 64, 64);
			this.pnlMovingGuide.Location = new System.Drawing.Point(0, 0);
			this.pnlMovingGuide.Name = "pnlMovingGuide";
			this.pnlMovingGuide.Size = new System.Drawing.Size(5, 32);
			this.pnlMovingGuide.TabIndex = 0;
			this.pnlMovingGuide.Visible = false;
			// 
			// MdiTabBase
			// 
			this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
			this.BackColor = System.Drawing.SystemColors.ControlDark;
			this.Controls.Add(this.pnlMovingGuide);
			this.Controls.Add(this.doubleBufferPanel);
			this.Controls.Add(this.pnlCustomOuter);
			this.Name = "MdiTabBase";
			this.Size = new System.Drawing.Size(860, 32);
			this.Load += new System.EventHandler(this.MdiTab_Load);
			this.pnlCustomOuter.ResumeLayout(false);
			this.pnlCustomOuter.PerformLayout();
			this.doubleBufferPanel.ResumeLayout(false);
			this.ResumeLayout(false);
			this.PerformLayout();
		}

		protected System.Windows.Forms.Panel pnlCustom;
		protected System.Windows.Forms.Panel pblTabs;
		protected System.Windows.Forms.Panel pnlCustomOuter;
		private DoubleBufferPanel doubleBufferPanel;
		private System.Windows.Forms.Panel pnlMovingGuide;
	}
}
