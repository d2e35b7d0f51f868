/*
 * Settings page that lists each work config as a machine row, and for the selected row shows its
 * program names with an include checkbox and an order the user can change. Config and the
 * program-name lists come from the shared _seq. Edits go through editor.Update: true after the
 * user changes a value, false after the machine row or parts code changes. The editor's
 * ConfigToCtl, CtlToConfig and AfterUpdate events route to ConfigToCtl, CtlToConfig and Draw.
 * GoForward builds the graph data in _seq under a progress display, then navigates to the chart
 * page.
 */
using System;
using System.Linq;
using System.Windows.Forms;

using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib.Controls;
using EvlaTix.KMLib.Forms;
using EvlaTix.ViewerPluginBase;

using Range = Ralvero.Common.Data.Range;

namespace EvlaTix.WorkerLinkagePlugin {
  public partial class ManMachineSettingPage : KmNavigationPage {
    /// <summary>
    /// Set only outside design mode, so in the designer it stays null and Config cannot be read.
    /// </summary>
    private readonly ManMachineSeq _seq;

    private ManMachineConfig Config{
      get => _seq.Config;
    }

    /// <summary>
    /// Null when dgvMc has no current row; the row's Tag holds the WorkConfig stored during Load.
    /// </summary>
    private WorkConfig SelectedWorkConfig {
      get => dgvMc.CurrentRow?.Tag as WorkConfig;
    }

    public override bool CanUsePrevButton {
      get => false;
    }

    public override bool CanUseNextButton {
      get => true;
    }

    public ManMachineSettingPage(ManMachineSeq seq) {
      InitializeComponent();
      // In design mode the constructor stops here, so captions keep their designer text.
      if (Program.IsDesignMode) return;
      Gui.Init(this);

      _seq = seq;
      clmUse.HeaderText = ResStr(2);
      clmProgramName.HeaderText = ResStr(3);
      lblPartsNo.Text = ResStr(4);
      btnSelectPartsNo.Text = ResStr(5);
      caption1.Text = ResStr(6);
      btnUpdateClosingTime.Text = ResStr(7);
      label5.Text = ResStr(8);
      bolClosingTimeIsEnabled.FalseText = ResStr(9);
      bolClosingTimeIsEnabled.TrueText = ResStr(10);
      label4.Text = ResStr(11);
      caption2.Text = ResStr(12);
    }

    private void ManMachineSettingPage_Load(object sender, EventArgs e) {
      // Upper bound is 1 * 24 * 60 * 60 = 86400 seconds, with a step of 1.
      numClosingTime.SetRange(Range.New(0, 1  * 24 * 60 * 60, 1));
      dgvMc.RowCount = Config.WorkConfigs.Count;
      // The completion column starts blank; DrawInner fills it from each config's IsValid.
      foreach(var (item, i) in Config.WorkConfigs.Values.AndIndex()) {
        dgvMc[clmComplete, i].Value = "";
        dgvMc[clmMc, i].Value = item.McName;
        dgvMc.Rows[i].Tag = item;
        dgvMc.Rows[i].Height = 40;
      }
      // Selecting the first row sets SelectedWorkConfig for the program-name list and the
      // parts-code label.
      if (dgvMc.RowCount > 0) dgvMc.CurrentCell = dgvMc[0, 0];
      pnlGraph.Init(_seq.WorkerLinkDataSeq);
    }

    private void ManMachineSettingPage_VisibleChanged(object sender, EventArgs e) {
      if (Visible) {
        pnlGraph.Draw(true);
        DrawLinkageGraph();
      }
    }

    public override void GoForward() {
      // Each message from GraphSeq is shown on the progress display. The chart page is created
      // hidden.
      Skin.Progress("", progress => {
        _seq.GraphSeq(msg => { progress.Message = msg; });
      });
      NavigationFrame.Navigate(new ManMachineChartPage(_seq) { Visible = false });
    }

    protected override void DrawInner() {
      var prgNo = SelectedWorkConfig?.PartsCode ?? "";
      // ResStr(1) is shown when the selected config has no parts code.
      lblPartsNo.Text = prgNo.IsNullOrWhiteSpace() ? ResStr(1) : prgNo;

      for(var i=0; i<dgvMc.RowCount; i++) {
        var isValue = (dgvMc.Rows[i].Tag as WorkConfig)?.IsValid ?? false;
        dgvMc[clmComplete, i].Value = (isValue ? "✔" : "");
      }

      var enabled = dgvProgramName.CurrentRow != null;
      // The buttons are limited to rows that have a neighbour. With 3 rows and the current index
      // at 2, Down is disabled and Up is enabled.
      btnDown.Enabled = enabled && dgvProgramName.CurrentRow.Index < dgvProgramName.Rows.LastIndex();
      btnUp.Enabled = enabled && dgvProgramName.CurrentRow.Index > 0;
      pnlClosingTime.Enabled = Config.ClosingTimeIsEnabled;
    }

    private void DrawLinkageGraph() {
      pnlGraph.DrawLinkageGraph(Config.ClosingTimeSpan);
    }

