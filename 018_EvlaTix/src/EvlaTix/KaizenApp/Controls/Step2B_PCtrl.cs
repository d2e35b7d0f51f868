/*
 * Shows each process of the current data set as one grid row with six horizontal bar charts of
 * improvement potential, and lets the user pick one cell to carry into the next step. Draw can
 * reload CurrentDataSet through Seq.GetStep2BPData behind a progress display. SetDgvValue then
 * fills the rows, and Draw reapplies the user's sort or falls back to sorting by total potential,
 * descending. dgv_SelectionChanged reads the row Tag and column Tag into SelectedProcessInfo,
 * SelectedGraphType and SelectedValue. MoveNextVerification copies these into Seq.Config together
 * with a one-bar step 3 graph. ConfigToCtl and CtlToConfig keep the filter combo and
 * Config.SelectedFilterType in step.
 */
using Ralvero.Common;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Controls;
using GalleVio.KaizenApps;
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using GalleVio;
using EvlaTix.KMVL.KaizenApps;
using EvlaTix.ViewerPluginBase;


namespace EvlaTix.KaizenApp.Controls
{
    internal partial class Step2B_PCtrl : StepCtrlBase
    {
        #region プロパティ
        /// <summary>
        /// Taken from the Tag of the selected row, and reset to default by DgvClearSelection.
        /// </summary>
        private PipeProcessInfoKey SelectedProcessInfo { get; set; }
        /// <summary>
        /// Taken from the Tag of the selected column, which the constructor sets for every column.
        /// </summary>
        public GraphDataType SelectedGraphType { get; set; }
        public double SelectedValue { get; set; }
        public override bool CanOutputExcel => true;
        public override bool CanOutputImage => true;
        public override DataGridViewEx OutputExcelDgv => dgv;

        /// <summary>
        /// Starts empty, so a Draw without refresh before any load produces zero rows.
        /// </summary>
        private PotentialDataSet CurrentDataSet { get; set; } = new PotentialDataSet();
        #endregion

        #region コンストラクタ
        public Step2B_PCtrl()
        {
            InitializeComponent();
            // In the designer the constructor stops here, before any resource string or combo item
            // lookup.
            if (Program.IsDesignMode)
            {
                return;
            }

            // コントロールにテキストをセットする
            lblHeader2.Text = ResStr(8);
            btnReload.Text = ResStr(9);
            label1.Text = ResStr(10);
            clmImpPote.HeaderText = ResStr(11);
            clmTapPote.HeaderText = ResStr(12);
            clmEqPote.HeaderText = ResStr(13);
            clmPoteSum.HeaderText = ResStr(14);

            clmChatterPotential.HeaderText = ResStr(16);
            clmChipFragmentPotential.HeaderText = ResStr(18);

            // The combo holds every filter type, each shown by its Name().
            cboFilterType.Items.Set(ToolTimeFilterTypeMixin.GetAll(), x => x.Name());

            //各グラフのDgvの列につぐをつける
            clmProcess.Tag = GraphDataType.Potential;
            // dgv_SelectionChanged reads these tags back to learn which potential kind a clicked
            // column stands for; the process column and the total column both carry Potential.
            clmPoteSum.Tag = GraphDataType.Potential;

            clmEqPote.Tag = GraphDataType.EqualPotential;
            clmImpPote.Tag = GraphDataType.ImpPotential;
            clmTapPote.Tag = GraphDataType.TapFastRewindPotential;
            clmChatterPotential.Tag = GraphDataType.ChatterSuppressPotential;
            clmChipFragmentPotential.Tag = GraphDataType.ChipFragmentPotential;
        }

        #endregion

        #region メソッド

        #region - パブリックメソッド

        /// <summary>
        /// The first of the current machines, or null when there is none; the header then shows an
        /// empty name.
        /// </summary>
        private MachineInfo CurrentMc => Seq.CurrentMcs.FirstOrDefault();

        public override void ConfigToCtl()
        {
            cboFilterType.SelectItem(this.Config.SelectedFilterType);
        }

        public override void CtlToConfig()
        {
            this.Config.SelectedFilterType = cboFilterType.SelectedItem<ToolTimeFilterType>();
        }

