namespace EvlaTix.TransferRobotArmLinkPlugin
{
  partial class InterMcLinkConfigForm
  {
    /// <summary>
    /// 必要なデザイナー変数です。
    /// </summary>
    private System.ComponentModel.IContainer components = null;

    /// <summary>
    /// 使用中のリソースをすべてクリーンアップします。
    /// </summary>
    /// <param name="disposing">マネージド リソースを破棄する場合は true を指定し、その他の場合は false を指定します。</param>
    protected override void Dispose(bool disposing)
    {
      if (disposing && (components != null))
      {
        components.Dispose();
      }
      base.Dispose(disposing);
    }

    #region Windows フォーム デザイナーで生成されたコード

    /// <summary>
    /// デザイナー サポートに必要なメソッドです。
    /// このメソッドの内容をコード エディターで変更しないでください。
    /// </summary>
    private void InitializeComponent()
    {
      this.components = new System.ComponentModel.Container();
      System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(InterMcLinkConfigForm));
      this.editor = new Ralvero.Common.UI.Editor(this.components);
      this.btnOk = new EvlaTix.KMLib.Controls.KmButton();
      this.btnCancel = new EvlaTix.KMLib.Controls.KmButton();
      this.btnEdit = new EvlaTix.KMLib.Controls.KmButton();
      this.panelEx2 = new Ralvero.Common.UI.PanelEx();
      this.pnlMcIoEdit = new System.Windows.Forms.Panel();
      this.mcIoEditCtrl = new EvlaTix.TransferRobotArmLinkPlugin.Ctrls.McIoEditCtrl();
      this.panel1 = new System.Windows.Forms.Panel();
      this.linkOpeListCtrl = new EvlaTix.TransferRobotArmLinkPlugin.Ctrls.LinkOpeListCtrl();
      this.lblTitleMsg = new System.Windows.Forms.Label();
      this.linerPanel1 = new Ralvero.Common.UI.LinerPanel();
      this.pnlViewingHeader = new System.Windows.Forms.Panel();
      this.pnlMenu.SuspendLayout();
      this.pnlMain.SuspendLayout();
      this.pnlMcIoEdit.SuspendLayout();
      this.linerPanel1.SuspendLayout();
      this.pnlViewingHeader.SuspendLayout();
      this.SuspendLayout();
      // 
      // pnlMenu
      // 
      this.pnlMenu.Controls.Add(this.btnOk);
      this.pnlMenu.Controls.Add(this.btnCancel);
      this.pnlMenu.Location = new System.Drawing.Point(0, 641);
      this.pnlMenu.Size = new System.Drawing.Size(1264, 40);
      // 
      // pnlMain
      // 
      this.pnlMain.AutoScroll = true;
      this.pnlMain.Controls.Add(this.linkOpeListCtrl);
      this.pnlMain.Controls.Add(this.pnlViewingHeader);
      this.pnlMain.Controls.Add(this.pnlMcIoEdit);
      this.pnlMain.Padding = new System.Windows.Forms.Padding(5);
      this.pnlMain.Size = new System.Drawing.Size(1264, 633);
      // 
      // editor
      // 
      this.editor.ConfigToCtl += new System.EventHandler(this.editor_ConfigToCtl);
      this.editor.CtlToConfig += new System.EventHandler(this.editor_CtlToConfig);
      this.editor.Validate += new System.EventHandler(this.editor_Validate);
      // 
      // btnOk
      // 
      this.btnOk.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnOk.BackgroundImage")));
      this.btnOk.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
      this.btnOk.BackgroundSize = 0;
      this.btnOk.DisabledImage = null;
      this.btnOk.Dock = System.Windows.Forms.DockStyle.Right;
      this.btnOk.EnabledImage = null;
      this.btnOk.FillColor = System.Drawing.Color.Transparent;
      this.btnOk.FillColor2 = System.Drawing.Color.Transparent;
      this.btnOk.Location = new System.Drawing.Point(902, 2);
      this.btnOk.Name = "btnOk";
      this.btnOk.Size = new System.Drawing.Size(180, 36);
      this.btnOk.Style = Ralvero.Common.UI.ButtonStyle.RalveroStyle;
      this.btnOk.TabIndex = 10;
      this.btnOk.Text = "||確定||";
      this.btnOk.UseVisualStyleBackColor = true;
      this.btnOk.Click += new System.EventHandler(this.btnOk_Click);
      // 
      // btnCancel
      // 
      this.btnCancel.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnCancel.BackgroundImage")));
      this.btnCancel.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
      this.btnCancel.BackgroundSize = 0;
      this.btnCancel.DisabledImage = null;
      this.btnCancel.Dock = System.Windows.Forms.DockStyle.Right;
      this.btnCancel.EnabledImage = null;
      this.btnCancel.FillColor = System.Drawing.Color.Transparent;
      this.btnCancel.FillColor2 = System.Drawing.Color.Transparent;
      this.btnCancel.Location = new System.Drawing.Point(1082, 2);
      this.btnCancel.Name = "btnCancel";
      this.btnCancel.Size = new System.Drawing.Size(180, 36);
      this.btnCancel.Style = Ralvero.Common.UI.ButtonStyle.RalveroStyle;
      this.btnCancel.TabIndex = 9;
      this.btnCancel.Text = "||キャンセル||";
      this.btnCancel.UseVisualStyleBackColor = true;
      this.btnCancel.Click += new System.EventHandler(this.btnCancel_Click);
      // 
      // btnEdit
      // 
      this.btnEdit.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnEdit.BackgroundImage")));
      this.btnEdit.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
      this.btnEdit.BackgroundSize = 0;
      this.btnEdit.DisabledImage = null;
      this.btnEdit.EnabledImage = null;
      this.btnEdit.FillColor = System.Drawing.Color.Transparent;
      this.btnEdit.FillColor2 = System.Drawing.Color.Transparent;
      this.linerPanel1.SetHorizontalDock(this.btnEdit, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
      this.btnEdit.Location = new System.Drawing.Point(0, 2);
      this.btnEdit.Name = "btnEdit";
      this.btnEdit.Size = new System.Drawing.Size(180, 41);
      this.btnEdit.Style = Ralvero.Common.UI.ButtonStyle.RalveroStyle;
      this.btnEdit.TabIndex = 11;
      this.btnEdit.Text = "||設定編集||";
      this.btnEdit.UseVisualStyleBackColor = true;
      this.linerPanel1.SetVerticalDock(this.btnEdit, Ralvero.Common.UI.LinerPanelVerticalDock.Middle);
      this.btnEdit.Click += new System.EventHandler(this.btnEdit_Click);
      // 
      // panelEx2
      // 
      this.panelEx2.AutoScrollControlIntoView = true;
      this.panelEx2.BackColor = System.Drawing.Color.Transparent;
      this.panelEx2.BorderColor = System.Drawing.Color.Black;
      this.panelEx2.BorderStyle = System.Drawing.Drawing2D.DashStyle.Solid;
      this.panelEx2.BorderWidth = 0;
      this.panelEx2.Curvature = 0;
      this.panelEx2.Cutting = 0;
      this.panelEx2.Dock = System.Windows.Forms.DockStyle.Top;
      this.panelEx2.FillColor = System.Drawing.Color.Transparent;
      this.panelEx2.FillColor2 = System.Drawing.Color.Transparent;
      this.panelEx2.FillColor2Position = 0.5F;
      this.panelEx2.FillColor3 = System.Drawing.Color.Empty;
      this.panelEx2.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal;
      this.panelEx2.Location = new System.Drawing.Point(0, 5);
      this.panelEx2.MouseDownBackColor = System.Drawing.Color.Empty;
      this.panelEx2.MouseOverBackColor = System.Drawing.Color.Empty;
      this.panelEx2.MouseWheelEnabled = true;
      this.panelEx2.Name = "panelEx2";
      this.panelEx2.SeparatorColor = System.Drawing.SystemColors.ControlDark;
      this.panelEx2.SeparatorWidth = 1;
      this.panelEx2.ShowHSeparator = true;
      this.panelEx2.ShowVSeparator = false;
      this.panelEx2.Size = new System.Drawing.Size(1254, 5);
      this.panelEx2.TabIndex = 3;
      this.panelEx2.UseCurvatureLeftBottom = true;
      this.panelEx2.UseCurvatureLeftTop = true;
      this.panelEx2.UseCurvatureRightBottom = true;
      this.panelEx2.UseCurvatureRightTop = true;
      this.panelEx2.UseCuttingLeftBottom = true;
      this.panelEx2.UseCuttingLeftTop = true;
      this.panelEx2.UseCuttingRightBottom = true;
      this.panelEx2.UseCuttingRightTop = true;
      // 
      // pnlMcIoEdit
      // 
      this.pnlMcIoEdit.Controls.Add(this.mcIoEditCtrl);
      this.pnlMcIoEdit.Controls.Add(this.panelEx2);
      this.pnlMcIoEdit.Controls.Add(this.panel1);
      this.pnlMcIoEdit.Dock = System.Windows.Forms.DockStyle.Bottom;
      this.pnlMcIoEdit.Location = new System.Drawing.Point(5, 304);
      this.pnlMcIoEdit.Name = "pnlMcIoEdit";
      this.pnlMcIoEdit.Size = new System.Drawing.Size(1254, 324);
      this.pnlMcIoEdit.TabIndex = 6;
      // 
      // mcIoEditCtrl
      // 
      this.mcIoEditCtrl.Dock = System.Windows.Forms.DockStyle.Fill;
      this.mcIoEditCtrl.Location = new System.Drawing.Point(0, 10);
      this.mcIoEditCtrl.Name = "mcIoEditCtrl";
      this.mcIoEditCtrl.Padding = new System.Windows.Forms.Padding(3);
      this.mcIoEditCtrl.Size = new System.Drawing.Size(1254, 314);
      this.mcIoEditCtrl.TabIndex = 4;
      // 
      // panel1
      // 
      this.panel1.Dock = System.Windows.Forms.DockStyle.Top;
      this.panel1.Location = new System.Drawing.Point(0, 0);
      this.panel1.Name = "panel1";
      this.panel1.Size = new System.Drawing.Size(1254, 5);
      this.panel1.TabIndex = 5;
      // 
      // linkOpeListCtrl
      // 
      this.linkOpeListCtrl.Dock = System.Windows.Forms.DockStyle.Fill;
      this.linkOpeListCtrl.Location = new System.Drawing.Point(5, 100);
      this.linkOpeListCtrl.MinimumSize = new System.Drawing.Size(100, 200);
      this.linkOpeListCtrl.Name = "linkOpeListCtrl";
      this.linkOpeListCtrl.Padding = new System.Windows.Forms.Padding(3);
      this.linkOpeListCtrl.Size = new System.Drawing.Size(1254, 204);
      this.linkOpeListCtrl.TabIndex = 5;
      // 
      // lblTitleMsg
      // 
      this.lblTitleMsg.Dock = System.Windows.Forms.DockStyle.Top;
      this.lblTitleMsg.Font = new System.Drawing.Font("MS UI Gothic", 15.75F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
      this.lblTitleMsg.Location = new System.Drawing.Point(0, 0);
      this.lblTitleMsg.Name = "lblTitleMsg";
      this.lblTitleMsg.Size = new System.Drawing.Size(1254, 50);
      this.lblTitleMsg.TabIndex = 7;
      this.lblTitleMsg.Text = "||連動設定を編集する場合は設定編集を押してください。||";
      this.lblTitleMsg.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
      // 
      // linerPanel1
      // 
      this.linerPanel1.Controls.Add(this.btnEdit);
      this.linerPanel1.Dock = System.Windows.Forms.DockStyle.Top;
      this.linerPanel1.Header.FontSize = 0F;
      this.linerPanel1.Header.ForeColor = System.Drawing.SystemColors.ControlText;
      this.linerPanel1.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
      this.linerPanel1.Header.Text = "";
      this.linerPanel1.Header.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
      this.linerPanel1.Header.Visible = false;
      this.linerPanel1.Header.Width = 100;
      this.linerPanel1.Location = new System.Drawing.Point(0, 50);
      this.linerPanel1.Name = "linerPanel1";
      this.linerPanel1.Padding = new System.Windows.Forms.Padding(0, 2, 0, 2);
      this.linerPanel1.Size = new System.Drawing.Size(1254, 45);
      this.linerPanel1.TabIndex = 17;
      this.linerPanel1.UnderlineColor = System.Drawing.SystemColors.ControlDark;
      this.linerPanel1.UnderlineVisible = false;
      // 
      // pnlViewingHeader
      // 
      this.pnlViewingHeader.AutoSize = true;
      this.pnlViewingHeader.Controls.Add(this.linerPanel1);
      this.pnlViewingHeader.Controls.Add(this.lblTitleMsg);
      this.pnlViewingHeader.Dock = System.Windows.Forms.DockStyle.Top;
      this.pnlViewingHeader.Location = new System.Drawing.Point(5, 5);
      this.pnlViewingHeader.Name = "pnlViewingHeader";
      this.pnlViewingHeader.Size = new System.Drawing.Size(1254, 95);
      this.pnlViewingHeader.TabIndex = 18;
      // 
      // InterMcLinkConfigForm
      // 
      this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
      this.ClientSize = new System.Drawing.Size(1264, 681);
      this.DoubleBuffered = true;
      this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Sizable;
      this.Name = "InterMcLinkConfigForm";
      this.Text = "||設備間連動設定||";
      this.Load += new System.EventHandler(this.InterMcLinkConfigForm_Load);
      this.pnlMenu.ResumeLayout(false);
      this.pnlMain.ResumeLayout(false);
      this.pnlMain.PerformLayout();
      this.pnlMcIoEdit.ResumeLayout(false);
      this.linerPanel1.ResumeLayout(false);
      this.pnlViewingHeader.ResumeLayout(false);
      this.ResumeLayout(false);

    }

    #endregion

    private EvlaTix.KMLib.Controls.KmButton btnOk;
    private EvlaTix.KMLib.Controls.KmButton btnCancel;
    private Ralvero.Common.UI.Editor editor;
    private EvlaTix.KMLib.Controls.KmButton btnEdit;
    private Ctrls.McIoEditCtrl mcIoEditCtrl;
    private Ralvero.Common.UI.PanelEx panelEx2;
    private Ctrls.LinkOpeListCtrl linkOpeListCtrl;
    private System.Windows.Forms.Panel pnlMcIoEdit;
    private System.Windows.Forms.Panel panel1;
    private System.Windows.Forms.Label lblTitleMsg;
    private System.Windows.Forms.Panel pnlViewingHeader;
    private Ralvero.Common.UI.LinerPanel linerPanel1;
  }
}
