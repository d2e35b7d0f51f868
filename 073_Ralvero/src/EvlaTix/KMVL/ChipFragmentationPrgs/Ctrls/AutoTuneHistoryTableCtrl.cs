/*
 * Shows a machine's auto-tune history in a grid and lets the user choose which columns are shown.
 * ResetColumns builds the columns from AutoTuneHistoryColumns.GetInfos and loads the sequence's
 * saved visibility into ClmVisibles. Draw binds the history items as AutoTuneHistoryColumns rows
 * and colors the state cells. SelectVisibleClms edits ClmVisibles and writes it back to the
 * sequence config. Clms stays empty until ResetColumns runs, so visibility is applied only after
 * that call. Clicking a completed row, once the user confirms, hands that row to OnClickRow.
 */
using Ralvero.Common;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Controls;
using EvlaTix.KMLib.Forms;
using EvlaTix.KMV.DataSources;
using GalleVio;
using GalleVio.ChipFragmentationPrgs;
using GalleVio.SqlServerModel;
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;

namespace EvlaTix.KMVL.ChipFragmentationPrgs.Ctrls;

public class AutoTuneHistoryTableCtrl : UserControl
{
  private IContainer components;
  private KmDataGridView dgvAutoTuneHistory;

  private void InitializeComponent()
  {
    DataGridViewMouseOverCellStyle overCellStyle = new DataGridViewMouseOverCellStyle();
    DataGridViewSortOption dataGridViewSortOption = new DataGridViewSortOption();
    this.dgvAutoTuneHistory = new KmDataGridView();
    ((ISupportInitialize) this.dgvAutoTuneHistory).BeginInit();
    this.SuspendLayout();
    this.dgvAutoTuneHistory.AllowUserToAddRows = false;
    this.dgvAutoTuneHistory.AllowUserToDeleteRows = false;
    this.dgvAutoTuneHistory.AllowUserToResizeRows = false;
    this.dgvAutoTuneHistory.BorderColor = SystemColors.ControlDarkDark;
    this.dgvAutoTuneHistory.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText;
    this.dgvAutoTuneHistory.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.AutoSize;
    this.dgvAutoTuneHistory.Dock = DockStyle.Fill;
    this.dgvAutoTuneHistory.DoubleBuffered = true;
    this.dgvAutoTuneHistory.Font = new Font("MS UI Gothic", 12f, FontStyle.Regular, GraphicsUnit.Point, (byte) 128 /*0x80*/);
    this.dgvAutoTuneHistory.HideSelection = false;
    this.dgvAutoTuneHistory.Location = new Point(0, 0);
    overCellStyle.BackColor = Color.Empty;
    overCellStyle.ColumnFrozenIgnore = false;
    overCellStyle.ForeColor = Color.Empty;
    overCellStyle.RowFrozenIgnore = false;
    overCellStyle.SelectionBackColor = Color.Empty;
    overCellStyle.SelectionForeColor = Color.Empty;
    overCellStyle.Target = default (DataGridViewMouseOverCellStyleTarget);
    this.dgvAutoTuneHistory.MouseOverCellStyle = overCellStyle;
    this.dgvAutoTuneHistory.MultiSelect = false;
    this.dgvAutoTuneHistory.Name = "dgvAutoTuneHistory";
    this.dgvAutoTuneHistory.ReadOnlyCellSkip = false;
    this.dgvAutoTuneHistory.RowHeadersVisible = false;
    this.dgvAutoTuneHistory.CellClick += new DataGridViewCellEventHandler(this.dgvAutoTuneHistory_CellClick);
    this.dgvAutoTuneHistory.RowTemplate.Height = 25;
    this.dgvAutoTuneHistory.Sorted += new EventHandler(this.dgvAutoTuneHistory_Sorted);
    this.dgvAutoTuneHistory.Size = new Size(664, 465);
    dataGridViewSortOption.ValueEmptyIsLast = false;
    this.dgvAutoTuneHistory.SortOption = dataGridViewSortOption;
    this.dgvAutoTuneHistory.TabIndex = 2;
    this.dgvAutoTuneHistory.UseEditMenu = false;
    this.dgvAutoTuneHistory.VisualStyle = DataGridViewVisualStyle.Simple;
    this.AutoScaleDimensions = new SizeF(6f, 12f);
    this.AutoScaleMode = AutoScaleMode.Font;
    this.Controls.Add((Control) this.dgvAutoTuneHistory);
    this.Name = "AutoTuneHistoryTableCtrl";
    this.Size = new Size(664, 465);
    ((ISupportInitialize) this.dgvAutoTuneHistory).EndInit();
    this.ResumeLayout(false);
  }

