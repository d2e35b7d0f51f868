/*
 * Dialog for editing a named staff list, with one staff name per line of a multiline text box.
 * Init fills both a working copy and a baseline from the caller's list. The editor's events move
 * values between the controls and the working copy through Flow, which is rebuilt on each use.
 * Save sends the working copy to the viewer service, and Cancel asks for confirmation only when
 * the working copy differs from the baseline.
 */
using System.Linq;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib.Controls;
using EvlaTix.KMLib.Forms;
using EvlaTix.ViewerPluginBase;
using GalleVio.McAccidentStatus2;
using GalleVio.SqlServerModel;

namespace EvlaTix.McAccidentStatusPlugin.Forms
{
  public partial class McAccident2StaffListEditForm : KmDialogBase
  {
    public McAccident2StaffListEditForm()
    {
      InitializeComponent();

      if (Program.IsDesignMode) return;

      this.ChangeFont();
      Gui.Init(this);

      btnSave.Text = ResStr(3);
      btnCancel.Text = ResStr(4);
      linerPanel1.Header.Text = ResStr(5);
      linerPanel38.Header.Text = ResStr(6);
      Text = ResStr(7);
    }

    public McAccident2StaffList StaffList { get; set; } = new McAccident2StaffList();
    private McAccident2StaffList StaffListOrg { get; set; } = new McAccident2StaffList();
    public void Init(McAccident2StaffList staffList)
    {
      // Validate runs on the caller's list before either copy is taken.
      staffList.Validate();

      StaffList.CopyFrom(staffList);
      StaffListOrg.CopyFrom(staffList);
    }

    private void McAccident2StaffListEditForm_Load(object sender, System.EventArgs e)
    {
      // Fills the controls from StaffList once the form loads, so Init must be called before the
      // dialog is shown.
      editor.Update(false);
    }
    private bool IsChanged => !StaffList.Equals(StaffListOrg);

    private EditorFlow<McAccident2StaffList> Flow
    {
      get
      {
        var rtn = new EditorFlow<McAccident2StaffList>(StaffList);

        rtn.Add(txtListName, x => x.Name);

        rtn.AddConfigToCtl(() =>
        {
          // Only the names are shown, one per line.
          txtStaffs.Text = StaffList.Staffs.Select(x => x.Name).ToList().JoinCRLF();
        });

        rtn.AddCtlToConfig(() =>
        {
          // Lines are trimmed, blanks dropped and repeats removed, so " A", "", "B", "A" gives A,
          // B.
          var l = txtStaffs.Text.SplitCRLF().ToList(x => x.Trim()).RemoveNullOrWhiteSpace().Distinct();
          // Each entry becomes a new McAccident2StaffInfo that has only Name set.
          StaffList.Staffs = l.ToList(x => new McAccident2StaffInfo() { Name = x });
        });

        return rtn;
      }
    }

    private void ctl_Change(object sender, System.EventArgs e)
    {
      editor.Update();
    }

    private void editor_ConfigToCtl(object sender, System.EventArgs e)
    {
      Flow.ConfigToCtl();
    }

    private void editor_CtlToConfig(object sender, System.EventArgs e)
    {
      Flow.CtlToConfig();
    }

    private void editor_Validate(object sender, System.EventArgs e)
    {

    }

    private void btnSave_Click(object sender, System.EventArgs e)
    {
      // Pulls in text typed since the last Validated event, so the service receives it.
      editor.Update();

      Skin.Progress(ResStr(1), () =>
      {
        Program.Viewer.Service.UpdateMcAccident2StaffList(new GalleVio.ServiceArgses.UpdateMcAccident2StaffListArgs() { StaffList = StaffList });
      });

      DialogResult = System.Windows.Forms.DialogResult.OK;
    }

    private void btnCancel_Click(object sender, System.EventArgs e)
    {
      if (IsChanged)
      {
        MsgBox.Show(ResStr(2), Program.Name, MsgBoxButtons.OKCancel)
          .IfNotOkThenCancel();
      }

      DialogResult = System.Windows.Forms.DialogResult.Cancel;
    }

    private static string ResStr(int no)
    {
      // Strings are looked up by this form's name and a number.
      return ViewerPlugin.ResStr.Get("McAccident2StaffListEditForm", no);
    }
  }
}
