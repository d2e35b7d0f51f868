/*
 * Pairs a cut-result graph with a program code view so that a span picked in either one is shown
 * in both. Init stores the result, graph items, selection flags and callbacks, and must run before
 * the control loads, because the Load handler builds everything from CurrentResult and does
 * nothing if it is null. Selections in the code view become TargetSpans, which are reported
 * through OnSetTargetSpans and OnSetCodePrgSpans. Those selections also become HighLights, which
 * Draw copies into the graph. A click on the graph moves the code view selection to the clicked
 * date.
 */
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;

using Ralvero.Common.Data;
using Ralvero.Common.UI;

using EvlaTix.KMLib;
using EvlaTix.KMLib.Controls;
using EvlaTix.KMLib.CutResults;
using EvlaTix.KMLib.Work;
using EvlaTix.KMLib.ToolRelated;
using EvlaTix.KMLib.Mc;
using EvlaTix.KMLib.ShareConfigs;

namespace EvlaTix.KMVL.Ctrls
{
    public partial class PrgSpanSelectCtrl : UserControl
    {
        #region Properties
        /// <summary>
        /// When this is null at load time, neither the graph nor the code view is initialized.
        /// </summary>
        ICutResult CurrentResult { get; set; }
        CutResultSeq CutResultSeq { get; set; }
        public bool EnableMultiPrgSelect { get; set; }
        public bool EnableSkipPrgSelect { get; set; }
        /// <summary>
        /// The graph holds this list by reference, so replacing the list means handing the new one
        /// to the graph again.
        /// </summary>
        List<CutResultGraphDisplayItem> DisplayGraphItems { get; set; } = new List<CutResultGraphDisplayItem>();
        List<PrgSpan> TargetSpans { get; set; } = new List<PrgSpan>();
        /// <summary>
        /// Only the contents change; each Draw copies them into the graph's own highlight list.
        /// </summary>
        List<IDateTimeRange> HighLights { get; } = new List<IDateTimeRange>();

        /// <summary>
        /// The no-op defaults let the handlers below raise these callbacks before Init has run.
        /// </summary>
        public EventHandler OnCtrlChange { get; set; } = (_, _) => { };
        public EventHandler<List<PrgSpan>> OnSetTargetSpans { get; set; } = (_, _) => { };
        public EventHandler<List<PrgSpan>> OnSetCodePrgSpans { get; set; } = (_, _) => { };
        #endregion

        #region Constructor
        public PrgSpanSelectCtrl()
        {
            InitializeComponent();

            // In the designer the control stops after building its layout, skipping runtime font
            // and tab setup.
            if (Program.IsDesignMode) { return; }
            Gui.Init(this);
            this.ChangeFont();
            this.RefreshTabIndex();
        }
        #endregion

        /// <summary>
        /// The graph items are copied into a new list, so later changes to the caller's sequence do
        /// not reach this control.
        /// </summary>
        public void Init(PrgSpanSelectCtrlInitArgs args)
        {
            CurrentResult = args.CurrentResult;
            DisplayGraphItems = args.GraphItems.ToList();
            EnableMultiPrgSelect = args.EnableMultiPrgSelect;
            EnableSkipPrgSelect = args.EnableSkipPrgSelect;
            OnCtrlChange = args.OnCtrlChange;
            OnSetTargetSpans = args.OnSetTargetSpans;
            OnSetCodePrgSpans = args.OnSetCodePrgSpans;
        }

        #region Event related
        private void Ctrl_Change(object sender, EventArgs e)
        {
            // The owner is notified first and the highlights are redrawn afterwards.
            this.OnCtrlChange(this, EventArgs.Empty);
            Draw();
        }
        #endregion

        #region Methods
        /// <summary>
        /// Only the highlight layer is redrawn here; a full graph draw happens in InitAndDraw and
        /// after the series settings dialog.
        /// </summary>
        public void Draw()
        {
            ctrlPrg.SetPgDgvFont();
            graph.HighLights.Clear();
            graph.HighLights.AddRange(HighLights);
            graph.DrawHighLight();
        }
        #endregion

        #region Methods: Graph Color Setting
        private void btnSeriesSetting_Click(object sender, EventArgs e)
        {
            var dlg = new CutGraphConfigForm();
            // The dialog edits clones, so a cancelled dialog leaves DisplayGraphItems unchanged.
            dlg.Items.Initialize(this.DisplayGraphItems.Select(x => x.Clone()));
            dlg.Seq = this.CutResultSeq;
            if (dlg.ShowDialogAndDispose(this.Parent).IsNotOk()) { return; }

            // Need redraw
            Skin.Progress(ResStr(1), () =>
            {
                // Changed items will set to this member.
                // But save color shoul be passed between CutGraphConfigForm.
                // So clone item.
                this.DisplayGraphItems = dlg.Items.Select(x => x.Clone()).ToList();
                Skin.Log("CutGraph", "GraphDraw", (log) =>
                {
                    // The list was replaced above, so the graph must be pointed at the new
                    // instance before it redraws.
                    this.graph.OverwriteDisplayGraphItemsReference(DisplayGraphItems);
                    this.graph.Draw(true);
                    log.AddLog("UpdateCustomAxis");
                });
            });

        }
        #endregion

