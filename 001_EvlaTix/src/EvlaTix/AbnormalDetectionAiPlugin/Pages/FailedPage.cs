/*
 * Shows a failed AI-processing result as step 4 with no sub-step or prev/next buttons. DrawInner
 * fills a headline from a resource template and the result's status text, plus a read-only
 * scrolling box with the error's full message.
 */
using System.Linq;
using System.Windows.Forms;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib.Controls;

namespace EvlaTix.AbnormalDetectionAiPlugin.Pages
{
	internal class FailedPage : ResultPageBase
	{
		private System.ComponentModel.IContainer components;
		private Panel pnlInfo;
		private PanelEx pnlInfo2;
		private TextBox txtInfo;
		private Label lblFailed;
		private Panel panel1;

		public FailedPage()
		{
			InitializeComponent();
			Gui.Init(this);
			this.txtInfo.ForeColor = Gui.TextColor;
			this.pnlInfo2.BorderColor = Gui.LightBackColor;
		}

		public override bool CanUseStep { get { return true; } }
		public override int StepNo { get { return 4; } }
		public override bool CanUseSubStep { get { return false; } }
		public override bool CanUsePrevButton { get { return false; } }
		public override bool CanUseNextButton { get { return false; } }

		/// <summary>
		/// Looks up numbered strings in the "ResultForm" section of the plugin's resources.
		/// </summary>
		private static string ResStr(int no)
		{
			return ViewerPlugin.ResStr.Get("ResultForm", no);
		}

		protected override void DrawInner()
		{
			this.lblFailed.Text = ResStr(41).FormatStr(this.Result.Info.StatusText);
			// A null message becomes "", so the Any() check below never sees null.
			this.txtInfo.Text = this.Result.Info.Error.FullMessage ?? "";
			// Any() on a string tests for at least one character, so an empty message hides the
			// whole info panel.
			this.pnlInfo.Visible = this.txtInfo.Text.Any();
		}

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
			this.pnlInfo = new Panel();
			this.pnlInfo2 = new PanelEx();
			this.txtInfo = new TextBox();
			this.lblFailed = new Label();
			this.panel1 = new Panel();
			this.pnlMain.SuspendLayout();
			this.pnlInfo.SuspendLayout();
			this.pnlInfo2.SuspendLayout();
			this.SuspendLayout();
			// 
			// pnlMain
			// 
			this.pnlMain.Controls.Add(this.pnlInfo);
			this.pnlMain.Controls.Add(this.lblFailed);
			this.pnlMain.Controls.Add(this.panel1);
			this.pnlMain.Size = new System.Drawing.Size(1100, 600);
			this.pnlMain.TabIndex = 1;
			// 
			// pnlInfo
			// 
			this.pnlInfo.Controls.Add(this.pnlInfo2);
			this.pnlInfo.Dock = DockStyle.Fill;
			this.pnlInfo.Location = new System.Drawing.Point(0, 250);
			this.pnlInfo.Name = "pnlInfo";
			this.pnlInfo.Padding = new Padding(40);
			this.pnlInfo.Size = new System.Drawing.Size(1100, 350);
			this.pnlInfo.TabIndex = 61;
			// 
			// pnlInfo2
			// 
			this.pnlInfo2.AutoScrollControlIntoView = true;
			this.pnlInfo2.BackColor = System.Drawing.Color.Transparent;
			this.pnlInfo2.BorderColor = System.Drawing.Color.DimGray;
			this.pnlInfo2.BorderStyle = System.Drawing.Drawing2D.DashStyle.Solid;
			this.pnlInfo2.BorderWidth = 1;
			this.pnlInfo2.Controls.Add(this.txtInfo);
			this.pnlInfo2.Curvature = 0;
			this.pnlInfo2.Cutting = 0;
			this.pnlInfo2.Dock = DockStyle.Fill;
			this.pnlInfo2.FillColor = System.Drawing.Color.Transparent;
			this.pnlInfo2.FillColor2 = System.Drawing.Color.Transparent;
			this.pnlInfo2.FillColor2Position = 0.5F;
			this.pnlInfo2.FillColor3 = System.Drawing.Color.Empty;
			this.pnlInfo2.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal;
			this.pnlInfo2.Location = new System.Drawing.Point(40, 40);
			this.pnlInfo2.MouseDownBackColor = System.Drawing.Color.Empty;
			this.pnlInfo2.MouseOverBackColor = System.Drawing.Color.Empty;
			this.pnlInfo2.MouseWheelEnabled = true;
			this.pnlInfo2.Name = "pnlInfo2";
			this.pnlInfo2.Padding = new Padding(1);
			this.pnlInfo2.SeparatorColor = System.Drawing.SystemColors.ControlDark;
			this.pnlInfo2.SeparatorWidth = 1;
			this.pnlInfo2.ShowHSeparator = false;
			this.pnlInfo2.ShowVSeparator = false;
			this.pnlInfo2.Size = new System.Drawing.Size(1020, 270);
			this.pnlInfo2.TabIndex = 3;
			this.pnlInfo2.UseCurvatureLeftBottom = true;
			this.pnlInfo2.UseCurvatureLeftTop = true;
			this.pnlInfo2.UseCurvatureRightBottom = true;
			this.pnlInfo2.UseCurvatureRightTop = true;
			this.pnlInfo2.UseCuttingLeftBottom = true;
			this.pnlInfo2.UseCuttingLeftTop = true;
			this.pnlInfo2.UseCuttingRightBottom = true;
			this.pnlInfo2.UseCuttingRightTop = true;
			// 
			// txtInfo
			// 
			this.txtInfo.BorderStyle = BorderStyle.None;
			this.txtInfo.Dock = DockStyle.Fill;
			this.txtInfo.Font = new System.Drawing.Font("MS UI Gothic", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
			this.txtInfo.Location = new System.Drawing.Point(1, 1);
			this.txtInfo.Multiline = true;
			this.txtInfo.Name = "txtInfo";
			this.txtInfo.ReadOnly = true;
			this.txtInfo.ScrollBars = ScrollBars.Vertical;
			this.txtInfo.Size = new System.Drawing.Size(1018, 268);
			this.txtInfo.TabIndex = 2;
			// 
			// lblFailed
			// 
			this.lblFailed.Dock = DockStyle.Top;
			this.lblFailed.Font = new System.Drawing.Font("MS UI Gothic", 21.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
			this.lblFailed.Location = new System.Drawing.Point(0, 200);
			this.lblFailed.Name = "lblFailed";
			this.lblFailed.Size = new System.Drawing.Size(1100, 50);
			this.lblFailed.TabIndex = 1;
			this.lblFailed.Text = "||AI処理失敗||";
			this.lblFailed.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
			// 
			// panel1
			// 
			this.panel1.Dock = DockStyle.Top;
			this.panel1.Location = new System.Drawing.Point(0, 0);
			this.panel1.Name = "panel1";
			this.panel1.Size = new System.Drawing.Size(1100, 200);
			this.panel1.TabIndex = 62;
			// 
			// FailedPage
			// 
			this.AutoScaleMode = AutoScaleMode.None;
			this.Name = "FailedPage";
			this.Size = new System.Drawing.Size(1200, 600);
			this.pnlMain.ResumeLayout(false);
			this.pnlInfo.ResumeLayout(false);
			this.pnlInfo2.ResumeLayout(false);
			this.pnlInfo2.PerformLayout();
			this.ResumeLayout(false);
		}
	}
}
