/*
 * A wizard page where the user enters a theme and either a target value or a target cost, and
 * attaches supplementary files. Flow links txtTheme and txtTargetValue to Current. When config is
 * pushed to the controls, it sets the panel validity colours, the file list and the cost summary.
 * When controls are pushed back to config, it reads the file list back. GoForward validates,
 * records Current as a new list item, saves to the server and moves to ConsultingPage. The cost
 * button edits Current.Cost in a dialog.
 */
namespace EvlaTix.ToolConsultingPlugin.Pages
{
	using System;
	using System.Drawing;
	using System.Windows.Forms;
	using Ralvero.Common;
	using Ralvero.Common.Data;
	using Ralvero.Common.UI;
	using EvlaTix.KMLib.ToolConsultings;
	using EvlaTix.ToolConsultingPlugin.Guis;
	using EvlaTix.ViewerPluginBase;

	internal class ThemePage : PageBase
	{
		private System.ComponentModel.IContainer components;
		private Ralvero.Common.UI.LinerPanel linerPanel1;
		private System.Windows.Forms.Panel panel1;
		private System.Windows.Forms.Label label2;
		private System.Windows.Forms.Panel panel5;
		private Ralvero.Common.UI.LinerPanel pnlTargetValue;
		private System.Windows.Forms.TextBox txtTargetValue;
		private Ralvero.Common.UI.LinerPanel pnlTheme;
		private System.Windows.Forms.TextBox txtTheme;
		private Ralvero.Common.UI.LinerPanel linerPanel2;
		private EvlaTix.ToolConsultingPlugin.Guis.FileInfosView fileInfosView;
		private Ralvero.Common.UI.LinerPanel pnlTargetCost;
		private EvlaTix.KMLib.Controls.KmButton btnCost;
		private System.Windows.Forms.Label lblITargetCost;

		ToolConsultingCurrentInfo Current { get; }

		public ThemePage(ToolConsultingCurrentInfo current)
		{
			InitializeComponent();

			// In the designer this returns before the resource texts are loaded and before Current
			// is set, so Current stays null there.
			if (Program.IsDesignMode)
				return;

			linerPanel2.Header.Text = ResStr(1);  // 補足資料
			pnlTargetValue.Header.Text = ResStr(2);  // 目標値
			// Both target panels share one header text because Flow shows only one of them at a
			// time.
			pnlTargetCost.Header.Text = ResStr(2);  // 目標値
			pnlTheme.Header.Text = ResStr(3);  // 課題
			this.label2.Text = ResStr(4);
			btnCost.Text = ResStr(5); // コスト詳細

			Current = current;
		}

		public override bool CanUseStep => true;
		public override bool CanUseSubStep => true;
		public override int SubStepNo => 4;
		public override bool InfoLabelVisible => true;
		public override ToolConsultingCurrentInfo CurrentInfo => Current;
		public override bool StartPageButtonVisible { get => false; }
		protected override void OnNavigatingInner()
		{
			// Because of |=, Enable only ever turns on here. It stays true once set, even after
			// Seq.IsClient or Requested changes.
			Current.Cost.Enable |= (Seq.IsClient && Seq.Info.Requested.Not());
		}

		public override void GoForward()
		{
			this.ValidateAll();

			// 課題・目標値設定したとき、一覧に記録する。
			var item = new ToolConsultingItemInfo();
			// A new item is added on every call, so going forward twice records two items.
			item.Current = this.Current;
			Info.Items.Add(item);

			// Save Info
			Seq.UpdateInfoToServer();

			NavigationFrame.Navigate(new ConsultingPage());
		}

		protected override void ValidateAllInner()
		{
			this.OnCtlChange(true);
			Current.ValidateTheme();
			fileInfosView.UpdateFilesToServer();
		}

		void ctl_CtlChange(object sender, EventArgs e)
		{
			OnCtlChange(true);
		}

		protected override EditorFlow<ToolConsultingInfo> Flow
		{
			get
			{
				var ret = new EditorFlow<ToolConsultingInfo>(Info);
				ret.Add(txtTheme, _ => Current.Theme);
				ret.Add(txtTargetValue, _ => Current.TargetValue);
				ret.AddConfigToCtl(() =>
				{
					this.SetColor(pnlTheme, false, Current.ValidTheme);
					this.SetColor(pnlTargetValue, false, Current.ValidTargetValue);
					this.SetColor(pnlTargetCost, false, Current.ValidTargetCost);

					// Seq must be assigned before SetFiles, because the designer leaves it null.
					fileInfosView.Seq = Seq;
					fileInfosView.SetFiles(Current.Files);

					lblITargetCost.Text = Seq.GetCurrentCostSummary(Current);
					// The cost panel and the value panel are mutually exclusive. When Cost.Enable
					// is true, the cost summary replaces the free-text target value.
					pnlTargetCost.Visible = Current.Cost.Enable;
					pnlTargetValue.Visible = pnlTargetCost.Visible.Not();
				});
				ret.AddCtlToConfig(() =>
				{
					Current.Files = fileInfosView.GetFiles();
				});
				return ret;
			}
		}

