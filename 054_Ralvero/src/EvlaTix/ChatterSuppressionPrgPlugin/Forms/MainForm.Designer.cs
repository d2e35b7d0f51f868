namespace EvlaTix.ChatterSuppressionPrgPlugin.Forms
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
            this.navigationFrame = new Ralvero.Common.UI.NavigationFrame();
            this.elementHost1 = new System.Windows.Forms.Integration.ElementHost();
            this.hStepLabels2 = new EvlaTix.KMLib.Controls.HStepLabels2();
            this.ctrlConditionView = new EvlaTix.ChatterSuppressionPrgPlugin.Ctrls.ConditionViewCtrl();
            this.pnlConfig.SuspendLayout();
            this.pnlMain.SuspendLayout();
            this.SuspendLayout();
            // 
            // pnlConfig
            // 
            this.pnlConfig.BackColor = System.Drawing.Color.Transparent;
            this.pnlConfig.Controls.Add(this.ctrlConditionView);
            this.pnlConfig.Size = new System.Drawing.Size(250, 704);
            // 
            // pnlMain
            // 
            this.pnlMain.AutoScroll = true;
            this.pnlMain.Controls.Add(this.navigationFrame);
            this.pnlMain.Controls.Add(this.elementHost1);
            this.pnlMain.Location = new System.Drawing.Point(260, 0);
            this.pnlMain.Size = new System.Drawing.Size(916, 734);
            // 
            // pnlBottom
            // 
            this.pnlBottom.Location = new System.Drawing.Point(0, 734);
            this.pnlBottom.Size = new System.Drawing.Size(1176, 0);
            // 
            // navigationFrame
            // 
            this.navigationFrame.Dock = System.Windows.Forms.DockStyle.Fill;
            this.navigationFrame.Location = new System.Drawing.Point(0, 45);
            this.navigationFrame.Name = "navigationFrame";
            this.navigationFrame.Size = new System.Drawing.Size(916, 689);
            this.navigationFrame.TabIndex = 7;
            this.navigationFrame.Navigating += new System.EventHandler<Ralvero.Common.UI.NavigationFrame.NavigatingEventArgs>(this.navigationFrame_Navigating);
            this.navigationFrame.Navigated += new System.EventHandler(this.navigationFrame_Navigated);
            // 
            // elementHost1
            // 
            this.elementHost1.Dock = System.Windows.Forms.DockStyle.Top;
            this.elementHost1.Location = new System.Drawing.Point(0, 0);
            this.elementHost1.Name = "elementHost1";
            this.elementHost1.Size = new System.Drawing.Size(916, 45);
            this.elementHost1.TabIndex = 0;
            this.elementHost1.Text = "elementHost1";
            this.elementHost1.Child = this.hStepLabels2;
            // 
            // ctrlConditionView
            // 
            this.ctrlConditionView.AutoSize = true;
            this.ctrlConditionView.Dock = System.Windows.Forms.DockStyle.Fill;
            this.ctrlConditionView.Location = new System.Drawing.Point(6, 6);
            this.ctrlConditionView.Name = "ctrlConditionView";
            this.ctrlConditionView.Size = new System.Drawing.Size(238, 692);
            this.ctrlConditionView.TabIndex = 0;
            // 
            // MainForm
            // 
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
            this.ClientSize = new System.Drawing.Size(1176, 734);
            this.ConfigTitle = "||条件||";
            this.ConfigToolPanelVisible = false;
            this.Icon = ((System.Drawing.Icon)(resources.GetObject("$this.Icon")));
            this.Name = "MainForm";
            this.Text = "||びびり抑制プログラム||";
            this.ToolPanelVisible = false;
            this.Load += new System.EventHandler(this.MainForm_Load);
            this.Shown += new System.EventHandler(this.MainForm_Shown);
            this.pnlConfig.ResumeLayout(false);
            this.pnlConfig.PerformLayout();
            this.pnlMain.ResumeLayout(false);
            this.ResumeLayout(false);
        }

        private Ralvero.Common.UI.NavigationFrame navigationFrame;
        private System.Windows.Forms.Integration.ElementHost elementHost1;
        private EvlaTix.KMLib.Controls.HStepLabels2 hStepLabels2;
        private EvlaTix.ChatterSuppressionPrgPlugin.Ctrls.ConditionViewCtrl ctrlConditionView;
    }
}
