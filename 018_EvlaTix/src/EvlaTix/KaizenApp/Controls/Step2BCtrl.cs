/*
 * Shows one machine's step-2B breakdown in a grid. Each data item from Seq.GetStep2BData becomes a
 * row, with a horizontal bar for its total. Each distinct PipeProcessInfoKey becomes an extra
 * column, and the frozen row 0 holds per-column totals as vertical bars. Draw(true) fetches data
 * and rebuilds the columns and per-key counts in a fixed order; Draw() only refills values and
 * reorders columns from cached data. The selection handler records the selected row key, column
 * key and value, which MoveNextVerification checks and copies into Seq. AddExcelActionInner
 * temporarily switches the sum/average mode to write a second sheet.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Drawing;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using Ralvero.Common.Data;
using Ralvero.Common.Data.EPPlus;
using Ralvero.Common.UI;
using EvlaTix.KaizenApp.CalcSeqs;
using EvlaTix.KaizenApp.Enums;
using EvlaTix.KaizenApp.ShareConfig;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Controls;
using EvlaTix.KMVL.KaizenApps;
using EvlaTix.ViewerPluginBase;
using GalleVio;
using GalleVio.AzureDb;
using GalleVio.AzureDb.SearchConditions;
using GalleVio.KaizenApps;
using GalleVio.KaizenApps.Graph2Bs;
using OfficeOpenXml;

namespace EvlaTix.KaizenApp.Controls
{
    internal partial class Step2BCtrl : StepCtrlBase
    {
        /// <summary>
        /// Read once per instance. It is used as the name-column header, and inside several other
        /// headers, when the current machine belongs to the CSV group.
        /// </summary>
        private readonly string CsvMcSubProcessHeader = ResStr(43);

        public override bool CanOutputImage => true;

        public override bool CanOutputExcel => true;
        
        /// <summary>
        /// Replaced only by GetGraphData. Item i fills grid row i + 1, and each item's ProcessTimes
        /// maps a column key to that item's value in that column.
        /// </summary>
        private List<IProcessTimes> CurrentDataSet { get; set; } = new List<IProcessTimes>();

        /// <summary>
        /// Holds only the columns added by ResetDgvColumns, keyed by their info key. They are
        /// removed and the map is cleared before each rebuild, so the two designer columns are
        /// never touched.
        /// </summary>
        private Dictionary<PipeProcessInfoKey, DataGridViewTextBoxColumn> DgvPrgClms { get; } =
            new Dictionary<PipeProcessInfoKey, DataGridViewTextBoxColumn>();

        /// <summary>
        /// Holds every distinct key of the current data, including IsNoneInfo keys that get no
        /// column. CalcVolumeCount matches process-end records against this list, so
        /// ResetDgvColumns must run first.
        /// </summary>
        public List<PipeProcessInfoKey> CurrentInfoKeys { get; set; } = new List<PipeProcessInfoKey>();

        /// <summary>
        /// Divisor per column key in average mode. It is rebuilt by CalcVolumeCount, and a key
        /// whose count is zero or below yields 0 instead of a division.
        /// </summary>
        public Dictionary<PipeProcessInfoKey, double> ProcessCount { get; set; } = new Dictionary<PipeProcessInfoKey, double>();

        /// <summary>
        /// One colour per SortedValueList entry, indexed by the entry's position in that ascending
        /// list.
        /// </summary>
        private List<Color> GraphColorList { get; set; }

        /// <summary>
        /// SetColumnStyle runs before the design-mode return, so the designer also shows the styled
        /// grid; data lists and resource texts are loaded only at run time.
        /// </summary>
        public Step2BCtrl()
        {
            InitializeComponent();
            SetColumnStyle(dgv);

            if (Program.IsDesignMode)
                return;

            // Fills the aggregation-unit combo with every filter type, displayed by name.
            cboFilterType.Items.Set(
                ToolTimeFilterTypeMixin.GetAll(),
                x => x.Name());

            dgv.RowTemplate.DefaultCellStyle.WrapMode = DataGridViewTriState.True;

            lblHeader2.Text = ResStr(9);
            bolSortIsAscending.FalseText = ResStr(10);
            bolSortIsAscending.TrueText = ResStr(11);
            lblSortItem.Text = ResStr(12);
            btnReload.Text = ResStr(13);
            label1.Text = ResStr(14);
            lblDispValue.Text = ResStr(55);
        }

        public override DataGridViewEx OutputExcelDgv => dgv;

        internal override Action<string> AddExcelAction => AddExcelActionInner;

        /// <summary>
        /// Name of the selected filter type, inserted into the row-0 title and the tooltips.
        /// </summary>
        private string FilterTypeStr => cboFilterType.SelectedItem<ToolTimeFilterType>().Name();
        /// <summary>
        /// First machine of the sequence, or null when there is none; most callers guard with ?.
        /// and fall back.
        /// </summary>
        private MachineInfo CurrentMc => Seq.CurrentMcs.FirstOrDefault();

        private bool GraphTypeIsProcess => SelectedGraphType.Equals(GraphDataType.Process);

        private bool IsCsvMachinery  => CurrentMc?.MajorType.IsCsvGroup() == true;

        /// <summary>
        /// Tag of the selected cell's row. SetDgvValues gives the totals row 0 no tag, so selecting
        /// it leaves this null.
        /// </summary>
        private IProcessKey SelectedKey { get; set; } = null;

        /// <summary>
        /// Tag of the selected cell's column. The two designer columns carry no key, so selecting
        /// them gives the default value, which the rest of the class treats as no program column.
        /// </summary>
        private PipeProcessInfoKey SelectedProcessInfo { get; set; }

        /// <summary>
        /// Numeric value of the selected cell, 0.0 when it cannot be read; MoveNextVerification
        /// refuses a value near zero.
        /// </summary>
        private double SelectedValue { get; set; }

        /// <summary>
        /// Pairs each data key with the sum of its ProcessTimes, sorted ascending by that sum; only
        /// used to pick a row's bar colour.
        /// </summary>
        private KeyValueList<IProcessKey, double> SortedValueList { get; set; }

        /// <summary>
        /// Set only when the stop-data dialog is confirmed in dgv_CellDoubleClick; otherwise it
        /// keeps its last value and is still passed on by MoveNextVerification.
        /// </summary>
        private StopGraphType SelectedStopType { get; set; }

        /// <summary>
        /// A new list on every access; Draw(true) shows these two controls only when
        /// CurrentIsCutAndMc is true.
        /// </summary>
        private List<Control> DispValueCtrls =>
            new List<Control>()
            {
                lblDispValue, cboDispList
            };

        //Viewの都合によりSequenceの方と違う
        private bool CurrentIsCutAndMc
            => SelectedGraphType.Equals(GraphDataType.Process)
            && CurrentMc?.MajorType.IsMc() == true;

        /// <summary>
        /// When true, every value shown is divided by its key's ProcessCount entry instead of being
        /// shown as a raw sum.
        /// </summary>
        private bool CurrentIsCutAndMcAndAve
            => CurrentIsCutAndMc
            && Config.Step2BValueType == Step2BValueType.Average;

        /// <summary>
        /// Picks the header text of the total column from the graph type, with CSV-group variants
        /// for processing and pause. Any type not listed, such as None, throws
        /// ArgumentOutOfRangeException.
        /// </summary>
        private string ProcessTimeClmHeader
        {
            get
            {
                switch (SelectedGraphType)
                {
                    case GraphDataType.Process:
                        return IsCsvMachinery
                            ? string.Format(ResStr(44), CsvMcSubProcessHeader)
                            : ResStr(17);
                    case GraphDataType.ImpPotential:
                    case GraphDataType.ChatterSuppressPotential:                        
                        return ResStr(19);
                    case GraphDataType.Pause:
                        return IsCsvMachinery
                            ? ResStr(45)
                            : ResStr(24);
                    case GraphDataType.Parts:
                    case GraphDataType.LinkAlert:
                    case GraphDataType.LinkComment:
                        return Config.StopGraphValue.ValueName(SelectedGraphType);
                    case GraphDataType.LeadTime:
                    case GraphDataType.LinkLeadTime:
                        return string.Format(ResStr(39), SelectedGraphType.LinkDataName());
                    case GraphDataType.ToleranceTime:
                        return ResStr(50);
                    default: throw new ArgumentOutOfRangeException();
                }
            }
        }

        /// <summary>
        /// Read from Config on every access, so a change made elsewhere takes effect on the next
        /// Draw.
        /// </summary>
        private GraphDataType SelectedGraphType => Config.DisplaySelectedGraphType;

        /// <summary>
        /// Picks the header text of the name column. Pause and lead-time types depend on the pause
        /// aggregation type unless the machine is CSV-group; unlisted types throw.
        /// </summary>
        private string ToolNoNameClmHeader
        {
            get
            {
                switch (SelectedGraphType)
                {
                    case GraphDataType.Process:
                    case GraphDataType.ImpPotential:
                    case GraphDataType.ChatterSuppressPotential:
                        return IsCsvMachinery
                            ? CsvMcSubProcessHeader
                            : ResStr(16);
                    case GraphDataType.Pause:
                    case GraphDataType.LeadTime:
                    case GraphDataType.LinkLeadTime:
                        if (IsCsvMachinery)
                            return CsvMcSubProcessHeader;
                        return Config.PauseAggregateType.Equals(PauseAggregateType.PauseReason)
                            ? ResStr(25)
                            : ResStr(40);
                    case GraphDataType.Parts:
                    case GraphDataType.LinkAlert:
                    case GraphDataType.LinkComment:
                        return StringMixIn.FormatStr(ResStr(38), StopGraphTypeMixin.AggItemName(Config.StopAggregateType));
                    case GraphDataType.ToleranceTime:
                        return ResStr(51);
                    default: throw new ArgumentOutOfRangeException();
                }
            }
        }

        /// <summary>
        /// Loads config into the combos. The sort items depend on the graph type, and both combo
        /// widths are set to the widest item text plus 20 pixels. For None it returns before
        /// touching anything.
        /// </summary>
        public override void ConfigToCtl()
        {
            if (SelectedGraphType.Equals(GraphDataType.None)) return;

            //工程並び順
            cboSortItem.Items.Set(
                ColumnSortTypeMixin.GetAll(SelectedGraphType),
                x =>
                {
                    // For the Parts graph the pause-time sort entry is labelled with the
                    // stop-graph value name instead of its own name.
                    if (SelectedGraphType.Equals(GraphDataType.Parts) && x.Equals(ColumnSortType.PauseTime))
                    {
                        return Config.StopGraphValue.ValueName(SelectedGraphType);
                    }                    
                    return x.Name(SelectedGraphType);
                });

            cboDispList.Items.Set(
                Step2BValueTypeMixin.GetAll(),
                x => x.GetNameAndUnit());
            cboDispList.Width = FontMixIn.MaxPreferredWidth(cboDispList.Font, Step2BValueTypeMixin.GetAll().Select(x => x.GetNameAndUnit()))+20;
            cboDispList.SelectItem(Config.Step2BValueType);

            var items = new List<string>();
            foreach (var strItem in cboSortItem.Items)
            {
                items.Add(strItem.ToString());
            };
            cboSortItem.Width = FontMixIn.MaxPreferredWidth(cboSortItem.Font,items) + 20;

            // Only when the repopulated combo ends up with no selection is the graph type's
            // default sort item chosen.
            if (cboSortItem.SelectedIndex < 0)
                cboSortItem.SelectItem(SelectedGraphType.GetDefaultFromDataType());

            cboFilterType.SelectItem(Config.SelectedFilterType);
        }

        /// <summary>
        /// Writes the filter type and the display value type back into Config.
        /// </summary>
        public override void CtlToConfig()
        {
            Config.SelectedFilterType = cboFilterType.SelectedItem<ToolTimeFilterType>();
            Config.Step2BValueType = cboDispList.SelectedItem<Step2BValueType>();
        }

        /// <summary>
        /// Redraws the grid, hidden during the rebuild; the finally block shows it again even when
        /// a header lookup throws.
        /// </summary>
        public override void Draw(bool refreshGraphData = false)
        {
            try
            {
                dgv.Visible = false;

                // Visibility of the display-value controls is updated only on a full refresh.
                if (refreshGraphData)
                    DispValueCtrls.ForEach(x => x.Visible = CurrentIsCutAndMc);

                lblHeader1.Text = string.Format(ResStr(2), CurrentMc?.Name ?? "");

                colToolNoName.HeaderText = ToolNoNameClmHeader;
                colProcessTime.HeaderText = ProcessTimeClmHeader;

                lpAggregateSelect.Visible =
                    !SelectedGraphType.Equals(GraphDataType.Parts)
                    && !SelectedGraphType.IsStopLinkData();

                lblSortItem.Text = (SelectedGraphType.Equals(GraphDataType.Parts) || SelectedGraphType.IsStopLinkData())
                    ? ResStr(31) : ResStr(12);

                DataGridViewColumn sortedColumn;

                SortOrder sortOrder;

                // The order matters: ConfigToCtl fills the combos; GetGraphData loads
                // CurrentDataSet; ResetDgvColumns builds the columns and CurrentInfoKeys from it;
                // CalcVolumeCount needs those keys. A refresh then sorts rows by total,
                // descending.
                if (refreshGraphData)
                {
                    ConfigToCtl();
                    GetGraphData();
                    ResetDgvColumns();
                    CalcVolumeCount();
                    sortedColumn = colProcessTime;
                    sortOrder = SortOrder.Descending;
                }
                else
                {
                    // Without a refresh, the user's current row sort is captured before
                    // SetDgvValues rewrites the cells, and it is reapplied afterwards.
                    sortedColumn = dgv.SortedColumn;
                    sortOrder = dgv.SortOrder;
                }

                SetDgvValues();

                SortDgvColumns();

                // Called again after the columns are reordered, so the combos show Config again
                // after the redraw.
                ConfigToCtl();

                if (sortedColumn != null
                    && !sortOrder.Equals(SortOrder.None))
                {
                    var listSortDirection = ToListSortDirection(sortOrder);

                    dgv.Sort(sortedColumn, listSortDirection);

                    // Sorting moves the current cell. Clearing the selection here also resets
                    // SelectedProcessInfo to its default, so the user has to pick a cell again.
                    DgvClearSelection();
                }
            }
            finally
            {
                dgv.Visible = true;
            }
        }

        /// <summary>
        /// Builds ProcessCount, and only for a processing graph on an MC machine. All process-end
        /// records of the current machine in the configured date range are fetched. Each record
        /// goes to the first CurrentInfoKeys entry that EqualsSplitPartsNum matches, and records
        /// with no match are skipped. Example: two records matching key K with CommentCount 3 and 2
        /// give ProcessCount[K] = 5.
        /// </summary>
        private void CalcVolumeCount()
        {
            if (!CurrentIsCutAndMc)
                return;

            var cond = new ProcessEndSearchCondition()
            {
                Acending = false,
                McIdFilterEnabled = true,
                SelectedMcIdList = new List<string>() { CurrentMc?.McId },
                FromDate = Seq.Config.FromDate,
                ToDate = Seq.Config.ToDate,
                SortColumn = "StartDate",
            };

            // int.MaxValue is passed with 0 so the whole result set comes back at once.
            var ds
                = Program.Viewer.Service.SearchDwhProcessEnd(cond, int.MaxValue, 0).ResultList
                    .Cast<ProcessEnd>().ToList();

            ProcessCount = new Dictionary<PipeProcessInfoKey, double>();

            foreach (var item in ds)
            {
                var processInfoKey
                    = CurrentInfoKeys
                        .FirstOrDefault(
                            x => x.EqualsSplitPartsNum(
                                item.ToProcessInfoKey())
                            );
                if (!processInfoKey.Equals(default(PipeProcessInfoKey)))
                {
                    if (!ProcessCount.ContainsKey(processInfoKey))
                        ProcessCount[processInfoKey] = 0;
                    ProcessCount[processInfoKey] += item.CommentCount;
                }
            }
        }

        /// <summary>
        /// Saves the selection as strings and the sort settings, so SetStepCtrlConfig can find the
        /// same row and column again after a reload.
        /// </summary>
        public override StepCtrlConfig GetStepCtrlConfig()
        {
            return new Step2BCtrlConfig()
            {
                SelectedFilterType = Config.SelectedFilterType,
                SelectedIProcessKeyStr = SelectedKey?.GetStr() ?? "",
                SelectedProcessInfoKeyStr = SelectedProcessInfo.ProcessDisplayStr,
                ColumnSortType = cboSortItem.SelectedItem<ColumnSortType>(),
                SortIsAscending = bolSortIsAscending.Value
            };
        }

        public override void Init()
        {
        }

        /// <summary>
        /// Checks the selection and, if it is valid, hands it to Seq. A cell outside any program
        /// column, such as the name column or row 0, needs a valid row key. Any cell whose value is
        /// near zero is refused.
        /// </summary>
        public override (bool, string) MoveNextVerification()
        {
            if (SelectedProcessInfo.Equals(default(PipeProcessInfoKey)))
            {
                if (SelectedKey == null || SelectedKey.IsInvalid)
                {
                    return (false, ResStr(4));
                }
            }

            //値が０の場合は先に進ませない
            if (DoubleMixIn.Nearly0(SelectedValue))
                return (false, ResStr(5));

            // The column key is copied first; the ToleranceTime rule below may clear it again when
            // the main program is "unknown".
            Seq.Config.ProcessInfo = SelectedProcessInfo;

            if (Seq.Config.SelectedGraphType == GraphDataType.ToleranceTime)
            {
                if (!SelectedProcessInfo.Equals(default(PipeProcessInfoKey)))
                {
                    if (SelectedProcessInfo.MainProgramName.Equals("unknown"))
                        Seq.Config.ProcessInfo = default;
                }
            }

            // The data set, the cut-and-MC flag and the counts are handed over so the next step
            // works on the same values this grid shows.
            Seq.Step2BDataSet = CurrentDataSet;
            Seq.RefreshSelectedCondition();
            Seq.Step2BIsCutAndMc = CurrentIsCutAndMc;
            Seq.Step2BProcessCount = ProcessCount;
                
            // Each type test is independent, so only the settings that match the runtime type of
            // the selected key are overwritten.
            if (SelectedKey is ToolingProcessKey toolKey)
                Seq.Config.ToolInfo.CopyFrom(toolKey);
            if (SelectedKey is PauseReasonKey pauseReasonKey)
                Seq.Config.PauseReasonInfo.CopyFrom(pauseReasonKey);
            if (SelectedKey is PartsNumKey partsNumKey)
                Seq.Config.StopPartsNum.CopyFrom(partsNumKey);
            if (SelectedKey is SubProcessKey subProccesKey)
                Seq.Config.SubProcessKey.CopyFrom(subProccesKey);
            if (SelectedKey is WorkTimeOpeKey workTimeOpe)
                Seq.Config.AllWorkTimeOpeType = workTimeOpe.OperationType;

            // A waiting-operation row with no program column switches the graph type to
            // LinkLeadTime. That new type passes the test below, but no Step3Graph is built
            // because the column key is still the default.
            if (Seq.Config.SelectedGraphType == GraphDataType.ToleranceTime && Seq.Config.AllWorkTimeOpeType == OperationType.待機)
            {
                if (SelectedProcessInfo.Equals(default(PipeProcessInfoKey)))
                    Seq.Config.SelectedGraphType = GraphDataType.LinkLeadTime;
            }

            //Step3Graphの設定
            if (Seq.Config.SelectedGraphType != GraphDataType.ToleranceTime)
            {
                // Step3Graph is rebuilt only when both a program column and a valid row key are
                // selected; otherwise the previous setting stays.
                if (
                    !SelectedProcessInfo.Equals(default(PipeProcessInfoKey))
                    && SelectedKey != null
                    && !SelectedKey.IsInvalid)
                    Seq.Config.Step3Graph = MakeStep3GraphInfo();
            }

            Seq.Config.WorkTimeStopGraph = SelectedStopType;

            return (true, "");
        }

        /// <summary>
        /// Passes the current data set to Seq and refreshes its selected condition, without the
        /// checks MoveNextVerification applies.
        /// </summary>
        public override void MoveNextFuncForCondition()
        {
            Seq.Step2BDataSet = CurrentDataSet;
            Seq.RefreshSelectedCondition();
        }

        public override void OutputImage()
            => Seq.OutputImage(dgv, 0);

        /// <summary>
        /// Restores a saved state. The filter is applied and data reloaded first, because
        /// Draw(true) repopulates the sort combo. Setting the sort settings earlier could be lost,
        /// and setting the ascending flag can itself trigger a redraw through its handler.
        /// </summary>
        public override void SetStepCtrlConfig(StepCtrlConfig stepCtrlConfig)
        {
            var config = stepCtrlConfig.Cast<Step2BCtrlConfig>();

            cboFilterType.SelectItem(config.SelectedFilterType);
            OnCtlChange(true);
            Draw(true);
            cboSortItem.SelectItem(config.ColumnSortType);
            bolSortIsAscending.Value = config.SortIsAscending;
            Draw();

            const int firstRow = 0;
            const int firstCol = 1;

            // Finds the row whose key string matches the saved one, falling back to row 0.
            var rowIndex
                = dgv.Rows.ToList().FirstOrDefault(x => x.Tag is IProcessKey key && key.GetStr() == config.SelectedIProcessKeyStr)?.Index
                  ?? firstRow;

            // Finds the program column whose key matches the saved string, falling back to column
            // 1, the total column.
            var colIndex
                = dgv.Columns.ToList().FirstOrDefault(x => x.Tag is PipeProcessInfoKey key && key.EqualsStr(config.SelectedProcessInfoKeyStr))?.Index
                  ?? firstCol;

            dgv.CurrentCell = null;
            dgv.CurrentCell = dgv[colIndex, rowIndex];
        }

        private void BolSortIsAscending_ValueChanged(object sender, EventArgs e)
            => Draw();

        private void BtnReload_Click(object sender, EventArgs e)
        {
            OnCtlChange(true);
            Draw(true);
        }

        private void CboSortItem_SelectionChangeCommitted(object sender, EventArgs e)
            => Draw();

        /// <summary>
        /// Moves to the next view on a double-click. Header cells, the name column and the row-0
        /// total cell are ignored, as is a double-click with no selected cell.
        /// </summary>
        private void dgv_CellDoubleClick(object sender, DataGridViewCellEventArgs e)
        {
            if (e.RowIndex < 0)
                return;

            if (e.ColumnIndex < 1)
                return;

            if (e.RowIndex == 0
                && e.ColumnIndex == 1)
                return;

            if (dgv.SelectedCells.Count < 1)
                return;

            if (dgv.SelectedCells[0].RowIndex < 0
                || dgv.SelectedCells[0].ColumnIndex < 0)
                return;

            // For ToleranceTime, SelectedKey is cast to WorkTimeOpeKey, so it must already be set
            // by dgv_SelectionChanged. Row 0 and the 空港 and 起動 rows do nothing, and 停止 rows act
            // only in the total column.
            if (SelectedGraphType == GraphDataType.ToleranceTime)
            {
                var selectedKey = (WorkTimeOpeKey)SelectedKey;

                if (e.RowIndex == 0)
                    return;

                if (selectedKey.OperationType == OperationType.空港)
                    return;

                if (selectedKey.OperationType == OperationType.起動)
                    return;

                if (selectedKey.OperationType == OperationType.停止
                    && e.ColumnIndex >= 2)
                    return;

                if (selectedKey.OperationType == OperationType.停止)
                {

                    // A 停止 row first asks which stop data to use; cancelling the dialog aborts the
                    // move.
                    using (var form = new StopWorkTimeDataSelectForm())
                    {
                        if (form.ShowDialogAndDispose().IsNotOk()) return;
                        SelectedStopType = form.SelectedStopType;
                    }

                }
            }

            OnToNextView();
        }

        /// <summary>
        /// Opens the improvement menu only on a right-click over a column other than the name
        /// column's header, and only when CanConsiderKaizenFromButton allows it.
        /// </summary>
        private void dgv_CellMouseClick(object sender, DataGridViewCellMouseEventArgs e)
        {
            if (e.ColumnIndex < 0) return;
            if (e.Button != MouseButtons.Right) return;
            if (e.ColumnIndex == colToolNoName.Index && e.RowIndex < 0) return;
            if (!CanConsiderKaizenFromButton) return;

            Seq.ShowKaizenConsiderMenu(CurrentMc);
        }

        /// <summary>
        /// Uses only the first selected cell; the designer turns MultiSelect off, so at most one
        /// cell is selected. Row and column tags give the keys and the cell gives the value.
        /// </summary>
        private void dgv_SelectionChanged(object sender, EventArgs e)
        {
            if (dgv.SelectedCells.Count < 1)
                return;

            if (dgv.SelectedCells[0].RowIndex < 0
                || dgv.SelectedCells[0].ColumnIndex < 0)
                return;

            var colIndex = dgv.SelectedCells[0].ColumnIndex;
            var rowIndex = dgv.SelectedCells[0].RowIndex;

            SelectedKey = dgv.Rows[rowIndex].TagOrDefault<IProcessKey>(null);
            SelectedProcessInfo = dgv.Columns[colIndex].TagOrDefault<PipeProcessInfoKey>();

            SelectedValue = dgv[colIndex, rowIndex].GetValue(0.0);
        }

        /// <summary>
        /// Pins special rows during a row sort. An untagged row, which is the row-0 totals, is
        /// placed first, and a row whose key IsLastKey is placed last. Every other pair falls
        /// through to the grid's normal comparison.
        /// </summary>
        private void dgv_SortCompare(object sender, DataGridViewSortCompareEventArgs e)
        {
            var key0
                = dgv.Rows[e.RowIndex1].Tag as IProcessKey;

            var key1
                = dgv.Rows[e.RowIndex2].Tag as IProcessKey;

            var ret = 0;
            // The sign flips with the direction because the grid reverses results for a descending
            // sort. Example, ascending: minusOne = -1; if row 2 is untagged, ret = 1 and row 2
            // comes first. Descending gives ret = -1, which the grid negates, with the same
            // outcome.
            var minusOne = 1;
            if (dgv.SortOrder == SortOrder.Ascending)
                minusOne = -1;

            if (key0 == null)
                ret = minusOne;

            if (key1 == null)
                ret = -minusOne;

            // The IsLastKey checks come after the null checks, so they win when both apply.
            if (key0?.IsLastKey == true)
                ret = -minusOne;

            if (key1?.IsLastKey == true)
                ret = minusOne;

            if (ret == 0)
                return;

            e.SortResult = ret;
            e.Handled = true;
        }

        /// <summary>
        /// Resets only the column key; SelectedKey and SelectedValue keep their last values because
        /// the selection handler returns when no cell is selected.
        /// </summary>
        private void DgvClearSelection()
        {
            SelectedProcessInfo = default;
            dgv.ClearSelection();
        }

        /// <summary>
        /// Text for the name cell of row 0, mostly the graph-type title with the filter name
        /// inserted; unlisted types throw.
        /// </summary>
        private string GetDgvColIndex0Title()
        {
            switch (SelectedGraphType)
            {
                case GraphDataType.Process:
                case GraphDataType.ImpPotential:
                case GraphDataType.ChatterSuppressPotential:
                    return IsCsvMachinery ? string.Format(ResStr(46), FilterTypeStr)
                        : string.Format((GraphTypeIsProcess ? ResStr(8) : ResStr(22)), FilterTypeStr);

                case GraphDataType.Pause:
                    return IsCsvMachinery ? string.Format(ResStr(47), FilterTypeStr) : string.Format(ResStr(26), FilterTypeStr);

                case GraphDataType.Parts:
                case GraphDataType.LinkAlert:
                case GraphDataType.LinkComment:
                    return Config.StopGraphValue.ValueName(SelectedGraphType);
                case GraphDataType.LeadTime:
                    return string.Format(ResStr(41), FilterTypeStr);
                case GraphDataType.LinkLeadTime:
                    return string.Format(ResStr(42), FilterTypeStr);
                case GraphDataType.ToleranceTime:
                    return string.Format(ResStr(52), FilterTypeStr);

                default:
                    throw new ArgumentOutOfRangeException();
            }
        }

        /// <summary>
        /// Numeric format shared by all value cells: one decimal everywhere except Parts counted as
        /// a number of occurrences, which shows whole numbers.
        /// </summary>
        private string GetDgvFormat()
        {
            switch(SelectedGraphType)
            {
                case GraphDataType.Process:
                case GraphDataType.ImpPotential:
                case GraphDataType.Pause:                
                case GraphDataType.LeadTime:
                case GraphDataType.LinkLeadTime:
                case GraphDataType.LinkAlert:
                case GraphDataType.LinkComment:
                case GraphDataType.ToleranceTime:
                case GraphDataType.ChatterSuppressPotential:
                    return "0.0";

                case GraphDataType.Parts:
                    if (Config.StopGraphValue.Equals(StopGraphValueType.Count))
                        return "0";
                    else
                        return "0.0";
                   
                default:
                    throw new ArgumentOutOfRangeException();

            }
        }

        /// <summary>
        /// Fetches the data under a progress display and then derives the colour order.
        /// ToDictionary throws if two items return equal keys from GetKey.
        /// </summary>
        private void GetGraphData()
        {
            Skin.Progress(ResStr(3),
                () =>
                {
                    CurrentDataSet = new List<IProcessTimes>(Seq.GetStep2BData());
                });

            SortedValueList = new KeyValueList<IProcessKey, double>(
                CurrentDataSet.ToDictionary(
                    x => x.GetKey(),
                    x => x.ProcessTimes.Sum(y => y.Value))
            );
            SortedValueList.Sort((x, y) => x.Value.CompareTo(y.Value));

            // Colour i comes from the bar-graph palette, blended toward black by 0.1, and belongs
            // to the item at position i in the ascending list.
            GraphColorList = Enumerable
                .Range(0, SortedValueList.Count)
                .Select(x => Gui.GetBarGraphColor(x).Blend(Color.Black, 0.1))
                .ToList();
        }

        /// <summary>
        /// Builds the graph settings passed to the next step from the current selection. The chart
        /// type index stays 0 unless a pause-type block sets it to -1. The checks are separate ifs,
        /// so a later matching block overwrites an earlier one.
        /// </summary>
        private Step3GraphInfo MakeStep3GraphInfo()
        {
            var graphTitle = new KeyValuePair<string, string>();
            var graphData = new KeyValueList<string, double>();
            var chartTypeIndex = 0;
            var graphColor = new Color();

            if (SelectedGraphType == GraphDataType.Process)
            {
                graphTitle = IsCsvMachinery ? new KeyValuePair<string, string>(CsvMcSubProcessHeader, string.Format(ResStr(48), SelectedProcessInfo.ProcessDisplayStr))
                    : new KeyValuePair<string, string>(ResStr(6), string.Format(ResStr(7), SelectedProcessInfo.ProcessDisplayStr));

                // Processing and potential graphs carry a single bar: the selected row's key
                // string and the selected value.
                graphData =
                    new KeyValueList<string, double>
                    {
                        { SelectedKey.GetStr(), SelectedValue }
                    };

                graphColor = GraphDataType.Process.GraphColor();
            }

            //中断要因
            if (SelectedGraphType == GraphDataType.Pause)
            {
                graphTitle = IsCsvMachinery
                    ? new KeyValuePair<string, string>(
                        CsvMcSubProcessHeader,
                        string.Format(
                            ResStr(49),
                            SelectedProcessInfo.ProcessDisplayStr)) 
                    : new KeyValuePair<string, string>(
                        Seq.Config.PauseAggregateType.Step2CHeader(),
                        string.Format(
                            ResStr(28),
                            SelectedProcessInfo.ProcessDisplayStr));

                // Pause graphs use the whole data set filtered by Seq.FilterStep2CData, labelled
                // by each key's display string for the machine's type.
                graphData = new KeyValueList<string, double>(
                    Seq.FilterStep2CData(CurrentDataSet)
                        .Select(x => new KeyValuePair<string, double>(
                            x.Key.GetDisplayString(CurrentMc.MajorType),
                            x.Value))
                        .ToList());

                chartTypeIndex = -1;

                graphColor = GraphDataType.Pause.GraphColor();
            }

            if (SelectedGraphType == GraphDataType.ChatterSuppressPotential
                || SelectedGraphType == GraphDataType.ImpPotential)
            {
                graphTitle = new KeyValuePair<string, string>(
                    ResStr(6),
                    string.Format(
                        ResStr(29),
                        SelectedProcessInfo.ProcessDisplayStr));

                var data = new KeyValueList<string, double>();

                data.Add(SelectedKey.GetStr(), SelectedValue);

                graphData = data;

                graphColor = GraphDataType.ImpPotential.GraphColor();
            }

            //パーツ
            if (SelectedGraphType == GraphDataType.Parts
                || SelectedGraphType.IsStopLinkData())
            {
                var dataName
                    = SelectedGraphType.IsStopLinkData()
                        ? SelectedGraphType.LinkDataName()
                        : Config.StopGraphValue.ValueName(SelectedGraphType);

                graphTitle = new KeyValuePair<string, string>(
                    ResStr(34), 
                    SelectedProcessInfo.PartsName + "_" + dataName);

                graphData = new KeyValueList<string, double>();

                graphData.Add(SelectedKey.GetStr(), SelectedValue);

                graphColor = GraphDataType.Parts.GraphColor();
            }

            if (SelectedGraphType.IsPauseLinkData())
            {
                graphTitle
                    = new KeyValuePair<string, string>(
                        Seq.Config.PauseAggregateType.Step2CHeader(),
                        SelectedProcessInfo.ProcessDisplayStr + "_" + SelectedGraphType.LinkDataName() + "[min]");
                // ToleranceTime recomputes the link data from Config under a progress display
                // instead of using the grid's data set.
                var dataSet = CurrentDataSet;
                if (Config.SelectedGraphType == GraphDataType.ToleranceTime)
                {
                    Skin.Progress(ResStr(53),
                        () =>
                        {
                            dataSet = CalcProcessPauseSeq.CalcWorkerLinkData(Config);
                        });
                }
                graphData = new KeyValueList<string, double>(
                       Seq.FilterStep2CData(dataSet)
                           .Select(x => new KeyValuePair<string, double>(
                               x.Key.GetDisplayString(CurrentMc.MajorType),
                               x.Value))
                           .ToList());

                chartTypeIndex = -1;

                graphColor = GraphDataType.Pause.GraphColor();
            }

            return new Step3GraphInfo(
                graphTitle,
                graphData,
                chartTypeIndex,
                graphColor);
        }

        /// <summary>
        /// Rebuilds the program columns from CurrentDataSet. Keys are distinct over all items,
        /// ordered by their 2B header text, and all of them go into CurrentInfoKeys. IsNoneInfo
        /// keys get no column.
        /// </summary>
        private void ResetDgvColumns()
        {
            DgvPrgClms.ForEach(
                (name, col)
                    => dgv.Columns.Remove(col));

            DgvPrgClms.Clear();

            var infoKeys
                = CurrentDataSet
                    .SelectMany(x => x.ProcessTimes.Keys)
                    .Distinct((x, y) => x.Equals(y))
                    .OrderBy(x => x.Get2BHeaderStr(SelectedGraphType))
                    .ToList();

            CurrentInfoKeys = infoKeys;

            foreach (var infoKey in infoKeys)
            {
                if (infoKey.IsNoneInfo())
                    continue;

                // The two designer columns take indexes 0 and 1, so the first added column is
                // named "clm2". Its Tag holds the key that selection, restoring and value filling
                // rely on.
                var clmIndex = dgv.Columns.Add(new DataGridViewTextBoxColumn());
                var clm = dgv.Columns[clmIndex];

                clm.Name = $"clm{clmIndex}";
                clm.Tag = infoKey;
                clm.Resizable = DataGridViewTriState.True;
                clm.HeaderCell.Style.WrapMode = DataGridViewTriState.True;
                clm.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter;

                var header = infoKey.Get2BHeaderStr(SelectedGraphType);

                // A line break is put before each underscore so long headers wrap, e.g. "A_B"
                // becomes "A" over "_B".
                header = header.Replace("_", "\r\n_");

                clm.HeaderText = header;
                dgv.AutoResizeColumn(clmIndex);
                dgv.AutoResizeColumnHeadersHeight(clmIndex);
                DgvPrgClms.Add(infoKey, (DataGridViewTextBoxColumn)clm);
            }
        }

        /// <summary>
        /// Looks up this control's localized text by number.
        /// </summary>
        private static string ResStr(int no)
            => ViewerPlugin.ResStr.Get("Step2BCtrl", no);

        /// <summary>
        /// ToleranceTime rows are cast to WorkerWorkTimes and named after their operation type,
        /// with a resource text for 起動; other rows use the key string.
        /// </summary>
        private string GetRowDataName(IProcessTimes src)
        {
            if (SelectedGraphType == GraphDataType.ToleranceTime)
            {
                var key = (WorkerWorkTimes)src;
                if (key.Key.OperationType == OperationType.起動)
                    return ResStr(54);
                return key.Key.OperationType.Name();
            }
            return src.GetKey().GetStr();
        }

        /// <summary>
        /// ToleranceTime colours follow the operation type. Other rows take the palette colour at
        /// their position in SortedValueList, or the graph type's colour when the key is not found
        /// (-1).
        /// </summary>
        private Color GetRowGraphColor(IProcessKey key, int findIndex)
        {
            if (SelectedGraphType == GraphDataType.ToleranceTime)
            {
                var operationKey = (WorkTimeOpeKey)key;
                return SelectedGraphType.GraphColor(operationKey.OperationType);
            }
            return findIndex == -1 ? SelectedGraphType.GraphColor() : GraphColorList[findIndex];
        }

        /// <summary>
        /// Fills the grid: rows 1..N from CurrentDataSet and row 0 as the totals row. Bar lengths
        /// are scaled to maxValue, the largest raw sum, with no division even in average mode.
        /// </summary>
        private void SetDgvValues()
        {
            double SumElements(IProcessTimes x)
            {
                return x.ProcessTimes.Sum(y => y.Value);
            }
            var maxValue = CurrentDataSet.Any() ? CurrentDataSet.Max(SumElements) : 0;
            var processSums = GetProcessSUms();
            var dgvFormat = GetDgvFormat();

            var totalTime = 0.0;
            dgv.RowCount = CurrentDataSet.Count + 1;
            CurrentDataSet.ForEach((i, source) =>
            {
                var index = i + 1;
                dgv.Rows[index].Tag = source.GetKey();
                dgv[colToolNoName, index].Value = GetRowDataName(source);
                var cell = dgv[colProcessTime, index];
                double value = 0;
                // In average mode each column value is divided by its own count before summing.
                // Example: {A: 12, B: 6} with counts A = 4 and B = 0 gives 3 + 0 = 3.
                if (CurrentIsCutAndMcAndAve)
                {
                    value = source.ProcessTimes.Sum(x =>
                    {
                        var count = ProcessCount.ValueOrDefault(x.Key);
                        return count <= 0 ? 0 : x.Value / count;
                    });
                }
                else
                {
                    value = source.ProcessTimes.Values.Sum();
                }

                cell.Value = value;
                totalTime += Convert.ToDouble(cell.Value);
                cell.Style.Format = dgvFormat;
                DgvPrgClms.ForEach((infoKey, col) =>
                {
                    // A column key the item lacks leaves the cell empty instead of 0.
                    var prgCell = dgv[DgvPrgClms[infoKey], index];
                    prgCell.Style.Format = dgvFormat;
                    if (source.ProcessTimes.ContainsKey(infoKey))
                    {
                        var val = source.ProcessTimes[infoKey];
                        if (CurrentIsCutAndMcAndAve)
                        {                            
                            var count = ProcessCount.ValueOrDefault(infoKey);
                            val = (count <= 0) ? 0 : val / count;
                        }
                        prgCell.Value = val;
                    }
                    else
                        prgCell.Value = null;
                });
            });

            dgv[colToolNoName, 0].Value = GetDgvColIndex0Title();

            // Row 0 of the total column is replaced with a plain text cell in a 16-point font that
            // shows the grand total.
            dgv[colProcessTime, 0] = new DataGridViewTextBoxCell();

            dgv[colProcessTime, 0].Style.Format = GetDgvFormat();
            dgv[colProcessTime, 0].Style.Font = new Font(dgv.Font.OriginalFontName, 16);
            dgv[colProcessTime, 0].Value = totalTime;

            double totalProcessSums = 0;

            DgvPrgClms.ForEach((infoKey, col) =>
            {
                // Every program column key comes from the same data set, so processSums has an
                // entry for each. The vertical bars share an axis of 110% of the largest column
                // sum.
                var cell = new DataGridViewVBarChartCell
                {
                    Value = processSums[infoKey],
                    Style = {
                        Format = GetDgvFormat()
                    },
                    ChartValue = processSums[infoKey],
                    YAxisMax = processSums.Values.Max() * 1.10,
                    ChartColor = SelectedGraphType.GraphColor()
                };
                cell.Style.Alignment = DataGridViewContentAlignment.BottomCenter;
                totalProcessSums += Convert.ToDouble(cell.Value);
                dgv[col, 0] = cell;
            });

            // Converts each item's total cell into a horizontal bar with its row colour, scaled
            // against maxValue.
            for (var i = 1; i < dgv.RowCount; i++)
            {
                var cell = dgv[colProcessTime, i].AsHBarChart();
                var tag = dgv.Rows[i].TagOrDefault<IProcessKey>(null);
                var findIndex = (SortedValueList).FindIndex(x => x.Key == tag);
                var color = GetRowGraphColor(tag, findIndex);
                SetDgvHBarChartValue(cell, color, (double)cell.Value, maxValue, GetDgvFormat());
            }

            // Row 0 and the columns up to the total column are frozen, so the totals and row names
            // stay visible while scrolling.
            dgv.Rows[0].Height = 200;
            dgv.Rows[0].Frozen = true;
            dgv.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.EnableResizing;

            dgv.Columns[1].Frozen = true;

            // Tooltips give the value and its share of the grand total. Example: 30 of 120 gives
            // "25.0%". With a zero total the double division yields a non-finite result.
            CurrentDataSet.ForEach((i, source) =>
            {
                var index = i + 1;
                var valueCell = dgv[colProcessTime, index];
                var value = Convert.ToDouble(valueCell.Value);
                valueCell.ToolTipText = string.Format(ResStr(35), value.ToString("F1"));
                value = value / totalTime * 100;
                valueCell.ToolTipText += cboFilterType.Text + " " + value.ToString("F1") + "%";
            });

            // Program column tooltips give the column sum and its share of the sum over all
            // program columns.
            DgvPrgClms.ForEach((infoKey, col) =>
            {
                var cell = dgv[col, 0];
                var processSUm = Convert.ToDouble(cell.Value);

                cell.ToolTipText = string.Format(ResStr(36), processSUm.ToString("F1"));
                processSUm = processSUm / totalProcessSums * 100;
                cell.ToolTipText += string.Format(ResStr(37), processSUm.ToString("F1"), ToolNoNameClmHeader);
            });

            // Sums each key's values over all items. In average mode it divides by the key's
            // count, using 0 for keys with no positive count.
            Dictionary<PipeProcessInfoKey, double> GetProcessSUms()
            {
                var result = new Dictionary<PipeProcessInfoKey, double>();
                {
                    foreach (var data in CurrentDataSet)
                    {
                        foreach (var (infoKey, val) in data.ProcessTimes)
                        {
                            if (!result.ContainsKey(infoKey))
                                result.Add(infoKey, 0);
                            result[infoKey] += val;
                        }
                    }

                    if (CurrentIsCutAndMcAndAve)
                    {
                        foreach (var key in result.Keys.ToList())
                        {
                            var count = ProcessCount.ValueOrDefault(key);
                            if (count <=0){
                                result[key] = 0;
                            }
                            else{
                                result[key] /= count;
                            }
                        }
                    }
                }

                return result;
            }
        }

        /// <summary>
        /// Reorders only the display order of the program columns, starting at display index 2
        /// after the two fixed columns. Example: totals 5, 2 and 9 sorted by time, descending, show
        /// as 9, 5, 2.
        /// </summary>
        private void SortDgvColumns()
        {
            var sortItem = cboSortItem.SelectedItem<ColumnSortType>();

            var sortIsAscending = bolSortIsAscending.Value;

            var ignores
                = DgvPrgClms
                    .Where(x => x.Key.IsLastKey)
                    .Select(x => x.Value)
                    .ToList();

            List<DataGridViewTextBoxColumn> newCols;

            switch (sortItem)
            {
                case ColumnSortType.ProcessName:
                    newCols
                        = DgvPrgClms.Values
                            .OrderBy(x => x.HeaderText)
                            .ToList();
                    break;
                // Time and PauseTime both order by the row-0 total of each column.
                case ColumnSortType.Time:
                    newCols
                        = DgvPrgClms.Values
                            .OrderBy(x => dgv[x, 0].Value)
                            .ToList();
                    break;
                case ColumnSortType.PauseTime:
                    {
                        newCols
                            = DgvPrgClms.Values
                                .OrderBy(x => dgv[x, 0].Value)
                                .ToList();

                        break;
                    }

                default:
                    // An unlisted sort item leaves the current column order.
                    return;
            }

            if (!sortIsAscending)
                newCols.Reverse();

            // IsLastKey columns are moved to the end after the direction is applied, so they stay
            // last in either direction.
            if (ignores.Count > 0)
            {
                foreach (var ignore in ignores)
                {
                    newCols.Remove(ignore);
                    newCols.Add(ignore);
                }
            }

            newCols.ForEach((i, x) =>
            {
                dgv.Columns[dgv.Columns.IndexOf(x)].DisplayIndex = i + 2;
            });
        }

        public override bool CanExportTool => Seq.CanExportToolInfo();

        /// <summary>
        /// Exports with an empty tool number list for the first machine; First throws when the
        /// sequence has no machine.
        /// </summary>
        public override void ExportTool() => Seq.ExportTool(new ToolExportArgs()
        {
            ToolNos = new List<int>() ,
            McId = Seq.CurrentMcs.First().McId
        });

        /// <summary>
        /// The improvement menu is offered only for the improvement-potential graph.
        /// </summary>
        public override bool CanConsiderKaizenFromButton => SelectedGraphType == GraphDataType.ImpPotential;

        /// <summary>
        /// Redraws from the cached data after the sum/average choice changes, without fetching
        /// again.
        /// </summary>
        private void cboDispList_SelectionChangeCommitted(object sender, EventArgs e)
        {
            OnCtlChange(true);
            Draw();
        }

        /// <summary>
        /// Adds a sheet with the other value type to an existing Excel file. Nothing happens for a
        /// missing path or outside the cut-and-MC case. The work runs on the UI thread.
        /// </summary>
        public void AddExcelActionInner(string excelFilePath)
        {
            if (StringMixIn.IsNullOrEmpty(excelFilePath) || !File.Exists(excelFilePath))
                return;

            if (!CurrentIsCutAndMc) return;

            var currentType = Config.Step2BValueType;

            Invoke(new Action(() =>  {
                try
                {
                    // The value type is flipped so the grid redraws with the other values, and
                    // Refresh paints it before the grid is exported.
                    Config.Step2BValueType = currentType == Step2BValueType.Average ? Step2BValueType.Sum : Step2BValueType.Average;

                    Draw();

                    Refresh();

                    ExcelEPPlus.Write(excelFilePath, excelFilePath, (wb) => {

                        var ws = EPPlusMixIn.Add(wb.Sheets(), "");
                        ws.Name = Config.Step2BValueType.GetName();
                        // When the shown type was Average, the new Sum sheet is moved to position
                        // 1. Sheets 1 and 2 are then named Sum and Average, so Sum comes first
                        // either way.
                        if (currentType == Step2BValueType.Average)
                        {
                            wb.Sheets().MoveBefore(ws.Index, 1);
                        }
                        wb.Sheets()[1].Name = Step2BValueType.Sum.GetName();
                        wb.Sheets()[2].Name = Step2BValueType.Average.GetName();

                        new DataGridViewToExcel().Write(dgv, ws);
                    });
                }
                finally
                {
                    // The original type is restored and the grid redrawn even when writing the
                    // file throws.
                    Config.Step2BValueType = currentType;

                    Draw();

                    Refresh();
                }
                    
                
            }));
        }
    }
}
