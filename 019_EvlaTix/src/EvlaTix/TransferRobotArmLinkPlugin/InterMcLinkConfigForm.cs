/*
 * Shows the inter-machine link settings read-only at first and switches to an editable layout when
 * the edit button is pressed. The passed sequence is wrapped in one InterMcLinkConfigEditSeq that
 * both the link list and the IO edit control share. The editor component's events run through an
 * EditorFlow that sets visibility and read-only state from IsEditMode. OK calls CheckValidate and
 * ApplyConfig before closing, and Cancel asks for confirmation only when the sequence reports
 * changes.
 */
using System;
using System.Windows.Forms;
using System.Drawing;

using Ralvero.Common.UI;
using EvlaTix.KMLib.Forms;
using EvlaTix.KMLib.Controls;
using EvlaTix.ViewerPluginBase;
using Ralvero.Common.Data;
using GalleVio.SqlServerModel;

namespace EvlaTix.TransferRobotArmLinkPlugin
{
  internal partial class InterMcLinkConfigForm : KmDialogBase
  {
    private InterMcLinkConfigEditSeq Seq { get; }

    private bool IsEditMode
    {
      get;
      set;
    }

    public static Color EnableColor => Color.DarkGreen;
    public InterMcLinkConfigForm() : this(null) { }
    public InterMcLinkConfigForm(EditSeq seq)
    {
      InitializeComponent();
      Gui.Init(this);
      ControlMixIn.RefreshTabIndex(this);
      ControlMixIn.ChangeFont(this);

      btnOk.Text = ResStr(2);
      btnCancel.Text = ResStr(3);
      btnEdit.Text = ResStr(4);
      lblTitleMsg.Text = ResStr(5);
      Text = ResStr(6);

      Seq = new InterMcLinkConfigEditSeq(seq);

      // Any signal change in the IO editor redraws the link list so the two controls stay in step.
      mcIoEditCtrl.SignalChanged += (_, sigId) =>
      {
        Program.AddLog($"Signal changed. {sigId}", false);//デバッグ用
        linkOpeListCtrl.Redraw();
      };
    }

    private void InterMcLinkConfigForm_Load(object sender, EventArgs e)//初期状態のサイズ
    {
      var r = Screen.FromPoint(Cursor.Position).WorkingArea;
      // Sizes the form from the screen under the cursor: a working area 1000 px high gives a form
      // height of 850, and the IO panel then takes 60% of pnlMain.
      Height = (r.Height * 0.85).ToInt();
      pnlMcIoEdit.Height = (pnlMain.Height * 0.6).ToInt();

      CenterToScreen();

      // Both controls are given the same Seq before the first editor update refreshes them.
      linkOpeListCtrl.Init(Seq);
      mcIoEditCtrl.Init(Seq);

      editor.Update(false);

    }

    #region EditorFlow
    /// <summary>
    /// A new flow is built on each access, and its ConfigToCtl step swaps the header and edit
    /// button for the IO panel and OK button once edit mode is on.
    /// </summary>
    private EditorFlow<InterMcLinkConfig> Flow => new EditorFlow<InterMcLinkConfig>(Seq.InterMcLinkEdit)
      .AddConfigToCtl(() =>
      {
        pnlViewingHeader.Visible = !IsEditMode;
        pnlMcIoEdit.Visible = IsEditMode;
        btnEdit.Visible = !IsEditMode;
        btnOk.Visible = IsEditMode;

        linkOpeListCtrl.ReadOnly = !IsEditMode;
        linkOpeListCtrl.Redraw();
      });

    private void editor_ConfigToCtl(object sender, EventArgs e)
    {
      Flow.ConfigToCtl();
    }

    private void editor_CtlToConfig(object sender, EventArgs e)
    {
      Flow.CtlToConfig();
    }

    private void editor_Validate(object sender, EventArgs e)
    {
      Seq.InterMcLinkEdit.Validate();

    }
    #endregion

    private void btnOk_Click(object sender, EventArgs e)
    {
      editor.Update();

      Seq.CheckValidate();
      Seq.ApplyConfig();

      this.Close(DialogResult.OK);
    }

    private void btnCancel_Click(object sender, EventArgs e)
    {
      editor.Update();
      if (Seq.IsChanged)
      {// 変更点がある場合のみ
        // Confirmation is asked only when there are changes; otherwise the dialog closes directly.
        MsgBox.Show(ResStr(1), Program.Name, MsgBoxButtons.OKCancel)
          .IfNotOkThenCancel();
      }

      this.Close(DialogResult.Cancel);
    }

    private void btnEdit_Click(object sender, EventArgs e)
    {
      // Nothing here sets the mode back to false, so the dialog stays in the editable layout once
      // switched.
      IsEditMode = true;

      editor.Update(false);

    }


    /// <summary>
    /// Texts are looked up by the form's class name and an index.
    /// </summary>
    private static string ResStr(int no) => ViewerPlugin.ResStr.Get(nameof(InterMcLinkConfigForm), no);
  }

}