        #region Methods: Spans
        /// <summary>
        /// A single range is wrapped in a one-item list; the highlights are then replaced, not
        /// added to.
        /// </summary>
        private void SetHighLights(IDateTimeRange dates)
        {
            SetHighLights(new List<IDateTimeRange> { dates });
        }
        private void SetHighLights(IList<IDateTimeRange> dates)
        {
            HighLightChange(dates);
        }


        #endregion

        #region event
        private void ConditionCtrl_Load(object sender, EventArgs e)
        {
            if (Program.IsDesignMode) { return; }
            if (this.CurrentResult is null) { return; }

            Draw();

            InitAndDraw();
            // The handler is attached after InitAndDraw, so changing the display value type raises
            // OnCtrlChange only once the graph is set up.
            this.graph.DisplayValueTypeChange += Ctrl_Change;
        }
        #endregion
        // -------------------------------------------------
        // span

        private void SetSpan(List<PrgSpan> spanList)
        {

            // The spans are copied into a new list, and the callback gets another copy, so neither
            // the code view nor the receiver can change TargetSpans.
            this.TargetSpans = new(spanList);
            this.OnSetTargetSpans(this, this.TargetSpans.ToList());
        }

        private void ctrlPrg_HighLightChange(object sender, EventArgs e)
        {
            SetSpan(ctrlPrg.SelectedSpans);
            HighLightChange(this.TargetSpans.Cast<IDateTimeRange>().ToList());
        }

        public void SetCtrlSpans()
        {
            // Code spans are reported on every call, but TargetSpans is kept unchanged when
            // nothing is selected, so an empty selection does not clear the last target.
            this.OnSetCodePrgSpans(this, new List<PrgSpan>(ctrlPrg.SelectedCodePrgSpan));
            if (ctrlPrg.SelectedSpans.Count <= 0) { return; }

            SetSpan(ctrlPrg.SelectedSpans);
        }
        /// <summary>
        /// A selection highlights the spans of SelectedHighlightInfos, which need not equal
        /// SelectedSpans.
        /// </summary>
        private void ctrlPrg_SelectionChange(object sender, EventArgs e)
        {
            SetCtrlSpans();

            // Cutゾーンの選択
            SetHighLights(
                ctrlPrg.SelectedHighlightInfos.Select(x => x.Span).ToArray()
            );
        }
        /// <summary>
        /// The clicked date goes to the code view, which chooses the matching selection there.
        /// </summary>
        private void graph_GraphClick(object sender, DateTimeEventArg e)
        {
            ctrlPrg.Select(e.Date);
        }


        private void HighLightChange(IList<IDateTimeRange> dates)
        {
            HighLights.Initialize(dates);
            Draw();
        }
        /// <summary>
        /// Requires CurrentResult to be set. When LoadResult is null, the tool number falls back to
        /// Tool.InvalidNo.
        /// </summary>
        private CutResultSeq CreateSeq()
        {
            var result = this.CurrentResult;
            return new CutResultSeq(
                result,
                result.TargetPathNo,
                result.LoadResult?.Config.ToolNo ?? Tool.InvalidNo,
                false
            );
        }
        private void InitAndDraw()
        {
            // The sequence is kept so that the series settings dialog works on the same sequence
            // as the graph.
            CutResultSeq = CreateSeq();

            // If below 2 event action will exist, register event now.
            // If these event registered, ctrl will draw(this ctrl).
            this.graph.SetSeriesSettingClick(btnSeriesSetting_Click);
            this.graph.Init(this.CutResultSeq);
            this.graph.OverwriteDisplayGraphItemsReference(DisplayGraphItems);

            var result = this.CurrentResult;

            // The multi-select and skip-select flags are applied before ctrlPrg.Init, so they are
            // in force when the code view is built.
            ctrlPrg.EnableMultiSelect = EnableMultiPrgSelect;
            ctrlPrg.EnableSkipSelect = EnableSkipPrgSelect;
            ctrlPrg.Init(
                CurrentResult, 
                result.TargetPathResult, 
                result.TargetPathNo);

            Program.AddLog("ConditionCtrl", "Init", false);
            this.graph.NotifyChangeToAttachedControls();
            this.graph.Draw(false);

            Draw();
        }

        /// <summary>
        /// Sets the target, syncs the code view and reports its spans. Because SetCtrlSpans may
        /// call SetSpan again with the view's SelectedSpans, the final TargetSpans comes from the
        /// code view.
        /// </summary>
        public void SelectTargetSpan(PrgSpan span)
        {
            this.SetSpan(new List<PrgSpan>() { span });
            ctrlPrg.SetSelectedSpan(span);
            ctrlPrg.Draw();
            SetCtrlSpans();
            SetHighLights(span);

            // Draw current graph conditions(scale and HighLightInfos)
            this.Draw();
        }

        /// <summary>
        /// Resource strings are looked up with this control's class name as the key.
        /// </summary>
        private static string ResStr(int no) => Program.ResStr.Get(nameof(PrgSpanSelectCtrl), no);
    }
}
