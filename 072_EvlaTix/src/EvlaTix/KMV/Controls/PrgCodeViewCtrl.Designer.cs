namespace EvlaTix.KMV.Controls
{
    partial class PrgCodeViewCtrl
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

        #region コンポーネント デザイナーで生成されたコード

        private void InitializeComponent()
        {
            this.ctrl = new EvlaTix.KMLib.Controls.PrgCodeViewCtrl();
            this.SuspendLayout();
            // 
            // ctrl
            // 
            this.ctrl.CodeSelectEnabled = false;
            this.ctrl.Dock = System.Windows.Forms.DockStyle.Fill;
            this.ctrl.EnableMultiSelect = false;
            this.ctrl.Location = new System.Drawing.Point(0, 0);
            this.ctrl.Name = "ctrl";
            this.ctrl.PgComboEnabled = false;
            this.ctrl.Size = new System.Drawing.Size(1000, 300);
            this.ctrl.TabIndex = 0;
            this.ctrl.SelectionChange += new System.EventHandler(this.ctrl_SelectionChange);
            this.ctrl.HighLightChange += new System.EventHandler(this.ctrl_HighLightChange);
            // 
            // PrgCodeViewCtrl
            // 
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
            this.Controls.Add(this.ctrl);
            this.Name = "PrgCodeViewCtrl";
            this.Size = new System.Drawing.Size(1000, 300);
            this.ResumeLayout(false);
        }

        #endregion

        private EvlaTix.KMLib.Controls.PrgCodeViewCtrl ctrl;
    }
}
