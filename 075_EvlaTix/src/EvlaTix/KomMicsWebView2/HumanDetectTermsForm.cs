/*
 * Shows a terms-of-use page in a web view and records the user's agreement. The accept button
 * stays disabled until the page finishes loading and a simplifying script has run. On accept, the
 * handler checks the name and the two mail fields, passes the record to App.Service and writes it
 * to a file. HasAgreemented reports only whether that file exists. The browser becomes visible
 * five seconds after the form loads.
 */
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Controls;
using EvlaTix.KMLib.Forms;
using GalleVio;
using System;
using System.ComponentModel;
using System.Drawing;
using System.IO;
using System.Windows.Forms;

namespace EvlaTix.KomMicsWebView2
{
  /// <summary>
  /// 人の見える化利用規約フォーム
  /// </summary>
  public class HumanDetectTermsForm : KmDialogBase
  {
    /// <summary>
    /// 資源文字列
    /// </summary>
    /// <returns>資源文字列</returns>
    private static string ResStr(int no)
    {
      return Program.ResStr.Get(nameof(HumanDetectTermsForm), no);
    }

    /// <summary>
    /// Webの読み込みが完了かどうか
    /// </summary>
    private bool IsCompleted { get; set; }

    /// <summary>
    /// コンストラクタ
    /// </summary>
    public HumanDetectTermsForm()
    {
      InitializeComponent();
      // In design mode, return early so the designer never runs the resource lookups or the Gui
      // setup.
      if (App.IsDesignMode)
      {
        return;
      }
      Gui.Init(this);
      ControlMixIn.ChangeFont(this);
      this.RefreshTabIndex();

      ExInfo.UsageHistorySupport = true;

      // Resource numbers 5 to 10 are the captions; numbers 1 to 4 are the validation messages used
      // in btnAccept_Click.
      btnAccept.Text = ResStr(5);
      btnDisagg.Text = ResStr(6);
      label1.Text = ResStr(7);
      label2.Text = ResStr(8);
      label3.Text = ResStr(9);
      this.Text = ResStr(10);

      // IsCompleted is still false here, so the accept button starts disabled.
      Draw();
    }

    /// <summary>
    /// 同意するボタンクリック
    /// </summary>
    /// <param name="sender">sender</param>
    /// <param name="e">e</param>
    private async void btnAccept_Click(object sender, EventArgs e)
    {
      // バリエーションチェック
      var info = new HumanDetectTermsAgreementInfo();
      // The date and the page HTML are captured before the fields are checked, so the HTML is
      // fetched even when a check then fails.
      info.Date = DateTimeOffset.Now;
      info.TermsHtml = await TermsForm.GetContentHtml(web);
      info.UserName = txtUserName.Text;
      info.MailAddress = txtMailAddress.Text;
      var confirmMailAddress = txtConfirmMailAddress.Text;
      // The checks run in a fixed order: name, mail, confirmation, then match. The first one that
      // fails picks the message number from 1 to 4.
      if (info.UserName.IsNullOrWhiteSpace())
      {
        App.ThrowException(ResStr(1));
      }
      if (info.MailAddress.IsNullOrWhiteSpace())
      {
        App.ThrowException(ResStr(2));
      }
      if (confirmMailAddress.IsNullOrWhiteSpace())
      {
        App.ThrowException(ResStr(3));
      }
      if (info.MailAddress != confirmMailAddress)
      {
        App.ThrowException(ResStr(4));
      }


      // 人の見える化利用規約に同意したことを宣言し、合意したものを記録する
      App.Service.AgreeHumanDetectTerms(info);

      // 次回は表示しないためにフラグを記録する
      info.Write(AgreementFile);

      // Setting DialogResult on a modal WinForms dialog closes it.
      DialogResult = DialogResult.OK;
    }

    /// <summary>
    /// 利用規約の合意の記録ファイル
    /// </summary>
    private static FileInfo AgreementFile
    {
      get
      {
        // The file sits in TermsForm.Dir. Its existence alone is what HasAgreemented reads.
        return TermsForm.Dir.GetFile("HumanDetectTermsAgreement.db");
      }
    }

    /// <summary>
    /// 同意しないボタンクリック
    /// </summary>
    /// <param name="sender">sender</param>
    /// <param name="e">e</param>
    private void btnDisagg_Click(object sender, EventArgs e)
    {
      // Cancel writes nothing, so HasAgreemented stays false.
      DialogResult = DialogResult.Cancel;
    }

