/*
 * A dialog that edits one URL string in a text box. Handlers for the Editor component's
 * ConfigToCtl and CtlToConfig events copy Url into the box and the trimmed box text back into Url.
 * Load calls editor.Update(false), and OK calls editor.Update() before closing with OK. Cancel
 * closes without that call. After OK the caller reads Url.
 */
using System;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;
using Ralvero.Common;
using Ralvero.Common.Data;
using EvlaTix.KMLib.Controls;
using EvlaTix.KMLib.Forms;
using EvlaTix.ViewerPluginBase;
using Ralvero.Common.UI;

namespace EvlaTix.AppDashBoardPlugin.WerBrowserFunc
{
    public class WebBrowserConfigForm : KmDialogBase
    {
        private IContainer components;
        private LinerPanel UrlPanel;
        private TextBox txtUrl;
        private Label label6;
        private Panel panel7;
        private LinerPanel linerPanel2;
        private KmButton btnOk;
        private Panel panel1;
        private KmButton btnCancel;
        private Editor editor;
        private LinerPanel linerPanel1;
        private Label label2;
        private Label label1;
        private Panel panel2;

        /// <summary>
        /// In design mode the constructor returns before Gui.Init and the resource lookups, so the
        /// designer shows the texts from InitializeComponent.
        /// </summary>
        public WebBrowserConfigForm()
        {
            InitializeComponent();

            //デザイナではプロファイルを読み込んでいないので、
            //ここでデザインダイアログ上でプロファイルを読み込む
            //プロファイルを反映した上でデザイナをロードされないと困る
            if (Program.IsDesignMode ==true) return;

            Gui.Init(this);
            this.ChangeFont();
            this.RefreshTabIndex();


            // Resource strings 1 to 3 replace the Cancel caption, the hint label and the window
            // title that the designer set.
            this.btnCancel.Text = ResStr(1);
            this.label2.Text = ResStr(2);
            this.Text = ResStr(3);
        }

        /// <summary>
        /// Starts as an empty string, so a dialog opened without setting it shows an empty box.
        /// </summary>
        public string Url { get; set; } = "";

        private void btnCancel_Click(object sender, EventArgs e)
        {
            this.DialogResult = DialogResult.Cancel;
        }

        private void btnOk_Click(object sender, EventArgs e)
        {
            // Runs before DialogResult is set, so Url is refreshed while the dialog is still open.
            editor.Update();
            this.DialogResult = DialogResult.OK;
        }

        private void editor_ConfigToCtl(object sender, EventArgs e)
        {
            txtUrl.Text = Url;
        }

        private void editor_CtlToConfig(object sender, EventArgs e)
        {
            // Leading and trailing spaces are removed. A box holding only spaces therefore yields
            // an empty Url.
            Url = txtUrl.Text.Trim();
        }

        private void WebBrowserConfigForm_Load(object sender, EventArgs e)
        {
            editor.Update(false);
        }

