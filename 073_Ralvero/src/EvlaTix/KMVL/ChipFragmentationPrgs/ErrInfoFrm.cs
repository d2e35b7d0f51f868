/*
 * Shows per-condition problems either as an error report or as a confirmation step, depending on
 * the Errs list the caller fills before the form loads. On Load the mode is chosen from whether
 * any entry has messages in ErrList. Draw then switches the title labels and button panels and
 * writes formatted text into the read-only rich text box. Error mode offers only Close, which
 * returns Cancel; confirmation mode offers Back (Cancel) and Next (OK), so the caller reads
 * DialogResult to decide whether to continue.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using EvlaTix.KMLib.Controls;
using GalleVio;
using GalleVio.SqlServerModel;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib.Forms;


namespace EvlaTix.KMVL.ChipFragmentationPrgs
{
  public partial class ErrInfoFrm : KmDialogBase
  {
    private System.ComponentModel.IContainer components = null;
    private Ralvero.Common.UI.LinerPanel lpErrorButtons;
    private EvlaTix.KMLib.Controls.KmButton btnClose;
    private System.Windows.Forms.RichTextBox txtMsg;
    private System.Windows.Forms.Label lblErrorTitle;
    private System.Windows.Forms.Label lblConfirmTitle;
    private Ralvero.Common.UI.LinerPanel lpConfirmButtons;
    private EvlaTix.KMLib.Controls.KmButton kmNext;
    private EvlaTix.KMLib.Controls.KmButton btnBack;

    public ErrInfoFrm()
    {
      InitializeComponent();
      // In the designer only the layout is built; runtime setup and the localized captions from
      // ResStr are skipped.
      if (Program.IsDesignMode)
      {
        return;
      }
      KMLib.Controls.Gui.Init(this);
      this.ChangeFont();
      this.RefreshTabIndex();
      btnClose.Text = ResStr(3);
      lblErrorTitle.Text = ResStr(4);
      lblConfirmTitle.Text = ResStr(17);
      btnBack.Text = ResStr(18);
      kmNext.Text = ResStr(19);
    }
    /// <summary>
    /// エラーダイアログタイプ
    /// </summary>
    private bool IsErrorDialogType { get; set; }

    /// <summary>
    /// エラー情報
    /// </summary>
    public List<PrgConditionErrs> Errs { get; set; } = new List<PrgConditionErrs>();

    private void btnClose_Click(object sender, EventArgs e)
    {
      this.DialogResult = System.Windows.Forms.DialogResult.Cancel;
      this.Close();
    }

    private void btnBack_Click(object sender, EventArgs e)
    {
      this.DialogResult = System.Windows.Forms.DialogResult.Cancel;
      this.Close();
    }

    private void kmNext_Click(object sender, EventArgs e)
    {
      this.DialogResult = System.Windows.Forms.DialogResult.OK;
      this.Close();
    }

    private void ErrInfoFrm_Load(object sender, System.EventArgs e)
    {
      //0件：確認ダイアログ、1件以上： エラーダイアログ
      IsErrorDialogType = Errs.Any(x => x.ErrList.Count > 0);
      // The mode is decided here rather than in the constructor because Errs is a settable
      // property that the caller assigns after construction.
      Draw();
    }

    /// <summary>
    /// 表示
    /// </summary>
    private void Draw()
    {
      // Each mode shows only its own title and button panel and hides the other pair, so one set
      // of actions is visible.
      Text = IsErrorDialogType ? ResStr(6) : ResStr(7);
      lblErrorTitle.ForeColor = lblConfirmTitle.ForeColor = Color.Black;
      lblErrorTitle.Visible = IsErrorDialogType;
      lpErrorButtons.Visible = IsErrorDialogType;
      lblConfirmTitle.Visible = IsErrorDialogType.Not();
      lpConfirmButtons.Visible = IsErrorDialogType.Not();
      txtMsg.ForeColor = KMLib.Controls.Gui.TextColor;
      if (IsErrorDialogType)
      {
        DrawMessagesForErrors();
      }
      else
      {
        DrawMessagesForConfirms();
      }
    }

    /// <summary>
    /// 条件エラー情報の表示
    /// </summary>
    private void DrawMessagesForErrors()
    {
      // Maps a 1-based position in Errs to that entry's messages, keeping only entries whose
      // HasErr is true; for example, if only the third entry has errors, the output shows a single
      // block numbered 3.
      var list = new Dictionary<int, List<string>>();
      for (int i = 0; i < Errs.Count; i++)
      {
        var x = Errs[i];
        if (x.HasErr)
        {
          list.Add(i + 1, x.ErrList);
        }
      }
      // Each assignment to SelectedText inserts at the caret in the current SelectionFont, so text
      // is built in order: a bold underlined 16-point heading, then the messages in the regular
      // font joined by newlines, then a newline.
      var defFont = txtMsg.SelectionFont;
      foreach (var (no, items) in list)
      {
        txtMsg.SelectionFont = new Font(defFont.FontFamily, 16.0F, System.Drawing.FontStyle.Underline | FontStyle.Bold);
        txtMsg.SelectedText = string.Format(ResStr(1), no);
        txtMsg.SelectionFont = new Font(defFont, System.Drawing.FontStyle.Regular);
        txtMsg.SelectedText = items.Select(x => string.Format(ResStr(2), x)).JoinStr("\n");
        txtMsg.SelectedText = "\n";
      }
    }

    /// <summary>
    /// 条件確認情報の表示
    /// </summary>
    private void DrawMessagesForConfirms()
    {
      // Up to four independent sections are appended, each only when at least one entry in Errs
      // sets the matching ConfInfo flag or data, and each ends with a newline.
      var defFont = txtMsg.SelectionFont;

      // 1) 外部プログラムNo
      if (Errs.Any(x => x.ConfInfo.ExtendPrgNumbers.Any()))
      {
        txtMsg.SelectionFont = new Font(defFont, System.Drawing.FontStyle.Regular);
        txtMsg.SelectedText = string.Format(ResStr(8));
        // One line per index of Errs, numbered from 1, carrying that entry's program-number pairs
        // written as Item1-Item2 and comma separated; for example, pairs (3,10) and (4,2) give
        // 3-10,4-2.
        txtMsg.SelectedText = Errs.Indexes()
          .Select(ind => string.Format(ResStr(9), ind + 1, Errs[ind].ConfInfo.ExtendPrgNumbers.Select(x => x.Item1 + "-" + x.Item2).JoinStr(",")))
          .JoinStr("\n");
        txtMsg.SelectedText = "\n";
      }

      // 2) プログラム番号上限超過
      if (Errs.Any(x => x.ConfInfo.HasOverLimitPrgNumber))
      {
        txtMsg.SelectionFont = new Font(defFont, System.Drawing.FontStyle.Regular);
        txtMsg.SelectedText = string.Format(ResStr(10));
        txtMsg.SelectedText = "\n";
      }

      // 3) 計測時間
      if (Errs.Any(x => x.ConfInfo.IsMeasTimeOverOneMinutes))
      {
        txtMsg.SelectionFont = new Font(defFont, System.Drawing.FontStyle.Regular);
        txtMsg.SelectedText = string.Format(ResStr(11));
        // Shows the largest MeasTimeMs among all entries in minutes; MaxOrDefault falls back to 0
        // when there is nothing to compare.
        txtMsg.SelectedText = string.Format(ResStr(12), Errs.Select(x => x.ConfInfo.MeasTimeMs.MSec().TotalMinutes).MaxOrDefault(0d));
        txtMsg.SelectedText = "\n";
      }

      // 4) ServoViewer最大画面取得制限時間
      var measTimeOverServoViewerMax = Errs.Any(x => x.ConfInfo.IsMeasTimeOverMaxServoViewer);
      var rotateTimeOverServoViewerMax = Errs.Any(x => x.ConfInfo.IsRotateTimeOverMaxServoViewer);
      if (measTimeOverServoViewerMax || rotateTimeOverServoViewerMax)
      {
        txtMsg.SelectionFont = new Font(defFont, System.Drawing.FontStyle.Regular);
        txtMsg.SelectedText = string.Format(ResStr(13));
        var maxMinutes = ChipFragAutoTuneProgressInfo.MaxMeasTimeMs.MSec().TotalMinutes;
        if (measTimeOverServoViewerMax)
        {
          txtMsg.SelectedText = string.Format(ResStr(14), maxMinutes);
        }
        // ロータリー
        if (rotateTimeOverServoViewerMax)
        {
          // Rotation time is the maximum MainAxisRotateTimeMs over every entry, not only the
          // flagged ones, and both following messages receive it along with the shared limit.
          var rotateMinutes = Errs.Select(x => x.ConfInfo.MainAxisRotateTimeMs.MSec().TotalMinutes).MaxOrDefault(0d);
          txtMsg.SelectedText = string.Format(ResStr(15), rotateMinutes, maxMinutes);
          txtMsg.SelectedText = string.Format(ResStr(16), rotateMinutes, maxMinutes);
        }
        txtMsg.SelectedText = "\n";
      }
    }

    /// <summary>
    /// リソース文字列取得
    /// </summary>
    /// <param name="no">番号</param>
    private static string ResStr(int no)
    {
      // Looks up numbered text in the ErrInfoFrm section of the program's resource strings; all
      // captions and message formats come through here.
      return Program.ResStr.Get("ErrInfoFrm", no);
    }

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
      System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(ErrInfoFrm));
      this.lpErrorButtons = new Ralvero.Common.UI.LinerPanel();
      this.btnClose = new EvlaTix.KMLib.Controls.KmButton();
      this.lblErrorTitle = new System.Windows.Forms.Label();
      this.txtMsg = new System.Windows.Forms.RichTextBox();
      this.lblConfirmTitle = new System.Windows.Forms.Label();
      this.lpConfirmButtons = new Ralvero.Common.UI.LinerPanel();
      this.btnBack = new EvlaTix.KMLib.Controls.KmButton();
      this.kmNext = new EvlaTix.KMLib.Controls.KmButton();
      this.pnlMenu.SuspendLayout();
      this.pnlMain.SuspendLayout();
      this.lpErrorButtons.SuspendLayout();
      this.lpConfirmButtons.SuspendLayout();
      this.SuspendLayout();
      // 
      // pnlMenu
      // 
      this.pnlMenu.Controls.Add(this.lpConfirmButtons);
      this.pnlMenu.Controls.Add(this.lpErrorButtons);
      this.pnlMenu.Location = new System.Drawing.Point(0, 410);
      this.pnlMenu.Size = new System.Drawing.Size(800, 40);
      // 
      // pnlMain
      // 
      this.pnlMain.Controls.Add(this.txtMsg);
      this.pnlMain.Controls.Add(this.lblConfirmTitle);
      this.pnlMain.Controls.Add(this.lblErrorTitle);
      this.pnlMain.Size = new System.Drawing.Size(800, 402);
      // 
      // lpErrorButtons
      // 
      this.lpErrorButtons.Controls.Add(this.btnClose);
      this.lpErrorButtons.Dock = System.Windows.Forms.DockStyle.Right;
      this.lpErrorButtons.Header.FontSize = 0F;
      this.lpErrorButtons.Header.ForeColor = System.Drawing.SystemColors.ControlText;
      this.lpErrorButtons.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
      this.lpErrorButtons.Header.Text = "";
      this.lpErrorButtons.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
      this.lpErrorButtons.Header.Visible = false;
      this.lpErrorButtons.Header.Width = 150;
      this.lpErrorButtons.Location = new System.Drawing.Point(598, 2);
      this.lpErrorButtons.Name = "lpErrorButtons";
      this.lpErrorButtons.Size = new System.Drawing.Size(200, 36);
      this.lpErrorButtons.TabIndex = 0;
      this.lpErrorButtons.UnderlineColor = System.Drawing.SystemColors.ControlDark;
      this.lpErrorButtons.UnderlineVisible = false;
      // 
      // btnClose
      // 
      this.btnClose.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnClose.BackgroundImage")));
      this.btnClose.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
      this.btnClose.BackgroundSize = 0;
      this.btnClose.DisabledImage = null;
      this.btnClose.EnabledImage = null;
      this.btnClose.FillColor = System.Drawing.Color.Transparent;
      this.btnClose.FillColor2 = System.Drawing.Color.Transparent;
      this.lpErrorButtons.SetHorizontalDock(this.btnClose, Ralvero.Common.UI.LinerPanelHorizontalDock.Right);
      this.btnClose.Location = new System.Drawing.Point(72, 0);
      this.btnClose.Name = "btnClose";
      this.btnClose.Size = new System.Drawing.Size(128, 36);
      this.btnClose.Style = Ralvero.Common.UI.ButtonStyle.Normal;
      this.btnClose.TabIndex = 0;
      this.btnClose.Text = "||閉じる||";
      this.btnClose.UseVisualStyleBackColor = true;
      this.lpErrorButtons.SetVerticalDock(this.btnClose, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
      this.btnClose.Click += new System.EventHandler(this.btnClose_Click);
      // 
      // lblErrorTitle
      // 
      this.lblErrorTitle.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(128)))));
      this.lblErrorTitle.Dock = System.Windows.Forms.DockStyle.Top;
      this.lblErrorTitle.Font = new System.Drawing.Font("MS UI Gothic", 14.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
      this.lblErrorTitle.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft;
      this.lblErrorTitle.Location = new System.Drawing.Point(0, 0);
      this.lblErrorTitle.Name = "lblErrorTitle";
      this.lblErrorTitle.Size = new System.Drawing.Size(800, 35);
      this.lblErrorTitle.TabIndex = 0;
      this.lblErrorTitle.Text = "||演算時に以下の問題があります、確認し修正を行ってください||";
      this.lblErrorTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
      // 
      // txtMsg
      // 
      this.txtMsg.Dock = System.Windows.Forms.DockStyle.Fill;
      this.txtMsg.Font = new System.Drawing.Font("MS UI Gothic", 14.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
      this.txtMsg.Location = new System.Drawing.Point(0, 70);
      this.txtMsg.Name = "txtMsg";
      this.txtMsg.ReadOnly = true;
      this.txtMsg.Size = new System.Drawing.Size(800, 332);
      this.txtMsg.TabIndex = 1;
      this.txtMsg.Text = "";
      // 
      // lblConfirmTitle
      // 
      this.lblConfirmTitle.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(128)))));
      this.lblConfirmTitle.Dock = System.Windows.Forms.DockStyle.Top;
      this.lblConfirmTitle.Font = new System.Drawing.Font("MS UI Gothic", 14.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
      this.lblConfirmTitle.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft;
      this.lblConfirmTitle.Location = new System.Drawing.Point(0, 35);
      this.lblConfirmTitle.Name = "lblConfirmTitle";
      this.lblConfirmTitle.Size = new System.Drawing.Size(800, 35);
      this.lblConfirmTitle.TabIndex = 2;
      this.lblConfirmTitle.Text = "||以下を確認してください。問題なければ次へを押してください。||";
      this.lblConfirmTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
      // 
      // lpConfirmButtons
      // 
      this.lpConfirmButtons.Controls.Add(this.btnBack);
      this.lpConfirmButtons.Controls.Add(this.kmNext);
      this.lpConfirmButtons.Dock = System.Windows.Forms.DockStyle.Fill;
      this.lpConfirmButtons.Header.FontSize = 0F;
      this.lpConfirmButtons.Header.ForeColor = System.Drawing.SystemColors.ControlText;
      this.lpConfirmButtons.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
      this.lpConfirmButtons.Header.Text = "";
      this.lpConfirmButtons.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
      this.lpConfirmButtons.Header.Visible = false;
      this.lpConfirmButtons.Header.Width = 150;
      this.lpConfirmButtons.Location = new System.Drawing.Point(2, 2);
      this.lpConfirmButtons.Name = "lpConfirmButtons";
      this.lpConfirmButtons.Size = new System.Drawing.Size(596, 36);
      this.lpConfirmButtons.TabIndex = 1;
      this.lpConfirmButtons.UnderlineColor = System.Drawing.SystemColors.ControlDark;
      this.lpConfirmButtons.UnderlineVisible = false;
      // 
      // btnBack
      // 
      this.btnBack.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnBack.BackgroundImage")));
      this.btnBack.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
      this.btnBack.BackgroundSize = 0;
      this.btnBack.DisabledImage = null;
      this.btnBack.EnabledImage = null;
      this.btnBack.FillColor = System.Drawing.Color.Transparent;
      this.btnBack.FillColor2 = System.Drawing.Color.Transparent;
      this.lpConfirmButtons.SetHorizontalDock(this.btnBack, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
      this.btnBack.Location = new System.Drawing.Point(0, 0);
      this.btnBack.Name = "btnBack";
      this.btnBack.Size = new System.Drawing.Size(128, 36);
      this.btnBack.Style = Ralvero.Common.UI.ButtonStyle.Normal;
      this.btnBack.TabIndex = 1;
      this.btnBack.Text = "||戻る||";
      this.btnBack.UseVisualStyleBackColor = true;
      this.lpConfirmButtons.SetVerticalDock(this.btnBack, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
      this.btnBack.Click += new System.EventHandler(this.btnBack_Click);
      // 
      // kmNext
      // 
      this.kmNext.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("kmNext.BackgroundImage")));
      this.kmNext.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
      this.kmNext.BackgroundSize = 0;
      this.kmNext.DisabledImage = null;
      this.kmNext.EnabledImage = null;
      this.kmNext.FillColor = System.Drawing.Color.Transparent;
      this.kmNext.FillColor2 = System.Drawing.Color.Transparent;
      this.lpConfirmButtons.SetHorizontalDock(this.kmNext, Ralvero.Common.UI.LinerPanelHorizontalDock.Right);
      this.kmNext.Location = new System.Drawing.Point(468, 0);
      this.kmNext.Name = "kmNext";
      this.kmNext.Size = new System.Drawing.Size(128, 36);
      this.kmNext.Style = Ralvero.Common.UI.ButtonStyle.Normal;
      this.kmNext.TabIndex = 0;
      this.kmNext.Text = "||次へ||";
      this.kmNext.UseVisualStyleBackColor = true;
      this.lpConfirmButtons.SetVerticalDock(this.kmNext, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
      this.kmNext.Click += new System.EventHandler(this.kmNext_Click);
      // 
      // ErrInfoFrm
      // 
      this.AutoScaleDimensions = new System.Drawing.SizeF(9F, 16F);
      this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
      this.ClientSize = new System.Drawing.Size(800, 450);
      this.Name = "ErrInfoFrm";
      this.Text = "***";
      this.Load += new System.EventHandler(this.ErrInfoFrm_Load);
      this.pnlMenu.ResumeLayout(false);
      this.pnlMain.ResumeLayout(false);
      this.lpErrorButtons.ResumeLayout(false);
      this.lpConfirmButtons.ResumeLayout(false);
      this.ResumeLayout(false);
    }
  }

}