  protected override void Dispose(bool disposing)
  {
    if (disposing && this.components != null)
      this.components.Dispose();
    base.Dispose(disposing);
  }

  /// <summary>
  /// Returning false keeps the designer from serializing the OnClickRow delegate property.
  /// </summary>
  private bool ShouldSerializeOnClickRow() => false;

  private List<DataGridViewTextBoxColumn> Clms { get; } = new List<DataGridViewTextBoxColumn>();

  private Dictionary<string, bool> ClmVisibles { get; set; } = new Dictionary<string, bool>();

  /// <summary>
  /// The default is a no-op, so the click handler can invoke it without a null check.
  /// </summary>
  public System.Action<MachineInfo, ChipFragAutoTuneProgressInfo> OnClickRow { get; set; } = (_, _) => { };

  public AutoTuneHistoryTableCtrl()
  {
    this.InitializeComponent();
    // In the designer, font and Gui setup are skipped and only the laid-out grid remains.
    if (Program.IsDesignMode)
      return;
    this.ChangeFont();
    Gui.Init(this);
  }

  public void ResetColumns(ChipFragmentSeqBase seq)
  {
    // With auto-generation off, binding a DataSource in Draw uses only the columns built here.
    this.dgvAutoTuneHistory.AutoGenerateColumns = false;
    this.dgvAutoTuneHistory.Columns.Clear();
    this.Clms.Clear();
    AutoTuneHistoryColumns.GetInfos().ToList<GridDisplayInfo, DataGridViewTextBoxColumn>(x =>
    {
      DataGridViewTextBoxColumn gridViewTextBoxColumn = x.ToTextBoxColumn(this.dgvAutoTuneHistory);
      // The column name is the display property, which is the key used in ClmVisibles and in the
      // "StateStr" cell lookup.
      gridViewTextBoxColumn.Name = x.DisplayProperty;
      gridViewTextBoxColumn.Frozen = x.IsFrozen;
      if (x.IsCenter)
        gridViewTextBoxColumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter;
      if (x.IsRight)
        gridViewTextBoxColumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight;
      return gridViewTextBoxColumn;
    }).ForEach(x =>
    {
      this.Clms.Add(x);
      this.dgvAutoTuneHistory.Columns.Add(x);
    });
    // This works on a copy, so the sequence config changes only when SelectVisibleClms gets OK.
    this.ClmVisibles = new Dictionary<string, bool>(seq.AutoTuneHistoryConfig.ClmVisibles);
    this.ReflectClmVisibles();
    this.dgvAutoTuneHistory.Refresh();
  }

  private void ReflectClmVisibles()
  {
    this.Clms.ForEach(x =>
    {
      // A column with no entry in the dictionary is shown.
      x.Visible = this.ClmVisibles.ValueOrDefault<string, bool>(x.Name, true);
    });
  }

  private void ReflectStateColors()
  {
    foreach (object item in this.dgvAutoTuneHistory.Rows)
    {
      DataGridViewRow row = item as DataGridViewRow;
      AutoTuneHistoryColumns dataBoundItem = row?.DataBoundItem as AutoTuneHistoryColumns;
      // Only Completed rows get the status color; other rows keep their current style.
      if (dataBoundItem != null && dataBoundItem.State == ChipFragAutoTuneState.Completed)
      {
        Color statusColor = dataBoundItem.State.GetStatusColor();
        row.Cells["StateStr"].Style.BackColor = statusColor;
        row.Cells["StateStr"].Style.ForeColor = statusColor.BackToFore();
      }
    }
  }

