namespace EvlaTix.SensingToolPlugin
{
    partial class EditCtrl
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
            this.navigationFrame = new Ralvero.Common.UI.NavigationFrame();
            this.elementHost1 = new System.Windows.Forms.Integration.ElementHost();
            this.hStepLabels2 = new EvlaTix.KMLib.Controls.HStepLabels2();
            this.SuspendLayout();
            // 
            // navigationFrame
            // 
            this.navigationFrame.Dock = System.Windows.Forms.DockStyle.Fill;
            this.navigationFrame.Location = new System.Drawing.Point(0, 45);
            this.navigationFrame.Name = "navigationFrame";
            this.navigationFrame.Size = new System.Drawing.Size(939, 617);
            this.navigationFrame.TabIndex = 0;
            this.navigationFrame.Navigated += new System.EventHandler(this.navigationFrame_Navigated);
            // 
            // elementHost1
            // 
            this.elementHost1.Dock = System.Windows.Forms.DockStyle.Top;
            this.elementHost1.Location = new System.Drawing.Point(0, 0);
            this.elementHost1.Name = "elementHost1";
            this.elementHost1.Size = new System.Drawing.Size(939, 45);
            this.elementHost1.TabIndex = 1;
            this.elementHost1.Text = "hStepLabels2";
            this.elementHost1.Child = this.hStepLabels2;
            // 
            // EditCtrl
            // 
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
            this.Controls.Add(this.navigationFrame);
            this.Controls.Add(this.elementHost1);
            this.Name = "EditCtrl";
            this.Size = new System.Drawing.Size(939, 662);
            this.ResumeLayout(false);

        }

        private Ralvero.Common.UI.NavigationFrame navigationFrame;
        private System.Windows.Forms.Integration.ElementHost elementHost1;
        private EvlaTix.KMLib.Controls.HStepLabels2 hStepLabels2;
    }
}
