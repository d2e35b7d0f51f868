namespace Ralvero.Common.UI
{
    partial class Caption
    {
        private System.ComponentModel.IContainer components;

        protected override void Dispose(bool disposing)
        {
            if (disposing && components != null)
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        private void InitializeComponent()
        {
            this.lblText = new System.Windows.Forms.Label();
            this.pnlUnderLine = new System.Windows.Forms.Panel();
            this.pnlItem = new PanelEx();
            this.SuspendLayout();
            // 
            // lblText
            // 
            this.lblText.Dock = System.Windows.Forms.DockStyle.Left;
            this.lblText.ForeColor = System.Drawing.Color.FromArgb(0, 70, 213);
            this.lblText.Location = new System.Drawing.Point(0, 0);
            this.lblText.Name = "lblText";
            this.lblText.Size = new System.Drawing.Size(30, 19);
            this.lblText.TabIndex = 0;
            this.lblText.Text = "***";
            this.lblText.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // pnlUnderLine
            // 
            this.pnlUnderLine.BackColor = System.Drawing.SystemColors.ControlDarkDark;
            this.pnlUnderLine.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.pnlUnderLine.Location = new System.Drawing.Point(0, 19);
            this.pnlUnderLine.Name = "pnlUnderLine";
            this.pnlUnderLine.Size = new System.Drawing.Size(217, 1);
            this.pnlUnderLine.TabIndex = 0;
            // 
            // pnlItem
            // 
            this.pnlItem.AutoScrollControlIntoView = true;
            this.pnlItem.BackColor = System.Drawing.Color.Transparent;
            this.pnlItem.BorderColor = System.Drawing.Color.Black;
            this.pnlItem.BorderStyle = System.Drawing.Drawing2D.DashStyle.Solid;
            this.pnlItem.BorderWidth = 0;
            this.pnlItem.Curvature = 0;
            this.pnlItem.Cutting = 0;
            this.pnlItem.Dock = System.Windows.Forms.DockStyle.Fill;
            this.pnlItem.FillColor = System.Drawing.Color.Transparent;
            this.pnlItem.FillColor2 = System.Drawing.Color.Transparent;
            this.pnlItem.FillColor3 = System.Drawing.Color.Empty;
            this.pnlItem.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal;
            this.pnlItem.Location = new System.Drawing.Point(30, 0);
            this.pnlItem.MouseDownBackColor = System.Drawing.Color.Empty;
            this.pnlItem.MouseOverBackColor = System.Drawing.Color.Empty;
            this.pnlItem.MouseWheelEnabled = true;
            this.pnlItem.Name = "pnlItem";
            this.pnlItem.SeparatorColor = System.Drawing.SystemColors.ControlDarkDark;
            this.pnlItem.SeparatorWidth = 1;
            this.pnlItem.ShowHSeparator = true;
            this.pnlItem.ShowVSeparator = false;
            this.pnlItem.Size = new System.Drawing.Size(187, 19);
            this.pnlItem.TabIndex = 1;
            this.pnlItem.UseCurvatureLeftBottom = true;
            this.pnlItem.UseCurvatureLeftTop = true;
            this.pnlItem.UseCurvatureRightBottom = true;
            this.pnlItem.UseCurvatureRightTop = true;
            this.pnlItem.UseCuttingLeftBottom = true;
            this.pnlItem.UseCuttingLeftTop = true;
            this.pnlItem.UseCuttingRightBottom = true;
            this.pnlItem.UseCuttingRightTop = true;
            // 
            // Caption
            // 
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
            this.Controls.Add(this.pnlItem);
            this.Controls.Add(this.lblText);
            this.Controls.Add(this.pnlUnderLine);
            this.TabStop = false;
            this.Name = "Caption";
            this.Size = new System.Drawing.Size(217, 20);
            this.Load += new System.EventHandler(this.Caption_Load);
            this.FontChanged += new System.EventHandler(this.Caption_FontChanged);
            this.ForeColorChanged += new System.EventHandler(this.Caption_ForeColorChanged);
            this.VisibleChanged += new System.EventHandler(this.Caption_VisibleChanged);
            this.Resize += new System.EventHandler(this.Caption_Resize);
            this.ResumeLayout(false);
        }

        private System.Windows.Forms.Label lblText;
        private PanelEx pnlItem;
        private System.Windows.Forms.Panel pnlUnderLine;
    }
}
