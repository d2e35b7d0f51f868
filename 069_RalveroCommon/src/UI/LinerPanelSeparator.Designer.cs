using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;

namespace Ralvero.Common.UI
{
	public class LinerPanelSeparator : UserControl
	{
		private IContainer components;
		private PanelEx panel;

		public LinerPanelSeparator()
		{
			InitializeComponent();
			TabStop = false;
		}

		internal bool Hidden { get; set; }

		protected override void OnParentChanged(System.EventArgs e)
		{
			base.OnParentChanged(e);

			if (Parent != null && !(Parent is LinerPanel))
				MsgBox.Show("LinerPanelSeparator parent is not LinerPanel");
		}

		public Color SeparatorColor { get => panel.SeparatorColor; set => panel.SeparatorColor = value; }
		public int SeparatorWidth { get => panel.SeparatorWidth; set => panel.SeparatorWidth = value; }
		[DefaultValue(false)]
		public new bool TabStop { get => base.TabStop; set => base.TabStop = value; }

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
			this.panel = new PanelEx();
			this.SuspendLayout();
			// 
			// panel
			// 
			this.panel.AutoScrollControlIntoView = true;
			this.panel.BackColor = System.Drawing.Color.Transparent;
			this.panel.BorderColor = System.Drawing.Color.Black;
			this.panel.BorderStyle = System.Drawing.Drawing2D.DashStyle.Solid;
			this.panel.BorderWidth = 0;
			this.panel.Curvature = 0;
			this.panel.Cutting = 0;
			this.panel.Dock = System.Windows.Forms.DockStyle.Fill;
			this.panel.FillColor = System.Drawing.Color.Transparent;
			this.panel.FillColor2 = System.Drawing.Color.Transparent;
			this.panel.FillColor2Position = 0.5F;
			this.panel.FillColor3 = System.Drawing.Color.Empty;
			this.panel.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal;
			this.panel.Location = new System.Drawing.Point(0, 0);
			this.panel.MouseDownBackColor = System.Drawing.Color.Empty;
			this.panel.MouseOverBackColor = System.Drawing.Color.Empty;
			this.panel.MouseWheelEnabled = true;
			this.panel.Name = "panel";
			this.panel.SeparatorColor = System.Drawing.SystemColors.ControlDark;
			this.panel.SeparatorWidth = 1;
			this.panel.ShowHSeparator = false;
			this.panel.ShowVSeparator = true;
			this.panel.Size = new System.Drawing.Size(5, 40);
			this.panel.TabIndex = 0;
			this.panel.UseCurvatureLeftBottom = true;
			this.panel.UseCurvatureLeftTop = true;
			this.panel.UseCurvatureRightBottom = true;
			this.panel.UseCurvatureRightTop = true;
			this.panel.UseCuttingLeftBottom = true;
			this.panel.UseCuttingLeftTop = true;
			this.panel.UseCuttingRightBottom = true;
			this.panel.UseCuttingRightTop = true;
			// 
			// LinerPanelSeparator
			//
			this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
			this.Controls.Add(this.panel);
			this.Name = "LinerPanelSeparator";
			this.Size = new System.Drawing.Size(5, 40);
			this.ResumeLayout(false);
		}
	}
}