  public void Draw(MachineInfo mc, List<ChipFragAutoTuneProgressInfo> histories)
  {
    SortableBindingList<AutoTuneHistoryColumns> ToDataSources(MachineInfo info, List<ChipFragAutoTuneProgressInfo> items)
    {
      return new SortableBindingList<AutoTuneHistoryColumns>(items.ToList<ChipFragAutoTuneProgressInfo, AutoTuneHistoryColumns>(x =>
      {
        // Each history item becomes a row object that also carries the machine, which the click
        // handler passes on.
        AutoTuneHistoryColumns historyColumns = AutoTuneHistoryColumns.Mapper.Clone(x);
        historyColumns.McInfo = info;
        return historyColumns;
      }));
    }

    this.ReflectClmVisibles();
    this.dgvAutoTuneHistory.DataSource = ToDataSources(mc, histories);
    this.dgvAutoTuneHistory.AutoResizeRows(DataGridViewAutoSizeRowsMode.AllCells);
    this.dgvAutoTuneHistory.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells);
    // Auto-size first, then cap each column at 150, so a 230-wide column becomes 150 and an
    // 80-wide one stays 80.
    foreach (DataGridViewColumn column in this.dgvAutoTuneHistory.Columns)
      column.Width = Math.Min(column.Width, 150);
    // Colors are set on cells after binding, because the rows exist only once the DataSource is
    // assigned.
    this.ReflectStateColors();
    this.dgvAutoTuneHistory.Refresh();
  }

  public void SelectVisibleClms(ChipFragmentSeqBase seq)
  {
    // Marks every column that is visible now as true, so the dialog opens with the current state.
    this.Clms.Where<DataGridViewTextBoxColumn>(x => x.Visible).ToList<DataGridViewTextBoxColumn, string>(x => x.Name).ForEach(x => this.ClmVisibles[x] = true);
    // On anything but OK, the method returns before the sequence config is written.
    if (CommonColumnVisibleSelectForm.SelectAndReflectSettingsWithOk(this, AutoTuneHistoryColumns.GetInfos(), this.ClmVisibles).Not())
      return;
    seq.AutoTuneHistoryConfig.ClmVisibles = new Dictionary<string, bool>(this.ClmVisibles);
    this.ReflectClmVisibles();
    this.dgvAutoTuneHistory.Refresh();
  }

  private void dgvAutoTuneHistory_CellClick(object sender, DataGridViewCellEventArgs e)
  {
    // A negative row index means the header was clicked.
    if (e.RowIndex < 0)
      return;
    AutoTuneHistoryColumns dataBoundItem = this.dgvAutoTuneHistory.Rows[e.RowIndex].DataBoundItem as AutoTuneHistoryColumns;
    if (dataBoundItem == null || dataBoundItem.State != ChipFragAutoTuneState.Completed || MsgBox.Show(AutoTuneHistoryTableCtrl.ResStr(1), AutoTuneHistoryTableCtrl.ResStr(2), MsgBoxButtons.OKCancel).IsOk().Not())
      return;
    // The row is mapped back to a ChipFragAutoTuneProgressInfo with the same Mapper used in Draw.
    this.OnClickRow(dataBoundItem.McInfo, AutoTuneHistoryColumns.Mapper.Clone(dataBoundItem));
  }

  /// <summary>
  /// Sorting changes which item each row shows, so state colors are applied again.
  /// </summary>
  private void dgvAutoTuneHistory_Sorted(object sender, EventArgs e) => this.ReflectStateColors();

  private static string ResStr(int no) => Program.ResStr.Get(nameof (AutoTuneHistoryTableCtrl), no);
}