        /// <summary>
        /// Looks up strings under this class name, and no is the entry number.
        /// </summary>
        private static string ResStr(int no)
        {
            return ViewerPlugin.ResStr.Get(nameof(WebBrowserConfigForm), no);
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
            this.components = new Container();
            ComponentResourceManager resources = new ComponentResourceManager(typeof(WebBrowserConfigForm));
            this.UrlPanel = new LinerPanel();
            this.txtUrl = new TextBox();
            this.label6 = new Label();
            this.panel7 = new Panel();
            this.linerPanel2 = new LinerPanel();
            this.btnOk = new KmButton();
            this.panel1 = new Panel();
            this.btnCancel = new KmButton();
            this.editor = new Editor(this.components);
            this.linerPanel1 = new LinerPanel();
            this.label1 = new Label();
            this.panel2 = new Panel();
            this.label2 = new Label();
            this.pnlMenu.SuspendLayout();
            this.pnlMain.SuspendLayout();
            this.UrlPanel.SuspendLayout();
            this.linerPanel2.SuspendLayout();
            this.linerPanel1.SuspendLayout();
            this.SuspendLayout();
            // 
            // pnlMenu
            // 
            this.pnlMenu.Controls.Add(this.linerPanel2);
            this.pnlMenu.Location = new Point(0, 72);
            this.pnlMenu.Size = new Size(800, 40);
            // 
            // pnlMain
            // 
            this.pnlMain.Controls.Add(this.linerPanel1);
            this.pnlMain.Controls.Add(this.UrlPanel);
            this.pnlMain.Size = new Size(800, 64);
            // 
            // UrlPanel
            // 
            this.UrlPanel.Controls.Add(this.txtUrl);
            this.UrlPanel.Controls.Add(this.label6);
            this.UrlPanel.Controls.Add(this.panel7);
            this.UrlPanel.Dock = DockStyle.Top;
            this.UrlPanel.Header.FontSize = 0F;
            this.UrlPanel.Header.ForeColor = SystemColors.ControlText;
            this.UrlPanel.Header.Padding = new Padding(0, 0, 4, 0);
            this.UrlPanel.Header.Text = "";
            this.UrlPanel.Header.TextAlign = ContentAlignment.MiddleLeft;
            this.UrlPanel.Header.Visible = false;
            this.UrlPanel.Header.Width = 150;
            this.UrlPanel.Location = new Point(0, 0);
            this.UrlPanel.Name = "UrlPanel";
            this.UrlPanel.Padding = new Padding(1);
            this.UrlPanel.Size = new Size(800, 40);
            this.UrlPanel.TabIndex = 7;
            this.UrlPanel.UnderlineColor = SystemColors.ControlDark;
            this.UrlPanel.UnderlineVisible = false;
            // 
            // txtUrl
            // 
            this.UrlPanel.SetHorizontalDock(this.txtUrl, LinerPanelHorizontalDock.Fill);
            this.txtUrl.Location = new Point(91, 9);
            this.txtUrl.Name = "txtUrl";
            this.txtUrl.Size = new Size(708, 23);
            this.txtUrl.TabIndex = 1;
            this.UrlPanel.SetVerticalDock(this.txtUrl, LinerPanelVerticalDock.Center);
            // 
            // label6
            // 
            this.UrlPanel.SetHorizontalDock(this.label6, LinerPanelHorizontalDock.Left);
            this.label6.Location = new Point(6, 1);
            this.label6.Name = "label6";
            this.label6.Size = new Size(85, 38);
            this.label6.TabIndex = 0;
            this.label6.Text = "URL";
            this.label6.TextAlign = ContentAlignment.MiddleRight;
            this.UrlPanel.SetVerticalDock(this.label6, LinerPanelVerticalDock.Fill);
            // 
            // panel7
            // 
            this.UrlPanel.SetHorizontalDock(this.panel7, LinerPanelHorizontalDock.Left);
            this.panel7.Location = new Point(1, 1);
            this.panel7.Name = "panel7";
            this.panel7.Size = new Size(5, 38);
            this.panel7.TabIndex = 5;
            this.UrlPanel.SetVerticalDock(this.panel7, LinerPanelVerticalDock.Fill);
            // 
            // linerPanel2
            // 
            this.linerPanel2.Controls.Add(this.btnOk);
            this.linerPanel2.Controls.Add(this.panel1);
            this.linerPanel2.Controls.Add(this.btnCancel);
            this.linerPanel2.Dock = DockStyle.Fill;
            this.linerPanel2.Header.FontSize = 0F;
            this.linerPanel2.Header.ForeColor = SystemColors.ControlText;
            this.linerPanel2.Header.Padding = new Padding(0, 0, 4, 0);
            this.linerPanel2.Header.Text = "";
            this.linerPanel2.Header.TextAlign = ContentAlignment.MiddleLeft;
            this.linerPanel2.Header.Visible = false;
            this.linerPanel2.Header.Width = 150;
            this.linerPanel2.Location = new Point(2, 2);
            this.linerPanel2.Name = "linerPanel2";
            this.linerPanel2.Size = new Size(796, 36);
            this.linerPanel2.TabIndex = 1;
            this.linerPanel2.UnderlineColor = SystemColors.ControlDark;
            this.linerPanel2.UnderlineVisible = false;
            // 
            // btnOk
            // 
            this.btnOk.BackgroundImage = (Image)resources.GetObject("btnOk.BackgroundImage");
            this.btnOk.BackgroundImageLayout = ImageLayout.Stretch;
            this.btnOk.BackgroundSize = 0;
            this.btnOk.DisabledImage = null;
            this.btnOk.EnabledImage = null;
            this.btnOk.FillColor = Color.Transparent;
            this.btnOk.FillColor2 = Color.Transparent;
            this.linerPanel2.SetHorizontalDock(this.btnOk, LinerPanelHorizontalDock.Right);
            this.btnOk.Location = new Point(574, 0);
            this.btnOk.Name = "btnOk";
            this.btnOk.Size = new Size(106, 36);
            this.btnOk.Style = default(ButtonStyle);
            this.btnOk.TabIndex = 1;
            this.btnOk.Text = "OK";
            this.btnOk.UseVisualStyleBackColor = true;
            this.linerPanel2.SetVerticalDock(this.btnOk, LinerPanelVerticalDock.Fill);
            this.btnOk.Click += new EventHandler(this.btnOk_Click);
            // 
            // panel1
            // 
            this.linerPanel2.SetHorizontalDock(this.panel1, LinerPanelHorizontalDock.Right);
            this.panel1.Location = new Point(680, 0);
            this.panel1.Name = "panel1";
            this.panel1.Size = new Size(10, 36);
            this.panel1.TabIndex = 2;
            this.linerPanel2.SetVerticalDock(this.panel1, LinerPanelVerticalDock.Fill);
            // 
            // btnCancel
            // 
            this.btnCancel.BackgroundImage = (Image)resources.GetObject("btnCancel.BackgroundImage");
            this.btnCancel.BackgroundImageLayout = ImageLayout.Stretch;
            this.btnCancel.BackgroundSize = 0;
            this.btnCancel.DisabledImage = null;
            this.btnCancel.EnabledImage = null;
            this.btnCancel.FillColor = Color.Transparent;
            this.btnCancel.FillColor2 = Color.Transparent;
            this.linerPanel2.SetHorizontalDock(this.btnCancel, LinerPanelHorizontalDock.Right);
            this.btnCancel.Location = new Point(690, 0);
            this.btnCancel.Name = "btnCancel";
            this.btnCancel.Size = new Size(106, 36);
            this.btnCancel.Style = default(ButtonStyle);
            this.btnCancel.TabIndex = 0;
            this.btnCancel.Text = "||キャンセル||";
            this.btnCancel.UseVisualStyleBackColor = true;
            this.linerPanel2.SetVerticalDock(this.btnCancel, LinerPanelVerticalDock.Fill);
            this.btnCancel.Click += new EventHandler(this.btnCancel_Click);
            // 
            // editor
            // 
            this.editor.ConfigToCtl += new EventHandler(this.editor_ConfigToCtl);
            this.editor.CtlToConfig += new EventHandler(this.editor_CtlToConfig);
            // 
            // linerPanel1
            // 
            this.linerPanel1.Controls.Add(this.label2);
            this.linerPanel1.Controls.Add(this.label1);
            this.linerPanel1.Controls.Add(this.panel2);
            this.linerPanel1.Dock = DockStyle.Top;
            this.linerPanel1.Header.FontSize = 0F;
            this.linerPanel1.Header.ForeColor = SystemColors.ControlText;
            this.linerPanel1.Header.Padding = new Padding(0, 0, 4, 0);
            this.linerPanel1.Header.Text = "";
            this.linerPanel1.Header.TextAlign = ContentAlignment.MiddleLeft;
            this.linerPanel1.Header.Visible = false;
            this.linerPanel1.Header.Width = 150;
            this.linerPanel1.Location = new Point(0, 40);
            this.linerPanel1.Name = "linerPanel1";
            this.linerPanel1.Padding = new Padding(1);
            this.linerPanel1.Size = new Size(800, 20);
            this.linerPanel1.TabIndex = 8;
            this.linerPanel1.UnderlineColor = SystemColors.ControlDark;
            this.linerPanel1.UnderlineVisible = false;
            // 
            // label1
            // 
            this.linerPanel1.SetHorizontalDock(this.label1, LinerPanelHorizontalDock.Left);
            this.label1.Location = new Point(6, 1);
            this.label1.Name = "label1";
            this.label1.Size = new Size(85, 18);
            this.label1.TabIndex = 0;
            this.label1.TextAlign = ContentAlignment.MiddleRight;
            this.linerPanel1.SetVerticalDock(this.label1, LinerPanelVerticalDock.Fill);
            // 
            // panel2
            // 
            this.linerPanel1.SetHorizontalDock(this.panel2, LinerPanelHorizontalDock.Left);
            this.panel2.Location = new Point(1, 1);
            this.panel2.Name = "panel2";
            this.panel2.Size = new Size(5, 18);
            this.panel2.TabIndex = 5;
            this.linerPanel1.SetVerticalDock(this.panel2, LinerPanelVerticalDock.Fill);
            // 
            // label2
            // 
            this.label2.Font = new Font("MS UI Gothic", 9F, FontStyle.Regular, GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel1.SetHorizontalDock(this.label2, LinerPanelHorizontalDock.Fill);
            this.label2.Location = new Point(91, 1);
            this.label2.Name = "label2";
            this.label2.Size = new Size(708, 18);
            this.label2.TabIndex = 6;
            this.label2.Text = "||*URLはhttp://**** 又は https://*****\u3000の形式で入力してください||";
            this.label2.TextAlign = ContentAlignment.MiddleLeft;
            this.linerPanel1.SetVerticalDock(this.label2, LinerPanelVerticalDock.Fill);
            // 
            // WebBrowserConfigForm
            // 
            this.AutoScaleMode = AutoScaleMode.None;
            this.ClientSize = new Size(800, 112);
            this.Name = "WebBrowserConfigForm";
            this.Text = "||WEBブラウザ設定||";
            this.Load += new EventHandler(this.WebBrowserConfigForm_Load);
            this.pnlMenu.ResumeLayout(false);
            this.pnlMain.ResumeLayout(false);
            this.UrlPanel.ResumeLayout(false);
            this.UrlPanel.PerformLayout();
            this.linerPanel2.ResumeLayout(false);
            this.linerPanel1.ResumeLayout(false);
            this.ResumeLayout(false);
        }
    }
}
