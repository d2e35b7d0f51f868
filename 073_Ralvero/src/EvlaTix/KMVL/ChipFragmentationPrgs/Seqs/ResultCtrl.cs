/*
 * Shows one step of a sequence: the results in Seq.PrgResult, keyed by condition number, for a
 * chosen condition, axis and program name. The three combo boxes call editor.Update. The editor's
 * CtlToConfig handler copies the combo selections into the private properties, and its ConfigToCtl
 * handler refills the combos and redraws the charts and grids from those properties. Init has to
 * set the axis and program name before the first editor.Update. ShowMaxFeedWarning runs on a
 * worker thread and waits for CtrlShown, which ConfigToCtl sets after the first draw.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;
using Ralvero.Common.UI;
using EvlaTix.KMVL.Properties;
using KDS = EvlaTix.KMVL.ChipFragmentationPrgs.CreateChipFrags;
using Ralvero.Common.Data;
using System.Drawing;
using EvlaTix.KMLib.Controls;
using System.Diagnostics;
using System.Threading;
using EvlaTix.KMLib.Mc;
using EvlaTix.KMVL.ChipFragmentationPrgs.Forms;
using ResString = Ralvero.Common.ResString;

namespace EvlaTix.KMVL.ChipFragmentationPrgs.Seqs
{
    public partial class ResultCtrl : StepCtrlBase
    {

        /// <summary>
        /// Key into CurrentResult.AfterCodes and filter for ChangeBlockNos; it is empty when the
        /// current result has no program names.
        /// </summary>
        public string PrgName { get; private set; } = "";

        /// <summary>
        /// Set to true by Init and by CtlToConfig whenever the condition or program name changes.
        /// </summary>
        public bool UpdatePrgDgv { get; set; }

        /// <summary>
        /// Recomputed in DrawInner; DrawGraph returns at once while it is false.
        /// </summary>
        public bool GraphEnabled { get; set; }

        /// <summary>
        /// Key into Result; CurrentResult's dictionary indexer throws if this number is not
        /// present.
        /// </summary>
        private int SelectedConditionNo { get; set; }

        private ChipFragAxisType TargetAxis { get; set; }

        /// <summary>
        /// Set on the UI thread at the end of ConfigToCtl and polled from the worker thread in
        /// WaitCtrlShown.
        /// </summary>
        public bool CtrlShown { get; set; }

        public ResultCtrl()
        {
            InitializeComponent();

            this.DetailVisible = false;

            /////////////////////////////////////////////////////////////////////
            // デザインモード
            if (Program.IsDesignMode) return;

            /////////////////////////////////////////////////////////////////////
            // 共通初期化
            Gui.Init(this);
            this.ChangeFont();
            this.RefreshTabIndex();

            /////////////////////////////////////////////////////////////////////
            // 個別初期化
            label3.Text = ResStr(7);
            // Designer placeholder texts are replaced by the class's resource strings at indices
            // 7–15, 20 and 21.
            caption1.Text = ResStr(8);
            caption2.Text = ResStr(9);
            btnOutNc.Text = ResStr(10);
            lblMacroWarning.Text = ResStr(11);
            label2.Text = ResStr(12);
            label1.Text = ResStr(13);
            caption3.Text = ResStr(14);
            label4.Text = ResStr(15);
            lblFixedCycleGraphWarn.Text = ResStr(20);
            lblFragPrgWarning.Text = ResStr(21);
        }

        /// <summary>
        /// Forward navigation is turned off; output goes through btnOutNc instead.
        /// </summary>
        public override bool CanUseNextButton => false;

        public override int StepNo => 4;

        private Dictionary<int, KDS.PrgResult> Result => Seq.PrgResult;

        private KDS.PrgResult CurrentResult => Result[SelectedConditionNo];

        /// <summary>
        /// Null-safe, so a missing result or missing DispTargetInfos gives an empty list rather
        /// than an exception.
        /// </summary>
        private List<ChipFragAxisType> AxisTypes => CurrentResult?.DispTargetInfos?.Keys.ToList() ?? new List<ChipFragAxisType>();

        /// <summary>
        /// Distinct program names that own at least one changed block, in sorted order.
        /// </summary>
        private List<string> PrgNames => CurrentResult.ChangeBlockNos.Select(x => x.PrgName).Distinct().OrderBy().ToList();

        private KDS.DisplayTargetInfo CurrentDispTarget
        {
            get
            {
                // An axis with no entry gets a newly constructed DisplayTargetInfo instead of a
                // KeyNotFoundException.
                if (!CurrentResult.DispTargetInfos.ContainsKey(this.TargetAxis)) return new KDS.DisplayTargetInfo();
                return CurrentResult.DispTargetInfos[this.TargetAxis];
            }
        }

        /// <summary>
        /// DrawInner shows or hides these controls together.
        /// </summary>
        private List<Control> GraphCtrlList=>new List<Control> { splitter, pnlGraph,lpGraphAxis };

        /// <summary>
        /// True when FixedCycleMacroNo is non-empty; both graphs are then cleared but not plotted.
        /// </summary>
        private bool HasFixedCycleResult => CurrentResult.FixedCycleMacroNo.IsNullOrEmpty().Not();

        /// <summary>
        /// Last X of the after-curve converted with Sec(); an empty curve gives LastOrDefault's 0.
        /// </summary>
        public TimeSpan MacroPrgTime=> CurrentDispTarget.GraphValues.PointGraphAfter.Xs.LastOrDefault().Sec();
        /// <summary>
        /// MacroNo if it is non-empty, otherwise FixedCycleMacroNo, otherwise "".
        /// </summary>
        public string MacroPrgName => new[] { CurrentResult.MacroNo, CurrentResult.FixedCycleMacroNo }.FirstOrDefault(x => x.IsNullOrEmpty().Not(),"");

        public KDS.PrgBlockSet ChangeBlockNo => CurrentResult.ChangeBlockNos.FirstOrDefault(x => x.PrgName == this.PrgName);

        public override void Init()
        {
            // AxisTypes and PrgNames are read here before editor.Update, because ConfigToCtl
            // selects these values in the combos.
            this.TargetAxis = this.AxisTypes.FirstOrDefault();
            this.PrgName = this.PrgNames.FirstOrDefault() ?? "";
            this.GraphInit(graphPoint);
            this.GraphInit(graphRotate, true);
            this.UpdatePrgDgv = true;
            this.editor.Update(false);
            ShowMaxFeedWarning();
        }

        private Font prgDgvFont;

        public void SetPgDgvFont()
        {
            var oldFont = prgDgvFont;
            // Size scales with the forced rate, for example 12 × 1.25 = 15.
            prgDgvFont = new Font(ResString.FixFontName, 12 * ControlMixIn.ForcedFontSizeRate);
            dgvBasePrg.Font = prgDgvFont;
            dgvSubPg.Font = prgDgvFont;
            // The old font is disposed only after both grids have switched to the new one.
            oldFont?.Dispose();
        }

        protected override void DrawInner()
        {
            SetPgDgvFont();
            this.GraphEnabled = CurrentResult?.DispTargetInfos?.Any() ?? false;
            this.GraphCtrlList.ForEach(x => x.Visible = this.GraphEnabled);

            // Each combo is enabled only when it offers more than one choice.
            this.cboAxis.Enabled = this.AxisTypes.Count > 1;
            this.cboCondition.Enabled = this.Result.Count > 1;
            this.lblMacroWarning.Visible = CurrentResult.OutFormatType.Equals(OutFormatType.CustomMacro);
            this.lblFragPrgWarning.Visible= CurrentResult.OutFormatType.Equals(OutFormatType.PointPrg);
            this.lpAddPrg.Visible = CurrentResult.OutFormatType.Equals(OutFormatType.PointPrg);
            // The warning shows only where a graph would appear but a fixed-cycle result stops it
            // being plotted.
            pnlFixedCycleWarn.Visible = this.HasFixedCycleResult && this.GraphEnabled; 
        }

        private void ShowMaxFeedWarning()
        {
            // Runs off the UI thread, so every control change is marshalled through Invoke.
            Skin.Async(() =>
            {
                var isBack = false;
                try
                {
                    WaitCtrlShown();
                    this.Invoke(new Action(() => { this.Enabled = false; }));
                    // A result that is not Ok navigates back. The finally block then leaves the
                    // control disabled.
                    if (CurrentResult.ShowMaxFeedSpeedCautionMsg().IsNotOk())
                    {
                        this.Invoke(new Action(() => 
                        {
                            isBack = true;
                            this.NavigationFrame.GoBack();
                        }));
                    }
                }
                finally
                {
                    if(isBack.Not())this.Invoke(new Action(() => { this.Enabled = true; }));
                }
            });
        }

        /// <summary>
        /// Polls every 1 ms and gives up after 10 000 ms, so the warning proceeds even if the
        /// control was never shown.
        /// </summary>
        private void WaitCtrlShown()
        {
            var sw = Stopwatch.StartNew();
            while (true)
            {
                try
                {
                    if (this.CtrlShown)break;  
                    if (sw.ElapsedMilliseconds >= 10000)break;
                }
                finally
                {
                    Thread.Sleep(1); 
                }
            }
        }

        private void btnOutNc_Click(object sender, EventArgs e)
        {
            var warningList = Seq.CreateWarningList();
            // Each warning is formatted with resource 22 and joined with a blank line; no warnings
            // gives "".
            var warningMsg = warningList.Count <= 0 ? "" : warningList.Select(x => $"{ResStr(22).FormatStr(x)}").JoinStr("\n\n");
            // The completion hook fires only when the output dialog returns Ok.
            if (ResultOutPutForm.Show(this, warningMsg,Seq.CreateNoteMsg(), Seq.OutputDirectory, Seq.OutputResult).IsOk())
            {
                this.OnOutputResultCompleted();
            }
        }

        public void DoOutputResult()
        {
            // Sends programmatic output through the same click handler, with its warnings and
            // dialog.
            this.btnOutNc.PerformClick();
        }

        /// <summary>
        /// Empty here; subclasses can react after a successful output.
        /// </summary>
        public virtual void OnOutputResultCompleted()
        {
            
        }

        private void ctrl_change(object sender, EventArgs e)
        {
            // Shared by the condition, axis and program combos, and also by the program combo's
            // VisibleChanged.
            this.editor.Update();
        }

        private void DrawGraph()
        {
            if (this.GraphEnabled.Not())return;
            DrawPointGraph();
            DrawRotateGraph();
        }

        private void DrawPointGraph()
        {
            var graph = this.graphPoint;
            // Resets any zoom before redrawing, so the new data is not shown through an old zoom
            // window.
            graph.Zoom.Undo();
            graph.XAxis.Title.Text = ResStr(1);
            graph.YAxis.Title.Text = ChipFragAxisTypeMixIn.GraphAxisLabel(this.TargetAxis);
            graph.Series.Clear();

            // Axis titles are still updated, leaving an empty, labelled chart.
            if (this.HasFixedCycleResult) return;

            var beforeGraph = NonValueToNaN(CurrentDispTarget.GraphValues.PointGraphBefo);
            // Before is drawn in orange and after in aqua; SetNullIfNaN leaves gaps at NaN points.
            var line1=graph.AddLineAndPointsSeries(beforeGraph.Xs, beforeGraph.Ys, Color.Orange);
            line1.SetNullIfNaN();
            line1.Pointer.Visible = false;

            var afterGraph = NonValueToNaN(CurrentDispTarget.GraphValues.PointGraphAfter);
            var line2 = graph.AddLineAndPointsSeries(afterGraph.Xs, afterGraph.Ys, Color.Aqua);
            line2.SetNullIfNaN();
            line2.Pointer.Visible = false;
        }

        /// <summary>
        /// Maps X and Y separately, so (2.0, invalid) becomes (2.0, NaN) and the point pairs stay
        /// aligned.
        /// </summary>
        private XyList<double> NonValueToNaN(XyList<double> graphData)
        {
            var xs = graphData.Xs.Select(x => x.IsValue().Not() ? double.NaN : x);
            var ys = graphData.Ys.Select(x => x.IsValue().Not() ? double.NaN : x);
            return new XyList<double>(xs, ys);
        }

        private void DrawPrg()
        {
            try
            {
                // The grids are hidden while rows are filled; finally shows them again even if
                // filling throws.
                this.dgvBasePrg.Visible = false;
                this.dgvSubPg.Visible = false;
                var destPrg = CurrentResult.AfterCodes[this.PrgName];
                this.dgvBasePrg.RowCount = destPrg.Count;
                for (var i = 0; i < dgvBasePrg.RowCount; i++)
                {
                    this.dgvBasePrg[this.clmBasePrg, i].Value = destPrg[i];
                    var color = Gui.DarkMode ? Color.Green : Color.LightGreen;
                    // Lines whose (PrgName, index) pair is not a changed block lose the green
                    // highlight.
                    if (CurrentResult.ChangeBlockNos.Contains(new KDS.PrgBlockSet(this.PrgName, i)).Not())
                    {
                        color = Color.Empty;
                    }
                    this.dgvBasePrg[this.clmBasePrg, i].Style.SetBackColors(color);
                }
                // Scrolling is delayed by 100 ms and posted back to the UI thread, so it runs
                // after the grid has laid out its new rows.
                Skin.Async(() =>
                {
                    Thread.Sleep(100);
                    this.BeginInvoke(new Action(() =>
                    {
                        var scrollIdx = CurrentResult.ChangeBlockNos.FirstOrDefault(x => x.PrgName.Equals(this.PrgName)).PrgBlock;
                        dgvBasePrg.ScrollAt(this.clmBasePrg.Index, scrollIdx);
                    }));
                });
    

                if (CurrentResult.OutFormatType.Equals(OutFormatType.PointPrg))
                {
                    var sub = CurrentDispTarget.FragPrg.PrgCode;
                    this.dgvSubPg.RowCount = sub.Count;
                    for (var i = 0; i < dgvSubPg.RowCount; i++)
                    {
                        this.dgvSubPg[this.clmSubPg, i].Value = sub[i];
                    }
                    // The size label uses the point program's GetPrgSize value with a KB suffix.
                    this.lblPgSize.Text = $"{sub.GetPrgSize()} KB";
                }
            }
            finally
            {
                this.dgvBasePrg.Visible = true;
                this.dgvSubPg.Visible = true;
            }
        }

        private void DrawRotateGraph()
        {
            var graph = this.graphRotate;
            graph.Zoom.Undo();
            graph.YAxis.Title.Text = ResStr(3);
            graph.XAxis.Title.Text = ChipFragAxisTypeMixIn.GraphAxisLabel(this.TargetAxis);
            graph.YAxis.Automatic = false;
            // The angle axis is fixed at 0–360 with ticks every 90.
            graph.YAxis.Minimum = 0;
            graph.YAxis.Maximum = 360;
            graph.YAxis.Increment = 90;
            graph.YAxis.MaximumOffset = 5;
            graph.YAxis.MinimumOffset = 0;
            // The X direction flips when the graph values report MoveToPositiveSide.
            graph.XAxis.Inverted = CurrentDispTarget.GraphValues.MoveToPositiveSide();
            graph.Series.Clear();
            if (this.HasFixedCycleResult) return;
            foreach (var (list,i) in CurrentDispTarget.GraphValues.RotateGraphValue.AndIndex())
            {
                var data = NonValueToNaN(list);
                // Colours alternate by index: series 0 is red, 1 royal blue, 2 red again.
                var line = graph.AddLineAndPointsSeries(data.Xs, data.Ys, i % 2 == 0 ? Color.Red : Color.RoyalBlue);
                line.SetNullIfNaN();
                line.Pointer.Visible=false;
                line.LinePen.Width = 3;
            }
        }

        private void editor_ConfigToCtl(object sender, EventArgs e)
        {
            // Runs under a progress display and log scope; fills every combo from the current
            // state and then redraws.
            Skin.Progress(ResStr(19), () =>
            {
                Skin.Log(this.Method(nameof(editor_ConfigToCtl)), "", log =>
                {
                    this.cboAxis.Items.Set(this.AxisTypes, x=>x.Name());
                    this.cboAxis.SelectItem(this.TargetAxis);
                    var conditionNo = this.Result.Keys.ToList();
                    // Condition keys are shown 1-based, so key 0 is formatted with 1.
                    this.cboCondition.Items.Set(conditionNo, x => string.Format(ResStr(6), x + 1));
                    this.cboCondition.SelectItem(this.SelectedConditionNo);
                    this.cboPrgName.Items.Set(this.PrgNames);
                    this.cboPrgName.SelectItem(this.PrgName);
                    this.cboPrgName.Enabled = this.cboPrgName.Items.Count > 1;
                    DrawInner();
                    DrawGraph();
                    DrawPrg();
                    // Releases WaitCtrlShown in ShowMaxFeedWarning.
                    CtrlShown = true;
                });
            });
        }

        private void editor_CtlToConfig(object sender, EventArgs e)
        {
            this.TargetAxis = this.cboAxis.SelectedItem<ChipFragAxisType>();

            var beforeNo = this.SelectedConditionNo;
            this.SelectedConditionNo = cboCondition.SelectedItem<int>();

            var beforPgName = this.PrgName;
            this.PrgName = cboPrgName.SelectedItem<string>();

            // For example, moving from condition 0 to 1 sets the flag and resets the axis to the
            // first axis of the new result.
            UpdatePrgDgv = beforeNo != this.SelectedConditionNo || beforPgName != this.PrgName;
            if (this.UpdatePrgDgv && this.AxisTypes.Any()) this.TargetAxis = this.AxisTypes.First();
            if (beforeNo != this.SelectedConditionNo)
            {
                // The previous name may not exist under the new condition, so it resets to the
                // first one; First() throws when there are none.
                this.PrgName = this.PrgNames.First();
            }
        }

        /// <summary>
        /// Adds a dummy series, uses 40-pixel side margins and automatic axes with 10-pixel
        /// offsets. The rotate graph also inverts Y and moves both axes to the other side.
        /// </summary>
        private void GraphInit(TChartEx graph, bool isRotateGraph=false)
        {
            graph.AddDummySeries();
            graph.Panel.MarginLeft = 40;
            graph.Panel.MarginRight = 40;
            graph.XAxis.Automatic = true;
            graph.YAxis.Automatic = true;
            graph.Zoom.SetParam();
            graph.XAxis.MaximumOffset = 10;
            graph.XAxis.MinimumOffset = 10;
            graph.YAxis.MaximumOffset = 10;
            graph.YAxis.MinimumOffset = 10;
            if (isRotateGraph)
            {
                graph.YAxis.Inverted = true;
                graph.YAxis.OtherSide = true;
                graph.XAxis.OtherSide = true;
            }
        }

        /// <summary>
        /// Looks up a localised string by this class's name and an index.
        /// </summary>
        private static string ResStr(int no) =>
            Program.ResStr.Get(nameof(ResultCtrl), no);

        private void ResultCtrl_Load(object sender, EventArgs e)
        {

        }
    }
}
