namespace EvlaTix.McAccidentStatusPlugin.Forms
{
  partial class McAccident2StaffListEditForm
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
      this.components = new System.ComponentModel.Container();
      System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(McAccident2StaffListEditForm));
      this.panel15 = new System.Windows.Forms.Panel();
      this.editor = new Ralvero.Common.UI.Editor(this.components);
      this.btnSave = new EvlaTix.KMLib.Controls.KmButton();
      this.btnCancel = new EvlaTix.KMLib.Controls.KmButton();
      this.panel2 = new System.Windows.Forms.Panel();
      this.linerPanel1 = new Ralvero.Common.UI.LinerPanel();
      this.txtStaffs = new System.Windows.Forms.TextBox();
      this.panel30 = new System.Windows.Forms.Panel();
      this.linerPanel38 = new Ralvero.Common.UI.LinerPanel();
      this.txtListName = new System.Windows.Forms.TextBox();
      this.pnlMenu.SuspendLayout();
      this.pnlMain.SuspendLayout();
      this.panel2.SuspendLayout();
      this.linerPanel1.SuspendLayout();
      this.linerPanel38.SuspendLayout();
      this.SuspendLayout();
      // 
      // pnlMenu
      // 
      this.pnlMenu.Controls.Add(this.btnSave);
      this.pnlMenu.Controls.Add(this.panel15);
      this.pnlMenu.Controls.Add(this.btnCancel);
      this.pnlMenu.Size = new System.Drawing.Size(584, 40);
      // 
      // pnlMain
      // 
      this.pnlMain.AutoSize = true;
      this.pnlMain.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
      this.pnlMain.Controls.Add(this.panel2);
      this.pnlMain.Size = new System.Drawing.Size(584, 313);
      // 
      // panel15
      // 
      this.panel15.Dock = System.Windows.Forms.DockStyle.Right;
      this.panel15.Location = new System.Drawing.Point(472, 2);
      this.panel15.Name = "panel15";
      this.panel15.Size = new System.Drawing.Size(10, 36);
      this.panel15.TabIndex = 2;
      // 
      // editor
      // 
      this.editor.ConfigToCtl += new System.EventHandler(this.editor_ConfigToCtl);
      this.editor.CtlToConfig += new System.EventHandler(this.editor_CtlToConfig);
      this.editor.Validate += new System.EventHandler(this.editor_Validate);
      // 
      // btnSave
      // 
      this.btnSave.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnSave.BackgroundImage")));
      this.btnSave.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
      this.btnSave.BackgroundSize = 0;
      this.btnSave.DisabledImage = null;
      this.btnSave.Dock = System.Windows.Forms.DockStyle.Right;
      this.btnSave.EnabledImage = null;
      this.btnSave.FillColor = System.Drawing.Color.Transparent;
      this.btnSave.FillColor2 = System.Drawing.Color.Transparent;
      this.btnSave.Location = new System.Drawing.Point(372, 2);
      this.btnSave.Name = "btnSave";
      this.btnSave.Size = new System.Drawing.Size(100, 36);
      this.btnSave.Style = Ralvero.Common.UI.ButtonStyle.Normal;
      this.btnSave.TabIndex = 1;
      this.btnSave.Text = "||保存||";
      this.btnSave.UseVisualStyleBackColor = true;
      this.btnSave.Click += new System.EventHandler(this.btnSave_Click);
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
      this.btnCancel.Location = new System.Drawing.Point(482, 2);
      this.btnCancel.Name = "btnCancel";
      this.btnCancel.Size = new System.Drawing.Size(100, 36);
      this.btnCancel.Style = Ralvero.Common.UI.ButtonStyle.Normal;
      this.btnCancel.TabIndex = 0;
      this.btnCancel.Text = "||キャンセル||";
      this.btnCancel.UseVisualStyleBackColor = true;
      this.btnCancel.Click += new System.EventHandler(this.btnCancel_Click);
      // 
      // panel2
      // 
      this.panel2.AutoScroll = true;
      this.panel2.Controls.Add(this.linerPanel1);
      this.panel2.Controls.Add(this.panel30);
      this.panel2.Controls.Add(this.linerPanel38);
      this.panel2.Dock = System.Windows.Forms.DockStyle.Fill;
      this.panel2.Location = new System.Drawing.Point(0, 0);
      this.panel2.Name = "panel2";
      this.panel2.Padding = new System.Windows.Forms.Padding(15);
      this.panel2.Size = new System.Drawing.Size(584, 313);
      this.panel2.TabIndex = 36;
      // 
      // linerPanel1
      // 
      this.linerPanel1.Controls.Add(this.txtStaffs);
      this.linerPanel1.Dock = System.Windows.Forms.DockStyle.Fill;
      this.linerPanel1.Header.FontSize = 0F;
      this.linerPanel1.Header.ForeColor = System.Drawing.SystemColors.ControlText;
      this.linerPanel1.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
      this.linerPanel1.Header.Text = "||担当者リスト||";
      this.linerPanel1.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
      this.linerPanel1.Header.Visible = true;
      this.linerPanel1.Header.Width = 120;
      this.linerPanel1.Location = new System.Drawing.Point(15, 85);
      this.linerPanel1.Name = "linerPanel1";
      this.linerPanel1.Size = new System.Drawing.Size(554, 213);
      this.linerPanel1.TabIndex = 71;
      this.linerPanel1.UnderlineColor = System.Drawing.SystemColors.ControlDark;
      this.linerPanel1.UnderlineVisible = false;
      // 
      // txtStaffs
      // 
      this.linerPanel1.SetHorizontalDock(this.txtStaffs, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
      this.txtStaffs.Location = new System.Drawing.Point(120, 0);
      this.txtStaffs.Multiline = true;
      this.txtStaffs.Name = "txtStaffs";
      this.txtStaffs.ScrollBars = System.Windows.Forms.ScrollBars.Both;
      this.txtStaffs.Size = new System.Drawing.Size(434, 213);
      this.txtStaffs.TabIndex = 29;
      this.linerPanel1.SetVerticalDock(this.txtStaffs, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
      this.txtStaffs.Validated += new System.EventHandler(this.ctl_Change);
      // 
      // panel30
      // 
      this.panel30.Dock = System.Windows.Forms.DockStyle.Top;
      this.panel30.Location = new System.Drawing.Point(15, 75);
      this.panel30.Name = "panel30";
      this.panel30.Size = new System.Drawing.Size(554, 10);
      this.panel30.TabIndex = 70;
      // 
      // linerPanel38
      // 
      this.linerPanel38.Controls.Add(this.txtListName);
      this.linerPanel38.Dock = System.Windows.Forms.DockStyle.Top;
      this.linerPanel38.Header.FontSize = 0F;
      this.linerPanel38.Header.ForeColor = System.Drawing.SystemColors.ControlText;
      this.linerPanel38.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
      this.linerPanel38.Header.Text = "||リスト名||";
      this.linerPanel38.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
      this.linerPanel38.Header.Visible = true;
      this.linerPanel38.Header.Width = 120;
      this.linerPanel38.Location = new System.Drawing.Point(15, 15);
      this.linerPanel38.Name = "linerPanel38";
      this.linerPanel38.Size = new System.Drawing.Size(554, 60);
      this.linerPanel38.TabIndex = 69;
      this.linerPanel38.UnderlineColor = System.Drawing.SystemColors.ControlDark;
      this.linerPanel38.UnderlineVisible = false;
      // 
      // txtListName
      // 
      this.linerPanel38.SetHorizontalDock(this.txtListName, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
      this.txtListName.Location = new System.Drawing.Point(120, 19);
      this.txtListName.Name = "txtListName";
      this.txtListName.ScrollBars = System.Windows.Forms.ScrollBars.Both;
      this.txtListName.Size = new System.Drawing.Size(434, 23);
      this.txtListName.TabIndex = 29;
      this.linerPanel38.SetVerticalDock(this.txtListName, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
      this.txtListName.Validated += new System.EventHandler(this.ctl_Change);
      // 
      // McAccident2StaffListEditForm
      // 
      this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
      this.ClientSize = new System.Drawing.Size(584, 361);
      this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Sizable;
      this.Name = "McAccident2StaffListEditForm";
      this.Text = "||保全担当者リスト編集||";
      this.Load += new System.EventHandler(this.McAccident2StaffListEditForm_Load);
      this.pnlMenu.ResumeLayout(false);
      this.pnlMain.ResumeLayout(false);
      this.panel2.ResumeLayout(false);
      this.linerPanel1.ResumeLayout(false);
      this.linerPanel1.PerformLayout();
      this.linerPanel38.ResumeLayout(false);
      this.linerPanel38.PerformLayout();
      this.ResumeLayout(false);
      this.PerformLayout();
    }

    private EvlaTix.KMLib.Controls.KmButton btnSave;
    private System.Windows.Forms.Panel panel15;
    private EvlaTix.KMLib.Controls.KmButton btnCancel;
    private Ralvero.Common.UI.Editor editor;
    private System.Windows.Forms.Panel panel2;
    private Ralvero.Common.UI.LinerPanel linerPanel38;
    private System.Windows.Forms.TextBox txtListName;
    private System.Windows.Forms.Panel panel30;
    private Ralvero.Common.UI.LinerPanel linerPanel1;
    private System.Windows.Forms.TextBox txtStaffs;
  }
}