		private void btnCost_Click(object sender, EventArgs e)
		{
			var frm = CostDetailForm.ShowCurrent(Seq, Current, false);
			frm.ShowDialogAndDispose().IfNotOkThenCancel();

			// 保存すると、内容が変わっているという扱いとなる
			Current.Cost.CopyFrom(frm.Current);
			OnCtlChange(false);
		}

		/// <summary>
		/// Strings are looked up by the class name plus a per-page number, e.g. ("ThemePage", 2)
		/// for the shared target header.
		/// </summary>
		private static string ResStr(int no) => ViewerPlugin.ResStr.Get(nameof(ThemePage), no);

		protected override void Dispose(bool disposing)
		{
			if (disposing && (this.components != null))
				this.components.Dispose();
			base.Dispose(disposing);
		}

		private void InitializeComponent()
		{
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(ThemePage));
            this.linerPanel1 = new Ralvero.Common.UI.LinerPanel();
            this.panel1 = new System.Windows.Forms.Panel();
            this.linerPanel2 = new Ralvero.Common.UI.LinerPanel();
            this.fileInfosView = new EvlaTix.ToolConsultingPlugin.Guis.FileInfosView();
            this.pnlTargetCost = new Ralvero.Common.UI.LinerPanel();
            this.lblITargetCost = new System.Windows.Forms.Label();
            this.btnCost = new EvlaTix.KMLib.Controls.KmButton();
            this.pnlTargetValue = new Ralvero.Common.UI.LinerPanel();
            this.txtTargetValue = new System.Windows.Forms.TextBox();
            this.pnlTheme = new Ralvero.Common.UI.LinerPanel();
            this.txtTheme = new System.Windows.Forms.TextBox();
            this.label2 = new System.Windows.Forms.Label();
            this.panel5 = new System.Windows.Forms.Panel();
            this.pnlMain.SuspendLayout();
            this.linerPanel1.SuspendLayout();
            this.panel1.SuspendLayout();
            this.linerPanel2.SuspendLayout();
            this.pnlTargetCost.SuspendLayout();
            this.pnlTargetValue.SuspendLayout();
            this.pnlTheme.SuspendLayout();
            this.SuspendLayout();
            // 
            // pnlMain
            // 
            this.pnlMain.Controls.Add(this.linerPanel1);
            this.pnlMain.TabIndex = 1;
            // 
            // linerPanel1
            // 
            this.linerPanel1.Controls.Add(this.panel1);
            this.linerPanel1.Dock = System.Windows.Forms.DockStyle.Fill;
            this.linerPanel1.Header.FontSize = 0F;
            this.linerPanel1.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel1.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel1.Header.Text = "";
            this.linerPanel1.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel1.Header.Visible = false;
            this.linerPanel1.Header.Width = 150;
            this.linerPanel1.Location = new System.Drawing.Point(0, 0);
            this.linerPanel1.Name = "linerPanel1";
            this.linerPanel1.Size = new System.Drawing.Size(1100, 1000);
            this.linerPanel1.TabIndex = 2;
            this.linerPanel1.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel1.UnderlineVisible = false;
            // 
            // panel1
            // 
            this.panel1.Controls.Add(this.linerPanel2);
            this.panel1.Controls.Add(this.pnlTargetCost);
            this.panel1.Controls.Add(this.pnlTargetValue);
            this.panel1.Controls.Add(this.pnlTheme);
            this.panel1.Controls.Add(this.label2);
            this.panel1.Controls.Add(this.panel5);
            this.linerPanel1.SetHorizontalDock(this.panel1, Ralvero.Common.UI.LinerPanelHorizontalDock.Center);
            this.panel1.Location = new System.Drawing.Point(200, 0);
            this.panel1.Name = "panel1";
            this.panel1.Size = new System.Drawing.Size(700, 1000);
            this.panel1.TabIndex = 0;
            this.linerPanel1.SetVerticalDock(this.panel1, Ralvero.Common.UI.LinerPanelVerticalDock.Top);
            // 
            // linerPanel2
            // 
            this.linerPanel2.Controls.Add(this.fileInfosView);
            this.linerPanel2.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel2.Header.FontSize = 10F;
            this.linerPanel2.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel2.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel2.Header.Text = "||補足資料||";
            this.linerPanel2.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel2.Header.Visible = true;
            this.linerPanel2.Header.Width = 150;
            this.linerPanel2.Location = new System.Drawing.Point(0, 530);
            this.linerPanel2.Name = "linerPanel2";
            this.linerPanel2.Padding = new System.Windows.Forms.Padding(0, 0, 0, 1);
            this.linerPanel2.Size = new System.Drawing.Size(700, 150);
            this.linerPanel2.TabIndex = 17;
            this.linerPanel2.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel2.UnderlineVisible = false;
            // 
            // fileInfosView
            // 
            this.fileInfosView.Font = new System.Drawing.Font("MS UI Gothic", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel2.SetHorizontalDock(this.fileInfosView, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
            this.fileInfosView.Location = new System.Drawing.Point(150, 0);
            this.fileInfosView.Name = "fileInfosView";
            this.fileInfosView.Seq = null;
            this.fileInfosView.Size = new System.Drawing.Size(550, 149);
            this.fileInfosView.TabIndex = 1;
            this.linerPanel2.SetVerticalDock(this.fileInfosView, Ralvero.Common.UI.LinerPanelVerticalDock.Top);
            // 
            // fileInfosView.Validated
            // 
            this.fileInfosView.Validated += new System.EventHandler(this.ctl_CtlChange);
            // 
            // pnlTargetCost
            // 
            this.pnlTargetCost.Controls.Add(this.lblITargetCost);
            this.pnlTargetCost.Controls.Add(this.btnCost);
            this.pnlTargetCost.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlTargetCost.Header.FontSize = 10F;
            this.pnlTargetCost.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.pnlTargetCost.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.pnlTargetCost.Header.Text = "||目標値||";
            this.pnlTargetCost.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.pnlTargetCost.Header.Visible = true;
            this.pnlTargetCost.Header.Width = 150;
            this.pnlTargetCost.Location = new System.Drawing.Point(0, 380);
            this.pnlTargetCost.Name = "pnlTargetCost";
            this.pnlTargetCost.Padding = new System.Windows.Forms.Padding(0, 0, 0, 1);
            this.pnlTargetCost.Size = new System.Drawing.Size(700, 150);
            this.pnlTargetCost.TabIndex = 18;
            this.pnlTargetCost.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.pnlTargetCost.UnderlineVisible = false;
            // 
            // lblITargetCost
            // 
            this.lblITargetCost.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.pnlTargetCost.SetHorizontalDock(this.lblITargetCost, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.lblITargetCost.Location = new System.Drawing.Point(150, 4);
            this.lblITargetCost.Name = "lblITargetCost";
            this.lblITargetCost.Size = new System.Drawing.Size(400, 140);
            this.lblITargetCost.TabIndex = 13;
            this.lblITargetCost.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.pnlTargetCost.SetVerticalDock(this.lblITargetCost, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // btnCost
            // 
            this.btnCost.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnCost.BackgroundImage")));
            this.btnCost.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnCost.BackgroundSize = 0;
            this.btnCost.DisabledImage = null;
            this.btnCost.EnabledImage = null;
            this.btnCost.FillColor = System.Drawing.Color.Transparent;
            this.btnCost.FillColor2 = System.Drawing.Color.Transparent;
            this.btnCost.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.pnlTargetCost.SetHorizontalDock(this.btnCost, Ralvero.Common.UI.LinerPanelHorizontalDock.Right);
            this.btnCost.Location = new System.Drawing.Point(550, 4);
            this.btnCost.Name = "btnCost";
            this.btnCost.Size = new System.Drawing.Size(150, 140);
            this.btnCost.Style = Ralvero.Common.UI.ButtonStyle.ButtonColor;
            this.btnCost.TabIndex = 9;
            this.btnCost.Text = "||コスト詳細||";
            this.btnCost.UseVisualStyleBackColor = true;
            this.pnlTargetCost.SetVerticalDock(this.btnCost, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // btnCost.Click
            // 
            this.btnCost.Click += new System.EventHandler(this.btnCost_Click);
            // 
            // pnlTargetValue
            // 
            this.pnlTargetValue.Controls.Add(this.txtTargetValue);
            this.pnlTargetValue.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlTargetValue.Header.FontSize = 10F;
            this.pnlTargetValue.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.pnlTargetValue.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.pnlTargetValue.Header.Text = "||目標値||";
            this.pnlTargetValue.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.pnlTargetValue.Header.Visible = true;
            this.pnlTargetValue.Header.Width = 150;
            this.pnlTargetValue.Location = new System.Drawing.Point(0, 230);
            this.pnlTargetValue.Name = "pnlTargetValue";
            this.pnlTargetValue.Padding = new System.Windows.Forms.Padding(0, 0, 0, 1);
            this.pnlTargetValue.Size = new System.Drawing.Size(700, 150);
            this.pnlTargetValue.TabIndex = 16;
            this.pnlTargetValue.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.pnlTargetValue.UnderlineVisible = false;
            // 
            // txtTargetValue
            // 
            this.pnlTargetValue.SetHorizontalDock(this.txtTargetValue, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
            this.txtTargetValue.Location = new System.Drawing.Point(150, 4);
            this.txtTargetValue.Multiline = true;
            this.txtTargetValue.Name = "txtTargetValue";
            this.txtTargetValue.ScrollBars = System.Windows.Forms.ScrollBars.Vertical;
            this.txtTargetValue.Size = new System.Drawing.Size(550, 140);
            this.txtTargetValue.TabIndex = 7;
            this.pnlTargetValue.SetVerticalDock(this.txtTargetValue, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // txtTargetValue.Validated
            // 
            this.txtTargetValue.Validated += new System.EventHandler(this.ctl_CtlChange);
            // 
            // pnlTheme
            // 
            this.pnlTheme.Controls.Add(this.txtTheme);
            this.pnlTheme.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlTheme.Header.FontSize = 10F;
            this.pnlTheme.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.pnlTheme.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.pnlTheme.Header.Text = "||課題||";
            this.pnlTheme.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.pnlTheme.Header.Visible = true;
            this.pnlTheme.Header.Width = 150;
            this.pnlTheme.Location = new System.Drawing.Point(0, 80);
            this.pnlTheme.Name = "pnlTheme";
            this.pnlTheme.Padding = new System.Windows.Forms.Padding(0, 0, 0, 1);
            this.pnlTheme.Size = new System.Drawing.Size(700, 150);
            this.pnlTheme.TabIndex = 15;
            this.pnlTheme.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.pnlTheme.UnderlineVisible = false;
            // 
            // txtTheme
            // 
            this.pnlTheme.SetHorizontalDock(this.txtTheme, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
            this.txtTheme.Location = new System.Drawing.Point(150, 4);
            this.txtTheme.Multiline = true;
            this.txtTheme.Name = "txtTheme";
            this.txtTheme.ScrollBars = System.Windows.Forms.ScrollBars.Vertical;
            this.txtTheme.Size = new System.Drawing.Size(550, 140);
            this.txtTheme.TabIndex = 7;
            this.pnlTheme.SetVerticalDock(this.txtTheme, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // txtTheme.Validated
            // 
            this.txtTheme.Validated += new System.EventHandler(this.ctl_CtlChange);
            // 
            // label2
            // 
            this.label2.Dock = System.Windows.Forms.DockStyle.Top;
            this.label2.Font = new System.Drawing.Font("MS UI Gothic", 15.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.label2.Location = new System.Drawing.Point(0, 20);
            this.label2.Name = "label2";
            this.label2.Size = new System.Drawing.Size(700, 60);
            this.label2.TabIndex = 6;
            this.label2.Text = "||課題・目標値を入力ください。\r\nまた、補足資料も追加ください。||";
            this.label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            // 
            // panel5
            // 
            this.panel5.Dock = System.Windows.Forms.DockStyle.Top;
            this.panel5.Location = new System.Drawing.Point(0, 0);
            this.panel5.Name = "panel5";
            this.panel5.Size = new System.Drawing.Size(700, 20);
            this.panel5.TabIndex = 5;
            // 
            // ThemePage
            // 
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
            this.Name = "ThemePage";
            this.pnlMain.ResumeLayout(false);
            this.linerPanel1.ResumeLayout(false);
            this.panel1.ResumeLayout(false);
            this.linerPanel2.ResumeLayout(false);
            this.linerPanel2.PerformLayout();
            this.pnlTargetCost.ResumeLayout(false);
            this.pnlTargetCost.PerformLayout();
            this.pnlTargetValue.ResumeLayout(false);
            this.pnlTargetValue.PerformLayout();
            this.pnlTheme.ResumeLayout(false);
            this.pnlTheme.PerformLayout();
            this.ResumeLayout(false);

		}
	}
}