        public override void Draw(bool refreshGraphData = false)
        {
            lblHeader1.Text = string.Format(ResStr(1), CurrentMc?.Name ?? "");

            if (ResString.Language == "EN")
            {
                this.dgv.ColumnHeadersDefaultCellStyle.Font = this.dgv.ColumnHeadersDefaultCellStyle.Font.CreateSizeChangedFont(9f); //9x16
            }

            try
            {
                // The grid stays hidden while it is refilled, and the finally block shows it again
                // even if loading the data throws.
                this.dgv.Visible = false;

                clmProcess.HeaderText = ToolTimeFilterTypeMixin.Name(this.Config.SelectedFilterType);

                // Only the reload button passes true; other redraws reuse the cached
                // CurrentDataSet.
                if (refreshGraphData)
                {
                    GetGraphData();
                }

                //ソート状態を記憶
                var sortedCol = this.dgv.SortedColumn;
                // The sort is captured before the refill and reapplied afterwards, so the user's
                // column order survives a redraw.
                var sortOrder = this.dgv.SortOrder;

                SetDgvValue();

                //記憶しているソートを復元
                if (sortedCol != null && sortOrder.Equals(SortOrder.None).Not())
                {
                    var sortOrderEx = ToListSortDirection(sortOrder);

                    this.dgv.Sort(sortedCol, sortOrderEx);
                    // Clearing after the re-sort also resets SelectedProcessInfo, so the next step
                    // never gets a process that is no longer selected.
                    DgvClearSelection();
                }
                else
                {
                    // Used on the first draw or when nothing is sorted, putting the largest total
                    // potential on top.
                    this.dgv.Sort(this.clmPoteSum, System.ComponentModel.ListSortDirection.Descending);
                }
            }
            finally
            {
                this.dgv.Visible = true;
            }
        }

        private void SetDgvValue()
        {
            dgv.RowCount = CurrentDataSet.Count;

            // Every chart in every column shares the largest total as its axis maximum, so bars
            // compare across columns; with totals 4 and 10, max is 10 and a tool potential of 2
            // fills a fifth of its cell. An empty set gives 0.
            var max = CurrentDataSet.MaxOrDefault(pair => pair.Value.TotalPotential, 0d);

            for (int i = 0; i < CurrentDataSet.Count; i++)
            {
                var row = dgv.Rows[i];
                // Row i is paired with entry i of the data set in list order; the Tag lets
                // selection recover the key after sorting.
                var (key, value) = CurrentDataSet.ToList()[i];
                row.Tag = key;

                row.Cell(clmProcess).Value = key.ProcessDisplayStr;

                DrawGraph(row.Cell(this.clmEqPote).AsHBarChart(), value.EqualizePotential, max);
                DrawGraph(row.Cell(this.clmPoteSum).AsHBarChart(), value.TotalPotential, max);
                DrawGraph(row.Cell(this.clmTapPote).AsHBarChart(), value.TapPotential, max);
                DrawGraph(row.Cell(this.clmImpPote).AsHBarChart(), value.ToolPotential, max);
                DrawGraph(row.Cell(this.clmChatterPotential).AsHBarChart(), value.ChatterControlPotential, max);
                DrawGraph(row.Cell(this.clmChipFragmentPotential).AsHBarChart(), value.ChipFragmentPotential, max);
            }

            dgv.AutoResizeColumn(clmProcess.Index);
        }

        private void DrawGraph(DataGridViewHBarChartCell cell, double value, double max)
        {
            cell.Value = value;
            cell.ChartColor = GraphColor;
            cell.XAxisMax = max;
            cell.XAxisMin = 0;
            cell.ChartValue = value;
        }

        /// <summary>
        /// All bars use one color, the ImpPotential color for OperationType.All, whatever their
        /// column.
        /// </summary>
        private Color GraphColor => GraphDataType.ImpPotential.GraphColor(OperationType.All);

        private void DgvClearSelection()
        {
            SelectedProcessInfo = default;
            dgv.ClearSelection();
        }

        private void GetGraphData()
        {
            // Skin.Progress shows message 2 while the data is fetched.
            Skin.Progress(ResStr(2), () =>
            {
                CurrentDataSet = Seq.GetStep2BPData();
            });
        }

        private string GetValueName(GraphDataType type)
        {
            // Only the five single potential kinds have a name here; Potential, the tag of the
            // process and total columns, reaches the default branch and throws.
            switch (type)
            {
                case GraphDataType.ImpPotential:
                    return ResStr(3);
                case GraphDataType.TapFastRewindPotential:
                    return ResStr(4);
                case GraphDataType.EqualPotential:
                    return ResStr(5);
                case GraphDataType.ChatterSuppressPotential:
                    return ResStr(15);
                case GraphDataType.ChipFragmentPotential:
                    return ResStr(17);
                default:
                    throw new ArgumentOutOfRangeException(nameof(type), type, null);
            }
        }

