namespace EvlaTix.KMVL.ChipFragmentationPrgs.Forms
{
    partial class ResultOutPutForm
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
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(ResultOutPutForm));
            this.linerPanel1 = new Ralvero.Common.UI.LinerPanel();
            this.btnOut = new EvlaTix.KMLib.Controls.KmButton();
            this.panel1 = new System.Windows.Forms.Panel();
            this.btnCancel = new EvlaTix.KMLib.Controls.KmButton();
            this.caption1 = new Ralvero.Common.UI.Caption();
            this.txtMsg = new System.Windows.Forms.TextBox();
            this.panel2 = new System.Windows.Forms.Panel();
            this.linerPanel2 = new Ralvero.Common.UI.LinerPanel();
            this.btnSaveFolder = new EvlaTix.KMLib.Controls.KmButton();
            this.txtOutFolder = new System.Windows.Forms.TextBox();
            this.label1 = new System.Windows.Forms.Label();
            this.editor = new Ralvero.Common.UI.Editor(this.components);
            this.pnlRemarks = new System.Windows.Forms.Panel();
            this.txtRemarks = new System.Windows.Forms.TextBox();
            this.caption3 = new Ralvero.Common.UI.Caption();
            this.caption2 = new Ralvero.Common.UI.Caption();
            this.pnlNotes = new System.Windows.Forms.Panel();
            this.mvNotes = new Ralvero.Common.UI.MarkdownView();
            this.pnlMenu.SuspendLayout();
            this.pnlMain.SuspendLayout();
            this.linerPanel1.SuspendLayout();
            this.panel2.SuspendLayout();
            this.linerPanel2.SuspendLayout();
            this.pnlRemarks.SuspendLayout();
            this.pnlNotes.SuspendLayout();
            this.SuspendLayout();
            // 
            // pnlMenu
            // 
            this.pnlMenu.Controls.Add(this.linerPanel1);
            this.pnlMenu.Location = new System.Drawing.Point(0, 521);
            this.pnlMenu.Size = new System.Drawing.Size(984, 40);
            // 
            // pnlMain
            // 
            this.pnlMain.Controls.Add(this.panel2);
            this.pnlMain.Controls.Add(this.pnlNotes);
            this.pnlMain.Controls.Add(this.pnlRemarks);
            this.pnlMain.Controls.Add(this.linerPanel2);
            this.pnlMain.Size = new System.Drawing.Size(984, 513);
            // 
            // linerPanel1
            // 
            this.linerPanel1.Controls.Add(this.btnOut);
            this.linerPanel1.Controls.Add(this.panel1);
            this.linerPanel1.Controls.Add(this.btnCancel);
            this.linerPanel1.Dock = System.Windows.Forms.DockStyle.Right;
            this.linerPanel1.Header.FontSize = 0F;
            this.linerPanel1.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel1.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel1.Header.Text = "";
            this.linerPanel1.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel1.Header.Visible = false;
            this.linerPanel1.Header.Width = 150;
            this.linerPanel1.Location = new System.Drawing.Point(705, 2);
            this.linerPanel1.Name = "linerPanel1";
            this.linerPanel1.Size = new System.Drawing.Size(277, 36);
            this.linerPanel1.TabIndex = 0;
            this.linerPanel1.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel1.UnderlineVisible = false;
            // 
            // btnOut
            // 
            this.btnOut.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnOut.BackgroundImage")));
            this.btnOut.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnOut.BackgroundSize = 0;
            this.btnOut.DisabledImage = null;
            this.btnOut.EnabledImage = null;
            this.btnOut.FillColor = System.Drawing.Color.Transparent;
            this.btnOut.FillColor2 = System.Drawing.Color.Transparent;
            this.linerPanel1.SetHorizontalDock(this.btnOut, Ralvero.Common.UI.LinerPanelHorizontalDock.Right);
            this.btnOut.Location = new System.Drawing.Point(41, 0);
            this.btnOut.Name = "btnOut";
            this.btnOut.Size = new System.Drawing.Size(113, 36);
            this.btnOut.Style = Ralvero.Common.UI.ButtonStyle.Default;
            this.btnOut.TabIndex = 2;
            this.btnOut.Text = "||出力||";
            this.btnOut.UseVisualStyleBackColor = true;
            this.linerPanel1.SetVerticalDock(this.btnOut, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            this.btnOut.Click += new System.EventHandler(this.btnOut_Click);
            // 
            // panel1
            // 
            this.linerPanel1.SetHorizontalDock(this.panel1, Ralvero.Common.UI.LinerPanelHorizontalDock.Right);
            this.panel1.Location = new System.Drawing.Point(154, 0);
            this.panel1.Name = "panel1";
            this.panel1.Size = new System.Drawing.Size(10, 36);
            this.panel1.TabIndex = 1;
            this.linerPanel1.SetVerticalDock(this.panel1, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // btnCancel
            // 
            this.btnCancel.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnCancel.BackgroundImage")));
            this.btnCancel.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnCancel.BackgroundSize = 0;
            this.btnCancel.DisabledImage = null;
            this.btnCancel.EnabledImage = null;
            this.btnCancel.FillColor = System.Drawing.Color.Transparent;
            this.btnCancel.FillColor2 = System.Drawing.Color.Transparent;
            this.linerPanel1.SetHorizontalDock(this.btnCancel, Ralvero.Common.UI.LinerPanelHorizontalDock.Right);
            this.btnCancel.Location = new System.Drawing.Point(164, 0);
            this.btnCancel.Name = "btnCancel";
            this.btnCancel.Size = new System.Drawing.Size(113, 36);
            this.btnCancel.Style = Ralvero.Common.UI.ButtonStyle.Default;
            this.btnCancel.TabIndex = 0;
            this.btnCancel.Text = "||キャンセル||";
            this.btnCancel.UseVisualStyleBackColor = true;
            this.linerPanel1.SetVerticalDock(this.btnCancel, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            this.btnCancel.Click += new System.EventHandler(this.btnCancel_Click);
            // 
            // caption1
            // 
            this.caption1.CaptionBackColor = System.Drawing.Color.Empty;
            this.caption1.Dock = System.Windows.Forms.DockStyle.Top;
            this.caption1.Location = new System.Drawing.Point(3, 3);
            this.caption1.Name = "caption1";
            this.caption1.Size = new System.Drawing.Size(978, 31);
            this.caption1.Style = Ralvero.Common.UI.CaptionStyle.Underline;
            this.caption1.TabIndex = 0;
            this.caption1.TabStop = false;
            this.caption1.Text = "||エラー、警告等||";
            // 
            // txtMsg
            // 
            this.txtMsg.BorderStyle = System.Windows.Forms.BorderStyle.None;
            this.txtMsg.Dock = System.Windows.Forms.DockStyle.Fill;
            this.txtMsg.Location = new System.Drawing.Point(3, 34);
            this.txtMsg.Multiline = true;
            this.txtMsg.Name = "txtMsg";
            this.txtMsg.ReadOnly = true;
            this.txtMsg.ScrollBars = System.Windows.Forms.ScrollBars.Vertical;
            this.txtMsg.Size = new System.Drawing.Size(978, 0);
            this.txtMsg.TabIndex = 1;
            // 
            // panel2
            // 
            this.panel2.Controls.Add(this.txtMsg);
            this.panel2.Controls.Add(this.caption1);
            this.panel2.Dock = System.Windows.Forms.DockStyle.Fill;
            this.panel2.Location = new System.Drawing.Point(0, 250);
            this.panel2.Name = "panel2";
            this.panel2.Padding = new System.Windows.Forms.Padding(3);
            this.panel2.Size = new System.Drawing.Size(984, 12);
            this.panel2.TabIndex = 2;
            // 
            // linerPanel2
            // 
            this.linerPanel2.Controls.Add(this.btnSaveFolder);
            this.linerPanel2.Controls.Add(this.txtOutFolder);
            this.linerPanel2.Controls.Add(this.label1);
            this.linerPanel2.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.linerPanel2.Header.FontSize = 0F;
            this.linerPanel2.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel2.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel2.Header.Text = "";
            this.linerPanel2.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel2.Header.Visible = false;
            this.linerPanel2.Header.Width = 150;
            this.linerPanel2.Location = new System.Drawing.Point(0, 462);
            this.linerPanel2.Name = "linerPanel2";
            this.linerPanel2.Padding = new System.Windows.Forms.Padding(5, 0, 5, 0);
            this.linerPanel2.Size = new System.Drawing.Size(984, 51);
            this.linerPanel2.TabIndex = 2;
            this.linerPanel2.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel2.UnderlineVisible = false;
            // 
            // btnSaveFolder
            // 
            this.btnSaveFolder.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnSaveFolder.BackgroundImage")));
            this.btnSaveFolder.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnSaveFolder.BackgroundSize = 0;
            this.btnSaveFolder.DisabledImage = null;
            this.btnSaveFolder.EnabledImage = null;
            this.btnSaveFolder.FillColor = System.Drawing.Color.Transparent;
            this.btnSaveFolder.FillColor2 = System.Drawing.Color.Transparent;
            this.btnSaveFolder.FlatAppearance.BorderSize = 0;
            this.btnSaveFolder.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            this.linerPanel2.SetHorizontalDock(this.btnSaveFolder, Ralvero.Common.UI.LinerPanelHorizontalDock.None);
            this.btnSaveFolder.Image = global::EvlaTix.KMVL.Properties.Resources.Folder;
            this.btnSaveFolder.Location = new System.Drawing.Point(949, 7);
            this.btnSaveFolder.Name = "btnSaveFolder";
            this.btnSaveFolder.Size = new System.Drawing.Size(30, 36);
            this.btnSaveFolder.Style = Ralvero.Common.UI.ButtonStyle.Default;
            this.btnSaveFolder.TabIndex = 39;
            this.btnSaveFolder.UseVisualStyleBackColor = true;
            this.linerPanel2.SetVerticalDock(this.btnSaveFolder, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            this.btnSaveFolder.Click += new System.EventHandler(this.btnSaveFolder_Click);
            // 
            // txtOutFolder
            // 
            this.linerPanel2.SetHorizontalDock(this.txtOutFolder, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
            this.txtOutFolder.Location = new System.Drawing.Point(153, 14);
            this.txtOutFolder.Name = "txtOutFolder";
            this.txtOutFolder.Size = new System.Drawing.Size(796, 23);
            this.txtOutFolder.TabIndex = 40;
            this.linerPanel2.SetVerticalDock(this.txtOutFolder, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            this.txtOutFolder.Validated += new System.EventHandler(this.ctrl_Change);
            // 
            // label1
            // 
            this.linerPanel2.SetHorizontalDock(this.label1, Ralvero.Common.UI.LinerPanelHorizontalDock.None);
            this.label1.Location = new System.Drawing.Point(5, 0);
            this.label1.Name = "label1";
            this.label1.Size = new System.Drawing.Size(148, 51);
            this.label1.TabIndex = 0;
            this.label1.Text = "||出力フォルダ||";
            this.label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel2.SetVerticalDock(this.label1, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // editor
            // 
            this.editor.ConfigToCtl += new System.EventHandler(this.editor_ConfigToCtl);
            this.editor.CtlToConfig += new System.EventHandler(this.editor_CtlToConfig);
            // 
            // pnlRemarks
            // 
            this.pnlRemarks.Controls.Add(this.txtRemarks);
            this.pnlRemarks.Controls.Add(this.caption3);
            this.pnlRemarks.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.pnlRemarks.Location = new System.Drawing.Point(0, 262);
            this.pnlRemarks.Name = "pnlRemarks";
            this.pnlRemarks.Padding = new System.Windows.Forms.Padding(3);
            this.pnlRemarks.Size = new System.Drawing.Size(984, 200);
            this.pnlRemarks.TabIndex = 4;
            // 
            // txtRemarks
            // 
            this.txtRemarks.BorderStyle = System.Windows.Forms.BorderStyle.None;
            this.txtRemarks.Dock = System.Windows.Forms.DockStyle.Fill;
            this.txtRemarks.Font = new System.Drawing.Font("MS UI Gothic", 20.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.txtRemarks.Location = new System.Drawing.Point(3, 34);
            this.txtRemarks.Multiline = true;
            this.txtRemarks.Name = "txtRemarks";
            this.txtRemarks.ReadOnly = true;
            this.txtRemarks.Size = new System.Drawing.Size(978, 163);
            this.txtRemarks.TabIndex = 1;
            this.txtRemarks.Text = "||出力されたプログラムをNCに入力してください。||";
            // 
            // caption3
            // 
            this.caption3.CaptionBackColor = System.Drawing.Color.Empty;
            this.caption3.Dock = System.Windows.Forms.DockStyle.Top;
            this.caption3.Location = new System.Drawing.Point(3, 3);
            this.caption3.Name = "caption3";
            this.caption3.Size = new System.Drawing.Size(978, 31);
            this.caption3.Style = Ralvero.Common.UI.CaptionStyle.Underline;
            this.caption3.TabIndex = 0;
            this.caption3.TabStop = false;
            this.caption3.Text = "||備考||";
            // 
            // caption2
            // 
            this.caption2.CaptionBackColor = System.Drawing.Color.Empty;
            this.caption2.Dock = System.Windows.Forms.DockStyle.Top;
            this.caption2.Location = new System.Drawing.Point(3, 3);
            this.caption2.Name = "caption2";
            this.caption2.Size = new System.Drawing.Size(978, 31);
            this.caption2.Style = Ralvero.Common.UI.CaptionStyle.Underline;
            this.caption2.TabIndex = 0;
            this.caption2.TabStop = false;
            this.caption2.Text = "||注意事項||";
            // 
            // pnlNotes
            // 
            this.pnlNotes.Controls.Add(this.mvNotes);
            this.pnlNotes.Controls.Add(this.caption2);
            this.pnlNotes.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlNotes.Location = new System.Drawing.Point(0, 0);
            this.pnlNotes.Name = "pnlNotes";
            this.pnlNotes.Padding = new System.Windows.Forms.Padding(3);
            this.pnlNotes.Size = new System.Drawing.Size(984, 250);
            this.pnlNotes.TabIndex = 3;
            // 
            // mvNotes
            // 
            this.mvNotes.Dock = System.Windows.Forms.DockStyle.Fill;
            this.mvNotes.Font = new System.Drawing.Font("MS UI Gothic", 15.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.mvNotes.Location = new System.Drawing.Point(3, 34);
            this.mvNotes.Margin = new System.Windows.Forms.Padding(4);
            this.mvNotes.Name = "mvNotes";
            this.mvNotes.ScrollBarsEnabled = true;
            this.mvNotes.Size = new System.Drawing.Size(978, 213);
            this.mvNotes.StyleSheet = "";
            this.mvNotes.TabIndex = 2;
            this.mvNotes.Text = "***\r\nTEST";
            this.mvNotes.Zoom = 100;
            // 
            // ResultOutPutForm
            // 
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
            this.ClientSize = new System.Drawing.Size(984, 561);
            this.Name = "ResultOutPutForm";
            this.Text = "||結果出力||";
            this.Load += new System.EventHandler(this.ResultOutPutForm_Load);
            this.pnlMenu.ResumeLayout(false);
            this.pnlMain.ResumeLayout(false);
            this.linerPanel1.ResumeLayout(false);
            this.panel2.ResumeLayout(false);
            this.panel2.PerformLayout();
            this.linerPanel2.ResumeLayout(false);
            this.linerPanel2.PerformLayout();
            this.pnlRemarks.ResumeLayout(false);
            this.pnlRemarks.PerformLayout();
            this.pnlNotes.ResumeLayout(false);
            this.ResumeLayout(false);
        }

        private Ralvero.Common.UI.LinerPanel linerPanel1;
        private EvlaTix.KMLib.Controls.KmButton btnCancel;
        private EvlaTix.KMLib.Controls.KmButton btnOut;
        private System.Windows.Forms.Panel panel1;
        private System.Windows.Forms.Panel panel2;
        private System.Windows.Forms.TextBox txtMsg;
        private Ralvero.Common.UI.Caption caption1;
        private Ralvero.Common.UI.LinerPanel linerPanel2;
        private System.Windows.Forms.Label label1;
        private EvlaTix.KMLib.Controls.KmButton btnSaveFolder;
        private System.Windows.Forms.TextBox txtOutFolder;
        private Ralvero.Common.UI.Editor editor;
        private System.Windows.Forms.Panel pnlRemarks;
        private System.Windows.Forms.TextBox txtRemarks;
        private Ralvero.Common.UI.Caption caption3;
        private System.Windows.Forms.Panel pnlNotes;
        private Ralvero.Common.UI.Caption caption2;
        private Ralvero.Common.UI.MarkdownView mvNotes;
    }
}