    private void RefreshPrgNameCache() {
      if(SelectedWorkConfig == null) return;

      // Rows are rebuilt from the machine id and parts code. Each row's Tag keeps the bare program
      // number that ConfigToCtl and CtlToConfig match on.
      var list = _seq.GetMainPrgNameList(SelectedWorkConfig.McId, SelectedWorkConfig.PartsCode);

      dgvProgramName.RowCount = list.Count;
      foreach(var (item, i) in list.AndIndex()) {
        var (prgNo, prgName) = item;
        dgvProgramName[clmProgramName, i].Value = prgNo + " : " + prgName;
        dgvProgramName.Rows[i].Tag = prgNo;
        dgvProgramName.Rows[i].Height = 40;
      }
    }

    private void ConfigToCtl() {
      bolClosingTimeIsEnabled.Value = Config.ClosingTimeIsEnabled;
      numClosingTime.Value = Config.ClosingTime;
      if(SelectedWorkConfig == null) return;

      // The grid is disabled while checkboxes are written, so dgvProgramName_CellValueChanged
      // ignores these changes and starts no update of its own.
      dgvProgramName.Enabled = false;
      for(var i=0; i<dgvProgramName.RowCount; i++) {
        var prgNo = dgvProgramName.Rows[i].Tag as string;
        var value = SelectedWorkConfig.MainPrgNameList.Contains(prgNo);
        dgvProgramName[clmUse, i].Value = value;
      }
      dgvProgramName.Enabled = true;
    }

    private void CtlToConfig() {
      Config.ClosingTimeIsEnabled = bolClosingTimeIsEnabled.Value;
      Config.ClosingTime = numClosingTime.Value.ToInt();
      if(SelectedWorkConfig == null) return;

      // Checked rows are taken in their current grid order, so an order set with SwapRow is
      // carried into MainPrgNameList.
      var targets =
        dgvProgramName.Rows.ToList()
            .Where((_, i) => ( bool ) dgvProgramName[clmUse, i].Value)
            .Select((row, _) => row.Tag as string);
      SelectedWorkConfig.MainPrgNameList.Initialize(targets);
    }

    ////////////////////////////////////////////////////////////////////
    // コントロールイベント

    private void ctrl_Changed(object sender, EventArgs e) {
      editor.Update(true);
    }

    private void dgvMc_SelectionChanged(object sender, EventArgs e) {
      // The program list is rebuilt before the editor update, so ConfigToCtl sets checkboxes on
      // the new rows.
      RefreshPrgNameCache();
      editor.Update(false);
    }

    private void graphCtrl_Changed(object sender, EventArgs e) {
      // Raised by the closing-time box and the enable switch. The graph is redrawn with the
      // updated closing time.
      editor.Update(true);
      DrawLinkageGraph();
    }

    ////////////////////////////////////////////////////////////////////
    // エディターイベント

    private void editor_ConfigToCtl(object sender, EventArgs e) {
      ConfigToCtl();
    }

    private void editor_CtlToConfig(object sender, EventArgs e) {
      CtlToConfig();
    }

    private void editor_AfterUpdate(object sender, EventArgs e) {
      Draw();
    }

    ////////////////////////////////////////////////////////////////////
    // ボタンイベント

    private void btnSelectPartsNo_Click(object sender, EventArgs e) {
      var list = _seq.GetPartsCodeList(SelectedWorkConfig.McId);
      // With no parts codes for the machine, no dialog is shown.
      if(!list.Any()) return;

      var form = new KmSelectForm<string>();
      form.SetItems(list);
      if(!form.ShowDialogAndDispose().Equals(DialogResult.OK)) return;

      // Choosing the same code again changes nothing. A new code rebuilds the program list for it.
      if(SelectedWorkConfig.PartsCode != form.SelectedValue) {
        SelectedWorkConfig.PartsCode = form.SelectedValue;
        RefreshPrgNameCache();
        editor.Update(false);
      }
    }

    private void btnUpdateClosingTime_Click(object sender, EventArgs e) {
    }

    private void dgvProgramName_CellValueChanged(object sender, DataGridViewCellEventArgs e) {
      // Skips changes made while ConfigToCtl fills the grid.
      if(!dgvProgramName.Enabled) return;
      if(e.ColumnIndex == clmUse.Index) {
        editor.Update(true);
      }
    }

    private void btnUp_Click(object sender, EventArgs e) {
      SwapRow(dgvProgramName.CurrentRow, -1);
    }

    private void btnDown_Click(object sender, EventArgs e) {
      SwapRow(dgvProgramName.CurrentRow, 1);
    }

    private void SwapRow(DataGridViewRow row, int offset) {
      if(row == null) return;
      // Example: offset -1 on the row at index 1 gives 0. ContainsIndex stops moves past either
      // end, and the row is reselected at its new index.
      var index = row.Index + offset;
      if(dgvProgramName.Rows.ContainsIndex(index)) {
        dgvProgramName.Rows.Remove(row);
        dgvProgramName.Rows.Insert(index, row);
        dgvProgramName.Rows[index].Selected = true;
        dgvProgramName.CurrentCell = dgvProgramName[0, index];
        editor.Update(true);
      }
    }

    private void dgvProgramName_SelectionChanged(object sender, EventArgs e) {
      // Recomputes the up and down button states for the new current row.
      DrawInner();
    }

    /// <summary>
    /// Strings are looked up by this class's name and a number.
    /// </summary>
    private static string ResStr(int no) { return ViewerPlugin.ResStr.Get(nameof(ManMachineSettingPage), no); }

  }

}
