using Ralvero.Common.UI;
using EvlaTix.KMLib.Controls;

namespace EvlaTix.ObjectAiLearnPlugin.Pages
{
	partial class AnnotationPage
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
			System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(AnnotationPage));
			this.linerPanel1 = new Ralvero.Common.UI.LinerPanel();
			this.panel1 = new System.Windows.Forms.Panel();
			this.pnlAnnoMain = new System.Windows.Forms.Panel();
			this.pnlImage = new System.Windows.Forms.Panel();
			this.panel6 = new System.Windows.Forms.Panel();
			this.labelEditImageCtl = new LabelEditImageCtl();
			this.linerPanel4 = new Ralvero.Common.UI.LinerPanel();
			this.lblInfo = new System.Windows.Forms.Label();
			this.linerPanel2 = new Ralvero.Common.UI.LinerPanel();
			this.btnDeleteFile = new EvlaTix.KMLib.Controls.KmButton();
			this.btnNextFile = new EvlaTix.KMLib.Controls.KmButton();
			this.btnPrevFile = new EvlaTix.KMLib.Controls.KmButton();
			this.rightSplitter = new EvlaTix.KMLib.Controls.KmSplitter();
			this.pnlList = new System.Windows.Forms.Panel();
			this.labelEditList = new LabelEditListCtl();
			this.kmSplitter1 = new EvlaTix.KMLib.Controls.KmSplitter();
			this.imageListCtl = new ImageListCtl();
			this.pnlAnnoMainNoImage = new System.Windows.Forms.Panel();
			this.label1 = new System.Windows.Forms.Label();
			this.pnlHead = new System.Windows.Forms.Panel();
			this.panel3 = new System.Windows.Forms.Panel();
			this.label2 = new System.Windows.Forms.Label();
			this.panel5 = new System.Windows.Forms.Panel();
			this.pnlMain.SuspendLayout();
			this.linerPanel1.SuspendLayout();
			this.panel1.SuspendLayout();
			this.pnlAnnoMain.SuspendLayout();
			this.pnlImage.SuspendLayout();
			this.panel6.SuspendLayout();
			this.linerPanel4.SuspendLayout();
			this.linerPanel2.SuspendLayout();
			this.pnlList.SuspendLayout();
			this.pnlAnnoMainNoImage.SuspendLayout();
			this.pnlHead.SuspendLayout();
			this.SuspendLayout();
			// 
			// pnlMain
			// 
			this.pnlMain.Controls.Add(this.linerPanel1);
			this.pnlMain.Size = new System.Drawing.Size(800, 600);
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
			this.linerPanel1.Size = new System.Drawing.Size(800, 600);
			this.linerPanel1.TabIndex = 2;
			this.linerPanel1.UnderlineColor = System.Drawing.SystemColors.ControlDark;
			this.linerPanel1.UnderlineVisible = false;
			// 
			// panel1
			// 
			this.panel1.AutoSize = true;
			this.panel1.Controls.Add(this.pnlAnnoMain);
			this.panel1.Controls.Add(this.pnlAnnoMainNoImage);
			this.panel1.Controls.Add(this.pnlHead);
			this.linerPanel1.SetHorizontalDock(this.panel1, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
			this.panel1.Location = new System.Drawing.Point(0, 0);
			this.panel1.Name = "panel1";
			this.panel1.Size = new System.Drawing.Size(800, 600);
			this.panel1.TabIndex = 0;
			this.linerPanel1.SetVerticalDock(this.panel1, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
			// 
			// pnlAnnoMain
			// 
			this.pnlAnnoMain.Controls.Add(this.pnlImage);
			this.pnlAnnoMain.Controls.Add(this.rightSplitter);
			this.pnlAnnoMain.Controls.Add(this.pnlList);
			this.pnlAnnoMain.Dock = System.Windows.Forms.DockStyle.Fill;
			this.pnlAnnoMain.Location = new System.Drawing.Point(0, 70);
			this.pnlAnnoMain.Name = "pnlAnnoMain";
			this.pnlAnnoMain.Size = new System.Drawing.Size(800, 530);
			this.pnlAnnoMain.TabIndex = 10;
			// 
			// pnlImage
			// 
			this.pnlImage.Controls.Add(this.panel6);
			this.pnlImage.Controls.Add(this.linerPanel2);
			this.pnlImage.Dock = System.Windows.Forms.DockStyle.Fill;
			this.pnlImage.Location = new System.Drawing.Point(0, 0);
			this.pnlImage.Name = "pnlImage";
			this.pnlImage.Size = new System.Drawing.Size(480, 530);
			this.pnlImage.TabIndex = 12;
			// 
			// panel6
			// 
			this.panel6.Controls.Add(this.labelEditImageCtl);
			this.panel6.Controls.Add(this.linerPanel4);
			this.panel6.Dock = System.Windows.Forms.DockStyle.Fill;
			this.panel6.Location = new System.Drawing.Point(0, 0);
			this.panel6.Name = "panel6";
			this.panel6.Size = new System.Drawing.Size(480, 460);
			this.panel6.TabIndex = 13;
			// 
			// labelEditImageCtl
			// 
			this.labelEditImageCtl.Dock = System.Windows.Forms.DockStyle.Fill;
			this.labelEditImageCtl.Location = new System.Drawing.Point(0, 29);
			this.labelEditImageCtl.Name = "labelEditImageCtl";
			this.labelEditImageCtl.Size = new System.Drawing.Size(480, 431);
			this.labelEditImageCtl.TabIndex = 6;
			// 
			// linerPanel4
			// 
			this.linerPanel4.Controls.Add(this.lblInfo);
			this.linerPanel4.Dock = System.Windows.Forms.DockStyle.Top;
			this.linerPanel4.Header.FontSize = 0F;
			this.linerPanel4.Header.ForeColor = System.Drawing.SystemColors.ControlText;
			this.linerPanel4.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
			this.linerPanel4.Header.Text = "";
			this.linerPanel4.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.linerPanel4.Header.Visible = false;
			this.linerPanel4.Header.Width = 150;
			this.linerPanel4.Location = new System.Drawing.Point(0, 0);
			this.linerPanel4.Name = "linerPanel4";
			this.linerPanel4.Size = new System.Drawing.Size(480, 29);
			this.linerPanel4.TabIndex = 5;
			this.linerPanel4.UnderlineColor = System.Drawing.SystemColors.ControlDark;
			this.linerPanel4.UnderlineVisible = false;
			// 
			// lblInfo
			// 
			this.lblInfo.AutoSize = true;
			this.lblInfo.Font = new System.Drawing.Font("MS UI Gothic", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
			this.linerPanel4.SetHorizontalDock(this.lblInfo, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
			this.lblInfo.Location = new System.Drawing.Point(0, 6);
			this.lblInfo.Name = "lblInfo";
			this.lblInfo.Size = new System.Drawing.Size(31, 16);
			this.lblInfo.TabIndex = 17;
			this.lblInfo.Text = "***";
			this.linerPanel4.SetVerticalDock(this.lblInfo, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
			// 
			// linerPanel2
			// 
			this.linerPanel2.Controls.Add(this.btnDeleteFile);
			this.linerPanel2.Controls.Add(this.btnNextFile);
			this.linerPanel2.Controls.Add(this.btnPrevFile);
			this.linerPanel2.Dock = System.Windows.Forms.DockStyle.Bottom;
			this.linerPanel2.Header.FontSize = 0F;
			this.linerPanel2.Header.ForeColor = System.Drawing.SystemColors.ControlText;
			this.linerPanel2.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
			this.linerPanel2.Header.Text = "";
			this.linerPanel2.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.linerPanel2.Header.Visible = false;
			this.linerPanel2.Header.Width = 150;
			this.linerPanel2.Location = new System.Drawing.Point(0, 460);
			this.linerPanel2.Name = "linerPanel2";
			this.linerPanel2.Size = new System.Drawing.Size(480, 70);
			this.linerPanel2.TabIndex = 3;
			this.linerPanel2.UnderlineColor = System.Drawing.SystemColors.ControlDark;
			this.linerPanel2.UnderlineVisible = false;
			// 
			// btnDeleteFile
			// 
			this.btnDeleteFile.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnDeleteFile.BackgroundImage")));
			this.btnDeleteFile.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
			this.btnDeleteFile.BackgroundSize = 0;
			this.btnDeleteFile.DisabledImage = null;
			this.btnDeleteFile.EnabledImage = null;
			this.btnDeleteFile.FillColor = System.Drawing.Color.Transparent;
			this.btnDeleteFile.FillColor2 = System.Drawing.Color.Transparent;
			this.linerPanel2.SetHorizontalDock(this.btnDeleteFile, Ralvero.Common.UI.LinerPanelHorizontalDock.Center);
			this.btnDeleteFile.Location = new System.Drawing.Point(175, 5);
			this.btnDeleteFile.Name = "btnDeleteFile";
			this.btnDeleteFile.Size = new System.Drawing.Size(130, 60);
			this.btnDeleteFile.Style = Ralvero.Common.UI.ButtonStyle.Normal;
			this.btnDeleteFile.TabIndex = 22;
			this.btnDeleteFile.Text = "||削除||";
			this.linerPanel2.SetVerticalDock(this.btnDeleteFile, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
			this.btnDeleteFile.Click += new System.EventHandler(this.btnDeleteFile_Click);
			// 
			// btnNextFile
			// 
			this.btnNextFile.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnNextFile.BackgroundImage")));
			this.btnNextFile.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
			this.btnNextFile.BackgroundSize = 0;
			this.btnNextFile.DisabledImage = null;
			this.btnNextFile.EnabledImage = null;
			this.btnNextFile.FillColor = System.Drawing.Color.Transparent;
			this.btnNextFile.FillColor2 = System.Drawing.Color.Transparent;
			this.linerPanel2.SetHorizontalDock(this.btnNextFile, Ralvero.Common.UI.LinerPanelHorizontalDock.Right);
			this.btnNextFile.Image = Properties.Resources.right20;
			this.btnNextFile.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.btnNextFile.Location = new System.Drawing.Point(350, 5);
			this.btnNextFile.Name = "btnNextFile";
			this.btnNextFile.Size = new System.Drawing.Size(130, 60);
			this.btnNextFile.Style = Ralvero.Common.UI.ButtonStyle.Normal;
			this.btnNextFile.TabIndex = 21;
			this.btnNextFile.Text = "||次の画像||";
			this.btnNextFile.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
			this.btnNextFile.TextImageRelation = System.Windows.Forms.TextImageRelation.TextBeforeImage;
			this.linerPanel2.SetVerticalDock(this.btnNextFile, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
			this.btnNextFile.Click += new System.EventHandler(this.btnNextFile_Click);
			// 
			// btnPrevFile
			// 
			this.btnPrevFile.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnPrevFile.BackgroundImage")));
			this.btnPrevFile.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
			this.btnPrevFile.BackgroundSize = 0;
			this.btnPrevFile.DisabledImage = null;
			this.btnPrevFile.EnabledImage = null;
			this.btnPrevFile.FillColor = System.Drawing.Color.Transparent;
			this.btnPrevFile.FillColor2 = System.Drawing.Color.Transparent;
			this.linerPanel2.SetHorizontalDock(this.btnPrevFile, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
			this.btnPrevFile.Image = Properties.Resources.left20;
			this.btnPrevFile.ImageAlign = System.Drawing.ContentAlignment.MiddleRight;
			this.btnPrevFile.Location = new System.Drawing.Point(0, 5);
			this.btnPrevFile.Name = "btnPrevFile";
			this.btnPrevFile.Size = new System.Drawing.Size(130, 60);
			this.btnPrevFile.Style = Ralvero.Common.UI.ButtonStyle.Normal;
			this.btnPrevFile.TabIndex = 20;
			this.btnPrevFile.Text = "||前の画像||";
			this.btnPrevFile.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.btnPrevFile.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText;
			this.linerPanel2.SetVerticalDock(this.btnPrevFile, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
			this.btnPrevFile.Click += new System.EventHandler(this.btnPrevFile_Click);
			// 
			// rightSplitter
			// 
			this.rightSplitter.BackColor = System.Drawing.Color.Transparent;
			this.rightSplitter.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("rightSplitter.BackgroundImage")));
			this.rightSplitter.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom;
			this.rightSplitter.CanExpand = true;
			this.rightSplitter.Dock = System.Windows.Forms.DockStyle.Right;
			this.rightSplitter.Location = new System.Drawing.Point(480, 0);
			this.rightSplitter.MinSize = 0;
			this.rightSplitter.MouseOverBackColor = System.Drawing.Color.Empty;
			this.rightSplitter.Name = "rightSplitter";
			this.rightSplitter.Size = new System.Drawing.Size(10, 530);
			this.rightSplitter.TabIndex = 5;
			this.rightSplitter.TabStop = false;
			// 
			// pnlList
			// 
			this.pnlList.Controls.Add(this.labelEditList);
			this.pnlList.Controls.Add(this.kmSplitter1);
			this.pnlList.Controls.Add(this.imageListCtl);
			this.pnlList.Dock = System.Windows.Forms.DockStyle.Right;
			this.pnlList.Location = new System.Drawing.Point(490, 0);
			this.pnlList.Name = "pnlList";
			this.pnlList.Size = new System.Drawing.Size(310, 530);
			this.pnlList.TabIndex = 11;
			// 
			// labelEditList
			// 
			this.labelEditList.Dock = System.Windows.Forms.DockStyle.Fill;
			this.labelEditList.Location = new System.Drawing.Point(0, 0);
			this.labelEditList.Name = "labelEditList";
			this.labelEditList.Size = new System.Drawing.Size(310, 220);
			this.labelEditList.TabIndex = 5;
			// 
			// kmSplitter1
			// 
			this.kmSplitter1.BackColor = System.Drawing.Color.Transparent;
			this.kmSplitter1.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("kmSplitter1.BackgroundImage")));
			this.kmSplitter1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom;
			this.kmSplitter1.CanExpand = true;
			this.kmSplitter1.Dock = System.Windows.Forms.DockStyle.Bottom;
			this.kmSplitter1.Location = new System.Drawing.Point(0, 220);
			this.kmSplitter1.MinSize = 0;
			this.kmSplitter1.MouseOverBackColor = System.Drawing.Color.Empty;
			this.kmSplitter1.Name = "kmSplitter1";
			this.kmSplitter1.Size = new System.Drawing.Size(310, 10);
			this.kmSplitter1.TabIndex = 6;
			this.kmSplitter1.TabStop = false;
			// 
			// imageListCtl
			// 
			this.imageListCtl.Dock = System.Windows.Forms.DockStyle.Bottom;
			this.imageListCtl.IsSimpleMode = false;
			this.imageListCtl.Location = new System.Drawing.Point(0, 230);
			this.imageListCtl.Name = "imageListCtl";
			this.imageListCtl.SelectedItem = null;
			this.imageListCtl.Size = new System.Drawing.Size(310, 300);
			this.imageListCtl.TabIndex = 26;
			// 
			// pnlAnnoMainNoImage
			// 
			this.pnlAnnoMainNoImage.Controls.Add(this.label1);
			this.pnlAnnoMainNoImage.Dock = System.Windows.Forms.DockStyle.Fill;
			this.pnlAnnoMainNoImage.Location = new System.Drawing.Point(0, 70);
			this.pnlAnnoMainNoImage.Name = "pnlAnnoMainNoImage";
			this.pnlAnnoMainNoImage.Size = new System.Drawing.Size(800, 530);
			this.pnlAnnoMainNoImage.TabIndex = 12;
			// 
			// label1
			// 
			this.label1.Dock = System.Windows.Forms.DockStyle.Fill;
			this.label1.Font = new System.Drawing.Font("MS UI Gothic", 15.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
			this.label1.Location = new System.Drawing.Point(0, 0);
			this.label1.Name = "label1";
			this.label1.Size = new System.Drawing.Size(800, 530);
			this.label1.TabIndex = 4;
			this.label1.Text = "||画像がりません。画像を追加してください。||";
			this.label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
			// 
			// pnlHead
			// 
			this.pnlHead.AutoSize = true;
			this.pnlHead.Controls.Add(this.panel3);
			this.pnlHead.Controls.Add(this.label2);
			this.pnlHead.Controls.Add(this.panel5);
			this.pnlHead.Dock = System.Windows.Forms.DockStyle.Top;
			this.pnlHead.Location = new System.Drawing.Point(0, 0);
			this.pnlHead.Name = "pnlHead";
			this.pnlHead.Size = new System.Drawing.Size(800, 70);
			this.pnlHead.TabIndex = 11;
			// 
			// panel3
			// 
			this.panel3.Dock = System.Windows.Forms.DockStyle.Top;
			this.panel3.Location = new System.Drawing.Point(0, 50);
			this.panel3.Name = "panel3";
			this.panel3.Size = new System.Drawing.Size(800, 20);
			this.panel3.TabIndex = 4;
			// 
			// label2
			// 
			this.label2.Dock = System.Windows.Forms.DockStyle.Top;
			this.label2.Font = new System.Drawing.Font("MS UI Gothic", 15.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
			this.label2.Location = new System.Drawing.Point(0, 20);
			this.label2.Name = "label2";
			this.label2.Size = new System.Drawing.Size(800, 30);
			this.label2.TabIndex = 3;
			this.label2.Text = "||画像のアノテーションを行ってください。||";
			this.label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
			// 
			// panel5
			// 
			this.panel5.Dock = System.Windows.Forms.DockStyle.Top;
			this.panel5.Location = new System.Drawing.Point(0, 0);
			this.panel5.Name = "panel5";
			this.panel5.Size = new System.Drawing.Size(800, 20);
			this.panel5.TabIndex = 9;
			// 
			// AnnotationPage
			// 
			this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
			this.Name = "AnnotationPage";
			this.Size = new System.Drawing.Size(900, 600);
			this.Load += new System.EventHandler(this.AnnotationPage_Load);
			this.pnlMain.ResumeLayout(false);
			this.linerPanel1.ResumeLayout(false);
			this.linerPanel1.PerformLayout();
			this.panel1.ResumeLayout(false);
			this.panel1.PerformLayout();
			this.pnlAnnoMain.ResumeLayout(false);
			this.pnlImage.ResumeLayout(false);
			this.panel6.ResumeLayout(false);
			this.linerPanel4.ResumeLayout(false);
			this.linerPanel4.PerformLayout();
			this.linerPanel2.ResumeLayout(false);
			this.pnlList.ResumeLayout(false);
			this.pnlAnnoMainNoImage.ResumeLayout(false);
			this.pnlHead.ResumeLayout(false);
			this.ResumeLayout(false);
		}

		private Ralvero.Common.UI.LinerPanel linerPanel1;
		private System.Windows.Forms.Panel panel1;
		private System.Windows.Forms.Panel pnlAnnoMain;
		private System.Windows.Forms.Panel pnlImage;
		private System.Windows.Forms.Panel panel6;
		private LabelEditImageCtl labelEditImageCtl;
		private Ralvero.Common.UI.LinerPanel linerPanel4;
		private System.Windows.Forms.Label lblInfo;
		private Ralvero.Common.UI.LinerPanel linerPanel2;
		private EvlaTix.KMLib.Controls.KmButton btnDeleteFile;
		private EvlaTix.KMLib.Controls.KmButton btnNextFile;
		private EvlaTix.KMLib.Controls.KmButton btnPrevFile;
		private EvlaTix.KMLib.Controls.KmSplitter rightSplitter;
		private System.Windows.Forms.Panel pnlList;
		private LabelEditListCtl labelEditList;
		private EvlaTix.KMLib.Controls.KmSplitter kmSplitter1;
		private ImageListCtl imageListCtl;
		private System.Windows.Forms.Panel pnlAnnoMainNoImage;
		private System.Windows.Forms.Label label1;
		private System.Windows.Forms.Panel pnlHead;
		private System.Windows.Forms.Panel panel3;
		private System.Windows.Forms.Label label2;
		private System.Windows.Forms.Panel panel5;
	}
}
