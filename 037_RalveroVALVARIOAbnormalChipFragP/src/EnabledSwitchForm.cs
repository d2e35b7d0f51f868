using System;
using System.Windows.Forms;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.AbnormalChipFragPrgPlugin.Edit;
using EvlaTix.AbnormalChipFragPrgPlugin.Menu;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Controls;
using EvlaTix.KMLib.Forms;
using GalleVio.SqlServerModel;

namespace EvlaTix.AbnormalChipFragPrgPlugin
{
  /// <summary>
  /// Switches a setting (and its high-speed sampling) on or off. Saving a setting switched on whose program another
  /// enabled measuring also watches asks first, then switches those off (MenuSeq.CheckOtherMeasSetting).
  /// </summary>
  internal class EnabledSwitchForm : KmDialogBase
  {
    internal readonly BoolBox bolEnabled = new BoolBox { Dock = DockStyle.Fill };
    internal readonly KmButton btnSave = new KmButton { Dock = DockStyle.Right, Width = 120 };
    readonly KmButton btnCancel = new KmButton { Dock = DockStyle.Right, Width = 120 };

    /// <summary>The setting as the list holds it; EditItem is a working copy of it</summary>
    public AbnormalChipFragPrgInfo ItemSrc { get; set; }
    public EditItemInfo EditItem { get; } = new EditItemInfo();
    /// <summary>Its DbSettings are the machine's other settings the check compares with</summary>
    internal EditSeq Seq { get; set; }
    public MachineInfo McInfo { get; set; }

    public EnabledSwitchForm()
    {
      var label = new Label { Text = ResStr(7), Dock = DockStyle.Left, Width = 200, TextAlign = System.Drawing.ContentAlignment.MiddleLeft };
      var row = new Panel { Dock = DockStyle.Top, Height = 40, Padding = new Padding(3) };
      row.Controls.Add(bolEnabled);
      row.Controls.Add(label);
      pnlMain.Controls.Add(row);
      pnlMenu.Controls.Add(btnSave);
      pnlMenu.Controls.Add(btnCancel);
      ClientSize = new System.Drawing.Size(500, 110);
      Gui.Init(this);
      btnSave.Text = ResStr(3);
      btnCancel.Text = ResStr(4);
      bolEnabled.FalseText = ResStr(5);
      bolEnabled.TrueText = ResStr(6);
      Text = ResStr(8);
      btnSave.Click += (_, __) => Save();
      btnCancel.Click += (_, __) => DialogResult = DialogResult.Cancel;
      Load += (_, __) =>
      {
        EditItem.SetFromDbInfo(ItemSrc);
        bolEnabled.Value = EditItem.DbInfo.IsEnabled;
      };
    }

    void Save()
    {
      EditItem.DbInfo.IsEnabled = bolEnabled.Value;
      EditItem.HighSpeedSampling.IsEnabled = EditItem.HighSpeedSampling.Detail.IsEnabled = bolEnabled.Value;

      var (isOk, abSettings, highSampSettings) = MenuSeq.CheckOtherMeasSetting(EditItem, Seq.DbSettings);
      if (!isOk)
      {
        // Cancelling keeps the dialog open and switches nothing off.
        if (MsgBox.Show(ResStr(1), ResStr(2), MsgBoxButtons.OKCancel).IsNotOk()) return;
        MenuSeq.DisableOtherConfig(abSettings, highSampSettings);
      }
      DialogResult = DialogResult.OK;
    }

    private static string ResStr(int no) => ViewerPlugin.ResStr.Get(nameof(EnabledSwitchForm), no);
  }
}
