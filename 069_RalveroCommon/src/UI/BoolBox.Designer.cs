namespace Ralvero.Common.UI
{
    partial class BoolBox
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
            this.pnl = new System.Windows.Forms.Panel();
            this.rbFalse = new RadioButtonEx();
            this.rbTrue = new RadioButtonEx();
            this.pnl.SuspendLayout();
            this.SuspendLayout();
            // 
            // pnl
            // 
            this.pnl.Controls.Add(this.rbFalse);
            this.pnl.Controls.Add(this.rbTrue);
            this.pnl.Dock = System.Windows.Forms.DockStyle.Fill;
            this.pnl.Location = new System.Drawing.Point(0, 0);
            this.pnl.Margin = new System.Windows.Forms.Padding(0);
            this.pnl.Name = "pnl";
            this.pnl.Size = new System.Drawing.Size(248, 61);
            this.pnl.TabIndex = 2;
            this.pnl.Resize += new System.EventHandler(this.pnl_Resize);
            // 
            // rbFalse
            // 
            this.rbFalse.Location = new System.Drawing.Point(74, 0);
            this.rbFalse.Name = "rbFalse";
            this.rbFalse.Size = new System.Drawing.Size(43, 16);
            this.rbFalse.TabIndex = 1;
            this.rbFalse.Text = "false";
            this.rbFalse.UseVisualStyleBackColor = true;
            this.rbFalse.Resize += new System.EventHandler(this.rb_Resize);
            // 
            // rbTrue
            // 
            this.rbTrue.AutoSize = true;
            this.rbTrue.Checked = true;
            this.rbTrue.Location = new System.Drawing.Point(0, 0);
            this.rbTrue.Name = "rbTrue";
            this.rbTrue.Size = new System.Drawing.Size(43, 16);
            this.rbTrue.TabIndex = 0;
            this.rbTrue.TabStop = true;
            this.rbTrue.Text = "true";
            this.rbTrue.UseVisualStyleBackColor = true;
            this.rbTrue.CheckedChanged += new System.EventHandler(this.rbTrue_CheckedChanged);
            this.rbTrue.Resize += new System.EventHandler(this.rb_Resize);
            // 
            // BoolBox
            // 
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
            this.Controls.Add(this.pnl);
            this.Name = "BoolBox";
            this.Size = new System.Drawing.Size(248, 61);
            this.pnl.ResumeLayout(false);
            this.pnl.PerformLayout();
            this.ResumeLayout(false);
        }

        private RadioButtonEx rbTrue;
        private RadioButtonEx rbFalse;
        private System.Windows.Forms.Panel pnl;
    }
}