        /// <summary>The selected process and potential kind go on to the next step, with the step 3 graph of its value</summary>
        public override (bool, string) MoveNextVerification()
        {
            // The selection is written to the shared Seq.Config, and the check always reports
            // success with an empty message.
            Seq.Config.ProcessInfo = SelectedProcessInfo;
            Seq.Config.SelectedGraphType = SelectedGraphType;
            Seq.Config.Step3Graph = MakeStep3GraphInfo();
            return (true, "");
        }

        private Step3GraphInfo MakeStep3GraphInfo()
        {
            var label = new KeyValuePair<string, string>(
                ToolTimeFilterTypeMixin.Name(this.Config.SelectedFilterType),
                GetValueName(this.SelectedGraphType));

            var values = new KeyValueList<string, double>
            {
                { SelectedProcessInfo.ProcessDisplayStr, SelectedValue }
            };

            // The graph holds one bar, the selected value under the process name, drawn in the
            // color of the chosen potential kind.
            return new Step3GraphInfo(label, values, 1,
                this.SelectedGraphType.GraphColor(OperationType.All));
        }

        /// <summary>
        /// Every bar chart column; clmProcess is left out because it holds text.
        /// </summary>
        private List<DataGridViewColumn> DataClmList =>
            new List<DataGridViewColumn> { clmEqPote, clmImpPote, clmPoteSum, clmChatterPotential, clmTapPote, clmChipFragmentPotential };

        #endregion

        #region プロパティオーバーライド

        public override void Init()
        {
            //表示形式　値にpointが含まれていないときに表示不正を回避するっぽい
            DataClmList.ForEach(x =>
            {
                // The "0.##" format keeps at most two decimals, so 3.456 shows as 3.46 and 2 shows
                // as 2.
                x.DefaultCellStyle.Format = "0.##";
            });
        }

        #endregion

        #endregion

        #region イベント

        #region - パブリック
        private void btnReload_Click(object sender, EventArgs e)
        {
            // Reports the change to the base class, then reloads the data and redraws.
            OnCtlChange(true);

            Draw(true);
        }

        
        private void dgv_SelectionChanged(object sender, EventArgs e)
        {
            if (dgv.SelectedCells.Count >= 1)
            {
                int rowNo, clmNo;
                // Header cells have a negative index and are skipped, so the earlier selection
                // values stay as they were.
                if (!(dgv.SelectedCells[0].RowIndex < 0 || dgv.SelectedCells[0].ColumnIndex < 0))
                {
                    rowNo = dgv.SelectedCells[0].RowIndex;
                    clmNo = dgv.SelectedCells[0].ColumnIndex;

                    SelectedProcessInfo = dgv.Rows[rowNo].TagOrDefault<PipeProcessInfoKey>();
                    SelectedGraphType = dgv.Columns[clmNo].TagOrDefault<GraphDataType>();
                    // GetValue falls back to 0.0 when the cell has no usable number.
                    SelectedValue = dgv[clmNo, rowNo].GetValue(0.0);
                }
            }
        }

        public override void OutputImage()
        {
            Seq.OutputImage(this.dgv, this.dgv.Width);
        }
        #endregion

        #region - プライベート
        private void dgv_CellDoubleClick(object sender, DataGridViewCellEventArgs e)
        {
            // Double-clicks on the header row are ignored, and the next view opens only while a
            // real cell is selected, whose values dgv_SelectionChanged has already stored.
            if (e.RowIndex < 0) return;

            if (this.dgv.SelectedCells.Count < 1) { return; }
            if (dgv.SelectedCells[0].RowIndex < 0 || dgv.SelectedCells[0].ColumnIndex < 0) { return; }
            OnToNextView();
        }

        #region - プロパティオーバーライド

        public override bool CanConsiderKaizenFromButton => true;

        #endregion

        /// <summary>
        /// Resource strings are looked up by number under the key "Step2BPCtrl".
        /// </summary>
        private static string ResStr(int no) => ViewerPlugin.ResStr.Get("Step2BPCtrl", no);

        private void dgv_CellMouseClick(object sender, DataGridViewCellMouseEventArgs e)
        {
            if (e.ColumnIndex < 0) return;

            if (e.Button != MouseButtons.Right) { return; }

            // A right-click on the process column header is ignored, but one on any other column
            // header, or on any data cell, opens the menu for the current machine.
            if (e.ColumnIndex == clmProcess.Index && e.RowIndex < 0) { return; }
            Seq.ShowKaizenConsiderMenu(CurrentMc);
        }
        #endregion

        #endregion
    }
}