    /// <summary>
    /// 同意するボタンの活性非活性の切り替え
    /// </summary>
    private void Draw()
    {
        btnAccept.Enabled = IsCompleted;
    }

    /// <summary>
    /// ロード
    /// </summary>
    /// <param name="sender">sender</param>
    /// <param name="e">e</param>
    private void TermsForm_Load(object sender, EventArgs e)
    {
      // 位置と大きさ
      this.MoveAndResizeByScreenRatio(0.8);

      // 人の見える化の利用規約を開く
      var uri = "https://bbs.example/2022/11/03/153%ef%bc%9a%e4%ba%ba%e3%81%ae%e3%81%bf%e3%81%88%e3%82%8b%e5%8c%96%e5%88%a9%e7%94%a8%e8%a6%8f%e7%b4%84/";
      web.Navigate(uri);

      // ５秒後にブラウザを表示する（ボタンを押してすぐに表示するのは不自然なため）
      Skin.Async(() =>
      {
        // The wait runs inside Skin.Async. The designer sets WebBrowserVisible to false, so the
        // page stays hidden until this line.
        TimeSpanMixIn.Sleep(IntMixIn.Sec(5));
        web.WebBrowserVisible = true;
      });
    }

    /// <summary>
    /// Web読み込み完了
    /// </summary>
    /// <param name="sender">sender</param>
    /// <param name="e">e</param>
    private async void web_DocumentCompleted(object sender, Microsoft.Web.WebView2.Core.CoreWebView2NavigationCompletedEventArgs e)
    {
      // 不要なコンテンツを削除するスクリプトを注入する
      await web.ExecuteScriptAsync(Web.SimplifyBbsScript);

      // This is set only after the script finishes, so accept is enabled once the simplified page
      // is in place. Nothing resets it to false.
      IsCompleted = true;

      // 同意するボタンの活性非活性
      Draw();
    }

    /// <summary>
    /// 人の見える化利用規約に合意したかどうか
    /// </summary>
    public bool HasAgreemented
    {
      // The file's contents are never read here.
      get { return AgreementFile.Exists; }
    }

    #region Windows Form Designer generated code

    private IContainer components;
    private KmButton btnDisagg;
    private KmButton btnAccept;
    private LinerPanel linerPanel1;
    private LinerPanel lpAccept;
    private Panel panel1;
    private KmWebView2 web;
    private LinerPanel linerPanel2;
    private LinerPanelSeparator linerPanelSeparator2;
    private LinerPanelSeparator linerPanelSeparator1;
    private Panel panel2;
    private TextBox txtConfirmMailAddress;
    private Label label3;
    private TextBox txtMailAddress;
    private Label label2;
    private TextBox txtUserName;
    private Label label1;

    /// <summary>
    /// 使用中のリソースをすべてクリーンアップします。
    /// </summary>
    /// <param name="disposing">マネージ リソースを破棄する場合は true</param>
    protected override void Dispose(bool disposing)
    {
      // InitializeComponent never assigns components, so this null check is what keeps Dispose
      // from touching a null container.
      if (disposing && (components != null))
      {
        components.Dispose();
      }
      base.Dispose(disposing);
    }

