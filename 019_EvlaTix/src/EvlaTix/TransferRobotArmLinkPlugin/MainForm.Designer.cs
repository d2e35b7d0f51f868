namespace EvlaTix.TransferRobotArmLinkPlugin
{
	partial class MainForm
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
			System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(MainForm));
			this.ctrlConfigList = new EvlaTix.TransferRobotArmLinkPlugin.Ctrls.ConfigListCtrl();
			this.ctrlEdit = new EvlaTix.TransferRobotArmLinkPlugin.Ctrls.EditCtrlParent();
			this.pnlMain.SuspendLayout();
			this.SuspendLayout();
			// 
			// pnlConfig
			// 
			this.pnlConfig.Size = new System.Drawing.Size(250, 683);
			// 
			// pnlMain
			// 
			this.pnlMain.Controls.Add(this.ctrlEdit);
			this.pnlMain.Controls.Add(this.ctrlConfigList);
			this.pnlMain.Location = new System.Drawing.Point(0, 0);
			this.pnlMain.Size = new System.Drawing.Size(1264, 681);
			// 
			// pnlBottom
			// 
			this.pnlBottom.Location = new System.Drawing.Point(0, 681);
			this.pnlBottom.Size = new System.Drawing.Size(1264, 0);
			// 
			// ctrlConfigList
			// 
			this.ctrlConfigList.Dock = System.Windows.Forms.DockStyle.Fill;
			this.ctrlConfigList.Location = new System.Drawing.Point(0, 0);
			this.ctrlConfigList.Name = "ctrlConfigList";
			this.ctrlConfigList.Size = new System.Drawing.Size(1264, 681);
			this.ctrlConfigList.TabIndex = 0;
			// 
			// ctrlEdit
			// 
			this.ctrlEdit.Dock = System.Windows.Forms.DockStyle.Fill;
			this.ctrlEdit.Location = new System.Drawing.Point(0, 0);
			this.ctrlEdit.Name = "ctrlEdit";
			this.ctrlEdit.Size = new System.Drawing.Size(1264, 681);
			this.ctrlEdit.TabIndex = 1;
			// 
			// MainForm
			// 
			this.AutoScaleDimensions = new System.Drawing.SizeF(9F, 16F);
			this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
			this.ClientSize = new System.Drawing.Size(1264, 681);
			this.ConfigPanelVisible = false;
			this.ConfigToolPanelVisible = false;
			this.Icon = ((System.Drawing.Icon)(resources.GetObject("$this.Icon")));
			this.Name = "MainForm";
			this.Text = "||ロボット連携設定||";
			this.ToolPanelVisible = false;
			this.FormClosing += new System.Windows.Forms.FormClosingEventHandler(this.MainForm_FormClosing);
			this.FormClosed += new System.Windows.Forms.FormClosedEventHandler(this.MainForm_FormClosed);
			this.Load += new System.EventHandler(this.MainForm_Load);
			this.pnlMain.ResumeLayout(false);
			this.ResumeLayout(false);
		}

		private EvlaTix.TransferRobotArmLinkPlugin.Ctrls.ConfigListCtrl ctrlConfigList;
		private EvlaTix.TransferRobotArmLinkPlugin.Ctrls.EditCtrlParent ctrlEdit;
	}
}
