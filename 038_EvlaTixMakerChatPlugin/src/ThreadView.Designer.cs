using System.Drawing;
using System.Windows.Forms;

namespace EvlaTix.MakerChatPlugin
{
	partial class ThreadView
	{
		/// <summary> 
		/// 必要なデザイナー変数です。
		/// </summary>
		private System.ComponentModel.IContainer components = null;

		/// <summary> 
		/// 使用中のリソースをすべてクリーンアップします。
		/// </summary>
		/// <param name="disposing">マネージ リソースを破棄する場合は true を指定し、その他の場合は false を指定します。</param>
		protected override void Dispose(bool disposing)
		{
			if (disposing && (components != null))
			{
				components.Dispose();
			}
			base.Dispose(disposing);
		}

		#region コンポーネント デザイナーで生成されたコード

		/// <summary> 
		/// デザイナー サポートに必要なメソッドです。このメソッドの内容を 
		/// コード エディターで変更しないでください。
		/// </summary>
		private void InitializeComponent()
		{
			pnlBase = new Ralvero.Common.UI.PanelEx();
			linerPanel1 = new Ralvero.Common.UI.LinerPanel();
			pnlState = new Ralvero.Common.UI.PanelEx();
			linerPanel2 = new Ralvero.Common.UI.LinerPanel();
			lblState = new Ralvero.Common.UI.LabelEx();
			lblMcName = new Ralvero.Common.UI.LabelEx();
			lblMcInfo = new Ralvero.Common.UI.LabelEx();
			panelEx2 = new Ralvero.Common.UI.PanelEx();
			lblTitle = new Ralvero.Common.UI.LabelEx();
			pnlBase.SuspendLayout();
			linerPanel1.SuspendLayout();
			pnlState.SuspendLayout();
			linerPanel2.SuspendLayout();
			SuspendLayout();
			// 
			// pnlBase
			// 
			pnlBase.AutoScrollControlIntoView = true;
			pnlBase.AutoSize = true;
			pnlBase.AutoSizeMode = AutoSizeMode.GrowAndShrink;
			pnlBase.BackColor = Color.Transparent;
			pnlBase.BorderColor = SystemColors.Control;
			pnlBase.BorderStyle = System.Drawing.Drawing2D.DashStyle.Solid;
			pnlBase.BorderWidth = 1;
			pnlBase.Controls.Add(linerPanel1);
			pnlBase.Controls.Add(lblMcName);
			pnlBase.Controls.Add(lblMcInfo);
			pnlBase.Controls.Add(panelEx2);
			pnlBase.Controls.Add(lblTitle);
			pnlBase.Curvature = 10;
			pnlBase.Cutting = 0;
			pnlBase.Dock = DockStyle.Top;
			pnlBase.FillColor = SystemColors.Control;
			pnlBase.FillColor2 = SystemColors.Control;
			pnlBase.FillColor2Position = 0.5F;
			pnlBase.FillColor3 = Color.Empty;
			pnlBase.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal;
			pnlBase.Location = new Point(0, 0);
			pnlBase.MouseDownBackColor = Color.Empty;
			pnlBase.MouseOverBackColor = Color.Empty;
			pnlBase.MouseWheelEnabled = true;
			pnlBase.Name = "pnlBase";
			pnlBase.Padding = new Padding(5);
			pnlBase.SeparatorColor = SystemColors.ControlDark;
			pnlBase.SeparatorWidth = 1;
			pnlBase.ShowHSeparator = false;
			pnlBase.ShowVSeparator = false;
			pnlBase.Size = new Size(500, 131);
			pnlBase.TabIndex = 0;
			pnlBase.UseCurvatureLeftBottom = true;
			pnlBase.UseCurvatureLeftTop = true;
			pnlBase.UseCurvatureRightBottom = true;
			pnlBase.UseCurvatureRightTop = true;
			pnlBase.UseCuttingLeftBottom = true;
			pnlBase.UseCuttingLeftTop = true;
			pnlBase.UseCuttingRightBottom = true;
			pnlBase.UseCuttingRightTop = true;
			// 
			// linerPanel1
			// 
			linerPanel1.AutoSize = true;
			linerPanel1.AutoSizeMode = AutoSizeMode.GrowAndShrink;
			linerPanel1.Controls.Add(pnlState);
			linerPanel1.Dock = DockStyle.Top;
			linerPanel1.Header.ForeColor = SystemColors.ControlText;
			linerPanel1.Header.Padding = new Padding(0, 0, 4, 0);
			linerPanel1.Header.Text = "";
			linerPanel1.Header.TextAlign = ContentAlignment.MiddleLeft;
			linerPanel1.Header.Visible = false;
			linerPanel1.Header.Width = 150;
			linerPanel1.Location = new Point(5, 93);
			linerPanel1.Name = "linerPanel1";
			linerPanel1.Size = new Size(490, 33);
			linerPanel1.TabIndex = 4;
			linerPanel1.UnderlineColor = SystemColors.ControlDark;
			linerPanel1.UnderlineVisible = false;
			// 
			// pnlState
			// 
			pnlState.AutoScrollControlIntoView = true;
			pnlState.AutoSize = true;
			pnlState.AutoSizeMode = AutoSizeMode.GrowAndShrink;
			pnlState.BackColor = Color.Transparent;
			pnlState.BorderColor = Color.FromArgb(224, 224, 224);
			pnlState.BorderStyle = System.Drawing.Drawing2D.DashStyle.Solid;
			pnlState.BorderWidth = 1;
			pnlState.Controls.Add(linerPanel2);
			pnlState.Curvature = 10;
			pnlState.Cutting = 0;
			pnlState.FillColor = Color.FromArgb(224, 224, 224);
			pnlState.FillColor2 = Color.FromArgb(224, 224, 224);
			pnlState.FillColor2Position = 0.5F;
			pnlState.FillColor3 = Color.Empty;
			pnlState.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal;
			linerPanel1.SetHorizontalDock(pnlState, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
			pnlState.Location = new Point(0, 2);
			pnlState.MinimumSize = new Size(0, 28);
			pnlState.MouseDownBackColor = Color.Empty;
			pnlState.MouseOverBackColor = Color.Empty;
			pnlState.MouseWheelEnabled = true;
			pnlState.Name = "pnlState";
			pnlState.SeparatorColor = SystemColors.ControlDark;
			pnlState.SeparatorWidth = 1;
			pnlState.ShowHSeparator = false;
			pnlState.ShowVSeparator = false;
			pnlState.Size = new Size(79, 28);
			pnlState.TabIndex = 0;
			pnlState.UseCurvatureLeftBottom = true;
			pnlState.UseCurvatureLeftTop = true;
			pnlState.UseCurvatureRightBottom = true;
			pnlState.UseCurvatureRightTop = true;
			pnlState.UseCuttingLeftBottom = true;
			pnlState.UseCuttingLeftTop = true;
			pnlState.UseCuttingRightBottom = true;
			pnlState.UseCuttingRightTop = true;
			linerPanel1.SetVerticalDock(pnlState, Ralvero.Common.UI.LinerPanelVerticalDock.Top);
			// 
			// linerPanel2
			// 
			linerPanel2.AutoSize = true;
			linerPanel2.AutoSizeMode = AutoSizeMode.GrowAndShrink;
			linerPanel2.Controls.Add(lblState);
			linerPanel2.Dock = DockStyle.Left;
			linerPanel2.Header.ForeColor = SystemColors.ControlText;
			linerPanel2.Header.Padding = new Padding(0, 0, 4, 0);
			linerPanel2.Header.Text = "";
			linerPanel2.Header.TextAlign = ContentAlignment.MiddleLeft;
			linerPanel2.Header.Visible = false;
			linerPanel2.Header.Width = 150;
			linerPanel2.Location = new Point(0, 0);
			linerPanel2.Name = "linerPanel2";
			linerPanel2.Size = new Size(79, 28);
			linerPanel2.TabIndex = 1;
			linerPanel2.UnderlineColor = SystemColors.ControlDark;
			linerPanel2.UnderlineVisible = false;
			// 
			// lblState
			// 
			lblState.AutoSize = true;
			lblState.Font = new Font("MS UI Gothic", 12F, FontStyle.Regular, GraphicsUnit.Point, 128);
			lblState.ForeColor2 = Color.Empty;
			lblState.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal;
			linerPanel2.SetHorizontalDock(lblState, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
			lblState.Location = new Point(0, 6);
			lblState.Name = "lblState";
			lblState.Padding = new Padding(10, 0, 10, 0);
			lblState.ShadowColor = Color.Empty;
			lblState.ShadowOffset = new Point(4, 4);
			lblState.Size = new Size(76, 16);
			lblState.TabIndex = 0;
			lblState.Text = "******";
			lblState.TextAlign = ContentAlignment.MiddleLeft;
			linerPanel2.SetVerticalDock(lblState, Ralvero.Common.UI.LinerPanelVerticalDock.Top);
			lblState.WordWrap = false;
			// 
			// lblMcName
			// 
			lblMcName.Dock = DockStyle.Top;
			lblMcName.Font = new Font("MS UI Gothic", 12F, FontStyle.Regular, GraphicsUnit.Point, 128);
			lblMcName.ForeColor2 = Color.Empty;
			lblMcName.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal;
			lblMcName.Location = new Point(5, 63);
			lblMcName.Name = "lblMcName";
			lblMcName.ShadowColor = Color.Empty;
			lblMcName.ShadowOffset = new Point(4, 4);
			lblMcName.Size = new Size(490, 30);
			lblMcName.TabIndex = 3;
			lblMcName.Text = "***";
			lblMcName.TextAlign = ContentAlignment.MiddleLeft;
			lblMcName.WordWrap = false;
			// 
			// lblMcInfo
			// 
			lblMcInfo.Dock = DockStyle.Top;
			lblMcInfo.Font = new Font("MS UI Gothic", 9.75F, FontStyle.Regular, GraphicsUnit.Point, 128);
			lblMcInfo.ForeColor2 = Color.Empty;
			lblMcInfo.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal;
			lblMcInfo.Location = new Point(5, 38);
			lblMcInfo.Name = "lblMcInfo";
			lblMcInfo.ShadowColor = Color.Empty;
			lblMcInfo.ShadowOffset = new Point(4, 4);
			lblMcInfo.Size = new Size(490, 25);
			lblMcInfo.TabIndex = 2;
			lblMcInfo.Text = "***";
			lblMcInfo.TextAlign = ContentAlignment.MiddleLeft;
			lblMcInfo.WordWrap = false;
			// 
			// panelEx2
			// 
			panelEx2.AutoScrollControlIntoView = true;
			panelEx2.BackColor = Color.Transparent;
			panelEx2.BorderColor = Color.Black;
			panelEx2.BorderStyle = System.Drawing.Drawing2D.DashStyle.Solid;
			panelEx2.BorderWidth = 0;
			panelEx2.Curvature = 0;
			panelEx2.Cutting = 0;
			panelEx2.Dock = DockStyle.Top;
			panelEx2.FillColor = Color.Transparent;
			panelEx2.FillColor2 = Color.Transparent;
			panelEx2.FillColor2Position = 0.5F;
			panelEx2.FillColor3 = Color.Empty;
			panelEx2.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal;
			panelEx2.Location = new Point(5, 35);
			panelEx2.MouseDownBackColor = Color.Empty;
			panelEx2.MouseOverBackColor = Color.Empty;
			panelEx2.MouseWheelEnabled = true;
			panelEx2.Name = "panelEx2";
			panelEx2.SeparatorColor = SystemColors.ControlDark;
			panelEx2.SeparatorWidth = 1;
			panelEx2.ShowHSeparator = true;
			panelEx2.ShowVSeparator = false;
			panelEx2.Size = new Size(490, 3);
			panelEx2.TabIndex = 1;
			panelEx2.UseCurvatureLeftBottom = true;
			panelEx2.UseCurvatureLeftTop = true;
			panelEx2.UseCurvatureRightBottom = true;
			panelEx2.UseCurvatureRightTop = true;
			panelEx2.UseCuttingLeftBottom = true;
			panelEx2.UseCuttingLeftTop = true;
			panelEx2.UseCuttingRightBottom = true;
			panelEx2.UseCuttingRightTop = true;
			// 
			// lblTitle
			// 
			lblTitle.Dock = DockStyle.Top;
			lblTitle.Font = new Font("MS UI Gothic", 12F, FontStyle.Regular, GraphicsUnit.Point, 128);
			lblTitle.ForeColor2 = Color.Empty;
			lblTitle.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal;
			lblTitle.Location = new Point(5, 5);
			lblTitle.Name = "lblTitle";
			lblTitle.ShadowColor = Color.Empty;
			lblTitle.ShadowOffset = new Point(4, 4);
			lblTitle.Size = new Size(490, 30);
			lblTitle.TabIndex = 0;
			lblTitle.Text = "***";
			lblTitle.TextAlign = ContentAlignment.MiddleLeft;
			lblTitle.WordWrap = false;
			// 
			// ThreadView
			// 
			AutoScaleMode = AutoScaleMode.None;
			AutoSize = true;
			AutoSizeMode = AutoSizeMode.GrowAndShrink;
			Controls.Add(pnlBase);
			MinimumSize = new Size(500, 0);
			Name = "ThreadView";
			Size = new Size(500, 131);
			pnlBase.ResumeLayout(false);
			pnlBase.PerformLayout();
			linerPanel1.ResumeLayout(false);
			linerPanel1.PerformLayout();
			pnlState.ResumeLayout(false);
			pnlState.PerformLayout();
			linerPanel2.ResumeLayout(false);
			linerPanel2.PerformLayout();
			ResumeLayout(false);
			PerformLayout();

		}

		#endregion

		private Ralvero.Common.UI.PanelEx pnlBase;
		private Ralvero.Common.UI.LabelEx lblTitle;
		private Ralvero.Common.UI.PanelEx panelEx2;
		private Ralvero.Common.UI.LabelEx lblMcName;
		private Ralvero.Common.UI.LabelEx lblMcInfo;
		private Ralvero.Common.UI.LinerPanel linerPanel1;
		private Ralvero.Common.UI.PanelEx pnlState;
		private Ralvero.Common.UI.LinerPanel linerPanel2;
		private Ralvero.Common.UI.LabelEx lblState;
	}
}