    /// <summary>
    /// Builds the layout: the two buttons are centred in the bottom menu, and the web view fills
    /// the main panel above a 50-pixel row of name and mail inputs. The form stays on top and is
    /// positioned manually.
    /// </summary>
    private void InitializeComponent()
    {
      ComponentResourceManager resources = new ComponentResourceManager(typeof(HumanDetectTermsForm));
      this.btnAccept = new KmButton();
      this.btnDisagg = new KmButton();
      this.linerPanel1 = new LinerPanel();
      this.lpAccept = new LinerPanel();
      this.panel1 = new Panel();
      this.web = new KmWebView2();
      this.linerPanel2 = new LinerPanel();
      this.panel2 = new Panel();
      this.linerPanelSeparator1 = new LinerPanelSeparator();
      this.linerPanelSeparator2 = new LinerPanelSeparator();
      this.label1 = new Label();
      this.label2 = new Label();
      this.label3 = new Label();
      this.txtUserName = new TextBox();
      this.txtMailAddress = new TextBox();
      this.txtConfirmMailAddress = new TextBox();
      this.pnlMenu.SuspendLayout();
      this.pnlMain.SuspendLayout();
      this.linerPanel1.SuspendLayout();
      this.lpAccept.SuspendLayout();
      this.linerPanel2.SuspendLayout();
      this.SuspendLayout();
      // 
      // pnlMenu
      // 
      this.pnlMenu.Controls.Add(this.linerPanel1);
      this.pnlMenu.Location = new Point(0, 721);
      this.pnlMenu.Size = new Size(984, 40);
      // 
      // pnlMain
      // 
      this.pnlMain.Controls.Add(this.web);
      this.pnlMain.Controls.Add(this.linerPanel2);
      this.pnlMain.Size = new Size(984, 713);
      // 
      // btnAccept
      // 
      this.btnAccept.BackgroundImage = ((Image)(resources.GetObject("btnAccept.BackgroundImage")));
      this.btnAccept.BackgroundImageLayout = ImageLayout.Stretch;
      this.btnAccept.BackgroundSize = 0;
      this.btnAccept.DisabledImage = null;
      this.btnAccept.EnabledImage = null;
      this.btnAccept.FillColor = Color.Transparent;
      this.btnAccept.FillColor2 = Color.Transparent;
      this.lpAccept.SetHorizontalDock(this.btnAccept, LinerPanelHorizontalDock.Fill);
      this.btnAccept.Location = new Point(0, 0);
      this.btnAccept.Name = "btnAccept";
      this.btnAccept.Size = new Size(157, 36);
      this.btnAccept.Style = ButtonStyle.Normal;
      this.btnAccept.TabIndex = 0;
      this.btnAccept.Text = "||同意する||";
      this.btnAccept.UseVisualStyleBackColor = true;
      this.lpAccept.SetVerticalDock(this.btnAccept, LinerPanelVerticalDock.Fill);
      this.btnAccept.Click += new EventHandler(this.btnAccept_Click);
      // 
      // btnDisagg
      // 
      this.btnDisagg.BackgroundImage = ((Image)(resources.GetObject("btnDisagg.BackgroundImage")));
      this.btnDisagg.BackgroundImageLayout = ImageLayout.Stretch;
      this.btnDisagg.BackgroundSize = 0;
      this.btnDisagg.DisabledImage = null;
      this.btnDisagg.EnabledImage = null;
      this.btnDisagg.FillColor = Color.Transparent;
      this.btnDisagg.FillColor2 = Color.Transparent;
      this.lpAccept.SetHorizontalDock(this.btnDisagg, LinerPanelHorizontalDock.Fill);
      this.btnDisagg.Location = new Point(167, 0);
      this.btnDisagg.Name = "btnDisagg";
      this.btnDisagg.Size = new Size(158, 36);
      this.btnDisagg.Style = ButtonStyle.Normal;
      this.btnDisagg.TabIndex = 1;
      this.btnDisagg.Text = "||同意しない||";
      this.btnDisagg.UseVisualStyleBackColor = true;
      this.lpAccept.SetVerticalDock(this.btnDisagg, LinerPanelVerticalDock.Fill);
      this.btnDisagg.Click += new EventHandler(this.btnDisagg_Click);
      // 
      // linerPanel1
      // 
      this.linerPanel1.Controls.Add(this.lpAccept);
      this.linerPanel1.Dock = DockStyle.Fill;
      this.linerPanel1.Header.FontSize = 0F;
      this.linerPanel1.Header.ForeColor = SystemColors.ControlText;
      this.linerPanel1.Header.Padding = new Padding(0, 0, 4, 0);
      this.linerPanel1.Header.Text = "";
      this.linerPanel1.Header.TextAlign = ContentAlignment.MiddleLeft;
      this.linerPanel1.Header.Visible = false;
      this.linerPanel1.Header.Width = 150;
      this.linerPanel1.Location = new Point(2, 2);
      this.linerPanel1.Name = "linerPanel1";
      this.linerPanel1.Size = new Size(980, 36);
      this.linerPanel1.TabIndex = 2;
      this.linerPanel1.UnderlineColor = SystemColors.ControlDark;
      this.linerPanel1.UnderlineVisible = false;
      // 
      // lpAccept
      // 
      this.lpAccept.Controls.Add(this.btnDisagg);
      this.lpAccept.Controls.Add(this.panel1);
      this.lpAccept.Controls.Add(this.btnAccept);
      this.lpAccept.Header.FontSize = 0F;
      this.lpAccept.Header.ForeColor = SystemColors.ControlText;
      this.lpAccept.Header.Padding = new Padding(0, 0, 4, 0);
      this.lpAccept.Header.Text = "";
      this.lpAccept.Header.TextAlign = ContentAlignment.MiddleLeft;
      this.lpAccept.Header.Visible = false;
      this.lpAccept.Header.Width = 150;
      this.linerPanel1.SetHorizontalDock(this.lpAccept, LinerPanelHorizontalDock.Center);
      this.lpAccept.Location = new Point(328, 0);
      this.lpAccept.Name = "lpAccept";
      this.lpAccept.Size = new Size(325, 36);
      this.lpAccept.TabIndex = 2;
      this.lpAccept.UnderlineColor = SystemColors.ControlDark;
      this.lpAccept.UnderlineVisible = false;
      this.linerPanel1.SetVerticalDock(this.lpAccept, LinerPanelVerticalDock.Fill);
      // 
      // panel1
      // 
      this.lpAccept.SetHorizontalDock(this.panel1, LinerPanelHorizontalDock.None);
      this.panel1.Location = new Point(157, 0);
      this.panel1.Name = "panel1";
      this.panel1.Size = new Size(10, 36);
      this.panel1.TabIndex = 2;
      this.lpAccept.SetVerticalDock(this.panel1, LinerPanelVerticalDock.Fill);
      // 
      // web
      // 
      this.web.CenterProgressEnabled = false;
      this.web.Dock = DockStyle.Fill;
      this.web.ErrorMessage = "";
      this.web.IgnoreNavigationCompVisible = false;
      this.web.Location = new Point(0, 0);
      this.web.Name = "web";
      this.web.ObjectForScripting = null;
      this.web.ScriptingObject = null;
      this.web.Size = new Size(984, 663);
      this.web.TabIndex = 6;
      this.web.WebBrowserVisible = false;
      this.web.WebSiteName = "";
      this.web.DocumentCompleted += new EventHandler<Microsoft.Web.WebView2.Core.CoreWebView2NavigationCompletedEventArgs>(this.web_DocumentCompleted);
      // 
      // linerPanel2
      // 
      this.linerPanel2.Controls.Add(this.txtConfirmMailAddress);
      this.linerPanel2.Controls.Add(this.label3);
      this.linerPanel2.Controls.Add(this.linerPanelSeparator2);
      this.linerPanel2.Controls.Add(this.txtMailAddress);
      this.linerPanel2.Controls.Add(this.label2);
      this.linerPanel2.Controls.Add(this.linerPanelSeparator1);
      this.linerPanel2.Controls.Add(this.txtUserName);
      this.linerPanel2.Controls.Add(this.label1);
      this.linerPanel2.Controls.Add(this.panel2);
      this.linerPanel2.Dock = DockStyle.Bottom;
      this.linerPanel2.Header.FontSize = 0F;
      this.linerPanel2.Header.ForeColor = SystemColors.ControlText;
      this.linerPanel2.Header.Padding = new Padding(0, 0, 4, 0);
      this.linerPanel2.Header.Text = "";
      this.linerPanel2.Header.TextAlign = ContentAlignment.MiddleLeft;
      this.linerPanel2.Header.Visible = false;
      this.linerPanel2.Header.Width = 150;
      this.linerPanel2.Location = new Point(0, 663);
      this.linerPanel2.Name = "linerPanel2";
      this.linerPanel2.Size = new Size(984, 50);
      this.linerPanel2.TabIndex = 7;
      this.linerPanel2.UnderlineColor = SystemColors.ControlDark;
      this.linerPanel2.UnderlineVisible = false;
      // 
      // panel2
      // 
      this.linerPanel2.SetHorizontalDock(this.panel2, LinerPanelHorizontalDock.None);
      this.panel2.Location = new Point(0, 0);
      this.panel2.Name = "panel2";
      this.panel2.Size = new Size(20, 50);
      this.panel2.TabIndex = 0;
      this.linerPanel2.SetVerticalDock(this.panel2, LinerPanelVerticalDock.Fill);
      // 
      // linerPanelSeparator1
      // 
      this.linerPanel2.SetHorizontalDock(this.linerPanelSeparator1, LinerPanelHorizontalDock.None);
      this.linerPanelSeparator1.Location = new Point(259, 0);
      this.linerPanelSeparator1.Name = "linerPanelSeparator1";
      this.linerPanelSeparator1.SeparatorColor = SystemColors.ControlDark;
      this.linerPanelSeparator1.SeparatorWidth = 0;
      this.linerPanelSeparator1.Size = new Size(20, 50);
      this.linerPanelSeparator1.TabIndex = 1;
      this.linerPanel2.SetVerticalDock(this.linerPanelSeparator1, LinerPanelVerticalDock.Fill);
      // 
      // linerPanelSeparator2
      // 
      this.linerPanel2.SetHorizontalDock(this.linerPanelSeparator2, LinerPanelHorizontalDock.None);
      this.linerPanelSeparator2.Location = new Point(571, 0);
      this.linerPanelSeparator2.Name = "linerPanelSeparator2";
      this.linerPanelSeparator2.SeparatorColor = SystemColors.ControlDark;
      this.linerPanelSeparator2.SeparatorWidth = 0;
      this.linerPanelSeparator2.Size = new Size(20, 50);
      this.linerPanelSeparator2.TabIndex = 2;
      this.linerPanel2.SetVerticalDock(this.linerPanelSeparator2, LinerPanelVerticalDock.Fill);
      // 
      // label1
      // 
      this.label1.AutoSize = true;
      this.linerPanel2.SetHorizontalDock(this.label1, LinerPanelHorizontalDock.None);
      this.label1.Location = new Point(20, 17);
      this.label1.Name = "label1";
      this.label1.Size = new Size(39, 16);
      this.label1.TabIndex = 3;
      this.label1.Text = "||氏名||";
      this.linerPanel2.SetVerticalDock(this.label1, LinerPanelVerticalDock.Center);
      // 
      // label2
      // 
      this.label2.AutoSize = true;
      this.linerPanel2.SetHorizontalDock(this.label2, LinerPanelHorizontalDock.None);
      this.label2.Location = new Point(279, 17);
      this.label2.Name = "label2";
      this.label2.Size = new Size(92, 16);
      this.label2.TabIndex = 4;
      this.label2.Text = "||メールアドレス||";
      this.linerPanel2.SetVerticalDock(this.label2, LinerPanelVerticalDock.Center);
      // 
      // label3
      // 
      this.label3.AutoSize = true;
      this.linerPanel2.SetHorizontalDock(this.label3, LinerPanelHorizontalDock.None);
      this.label3.Location = new Point(591, 9);
      this.label3.Name = "label3";
      this.label3.Size = new Size(92, 32);
      this.label3.TabIndex = 5;
      this.label3.Text = "||メールアドレス\r\n(確認用)||";
      this.linerPanel2.SetVerticalDock(this.label3, LinerPanelVerticalDock.Center);
      // 
      // txtUserName
      // 
      this.linerPanel2.SetHorizontalDock(this.txtUserName, LinerPanelHorizontalDock.None);
      this.txtUserName.Location = new Point(59, 14);
      this.txtUserName.Name = "txtUserName";
      this.txtUserName.Size = new Size(200, 23);
      this.txtUserName.TabIndex = 6;
      this.linerPanel2.SetVerticalDock(this.txtUserName, LinerPanelVerticalDock.Center);
      // 
      // txtMailAddress
      // 
      this.linerPanel2.SetHorizontalDock(this.txtMailAddress, LinerPanelHorizontalDock.None);
      this.txtMailAddress.Location = new Point(371, 14);
      this.txtMailAddress.Name = "txtMailAddress";
      this.txtMailAddress.Size = new Size(200, 23);
      this.txtMailAddress.TabIndex = 7;
      this.linerPanel2.SetVerticalDock(this.txtMailAddress, LinerPanelVerticalDock.Center);
      // 
      // txtConfirmMailAddress
      // 
      this.linerPanel2.SetHorizontalDock(this.txtConfirmMailAddress, LinerPanelHorizontalDock.None);
      this.txtConfirmMailAddress.Location = new Point(683, 14);
      this.txtConfirmMailAddress.Name = "txtConfirmMailAddress";
      this.txtConfirmMailAddress.Size = new Size(200, 23);
      this.txtConfirmMailAddress.TabIndex = 8;
      this.linerPanel2.SetVerticalDock(this.txtConfirmMailAddress, LinerPanelVerticalDock.Center);
      // 
      // HumanDetectTermsForm
      // 
      this.AutoScaleMode = AutoScaleMode.None;
      this.ClientSize = new Size(984, 761);
      this.FormBorderStyle = FormBorderStyle.Sizable;
      this.Icon = ((Icon)(resources.GetObject("$this.Icon")));
      this.Name = "HumanDetectTermsForm";
      this.StartPosition = FormStartPosition.Manual;
      this.Text = "||「人の見える化」利用規約||";
      this.TopMost = true;
      this.Load += new EventHandler(this.TermsForm_Load);
      this.pnlMenu.ResumeLayout(false);
      this.pnlMain.ResumeLayout(false);
      this.linerPanel1.ResumeLayout(false);
      this.lpAccept.ResumeLayout(false);
      this.linerPanel2.ResumeLayout(false);
      this.linerPanel2.PerformLayout();
      this.ResumeLayout(false);
    }

    #endregion
  }
}
