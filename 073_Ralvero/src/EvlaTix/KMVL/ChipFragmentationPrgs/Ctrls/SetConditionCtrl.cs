using System;
using System.Collections.Generic;
using System.Windows.Forms;
using Ralvero.Common;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using GalleVio.ChipFragmentationPrgs;
using EvlaTix.KMLib.Mc;
using EvlaTix.KMVL.Ctrls;
using EvlaTix.KMVL.ChipFragmentationPrgs.Seqs;

namespace EvlaTix.KMVL.ChipFragmentationPrgs.Ctrls
{
    /// <summary>
    /// The condition step: the program span is picked on the cut result's graph and code, the
    /// condition (handed in with the screen, else the default) is edited beside it; Next checks it,
    /// calculates the program and shows the result step.
    /// </summary>
    public class SetConditionCtrl : StepCtrlBase
    {
        readonly PrgSpanSelectCtrl spanSelect = new PrgSpanSelectCtrl { Name = "spanSelect", Dock = DockStyle.Fill };
        readonly PropertyGrid grid = new PropertyGrid { Name = "grid", Dock = DockStyle.Right, Width = 300, ToolbarVisible = false };

        public SetConditionCtrl()
        {
            pnlMain.Controls.AddRange(new Control[] { spanSelect, grid });
            spanSelect.BringToFront();
            if (Program.IsDesignMode) return;
            KMLib.Controls.Gui.Init(this);
            CtrlDetailMsg = ResStr(1);
        }

        public override bool CanUseNextButton => true;

        public override int StepNo => 3;

        public PrgCondition Condition { get; private set; }

        List<PrgCondition> Conditions => new List<PrgCondition> { Condition };

        /// <summary>The conditions edited (one)</summary>
        public List<PrgCondition> GetConditions() => Conditions;

        /// <summary>Picks the first of the spans as the target, as a pick on the graph does</summary>
        public void SetSelectSpan(List<PrgSpan> spans)
        {
            if (spans.Count > 0) spanSelect.SelectTargetSpan(spans[0]);
        }

        /// <summary>The step after this one: the result</summary>
        public virtual Control GetForwardPage() => new Seqs.ResultCtrl();

        public override void Init()
        {
            if (Condition != null) return;
            Condition = new PrgCondition();
            Condition.CopyFrom(Seq.OpenConfig?.PrgCondition ?? Seq.DefaultCondition);
            ValidateCondition(Conditions, Seq.OutFormat);
            grid.SelectedObject = Condition;
            spanSelect.Init(new PrgSpanSelectCtrlInitArgs
            {
                CurrentResult = Seq.CurrentResult,
                GraphItems = Seq.GraphItems,
                EnableMultiPrgSelect = Seq.IsMultiPrgSelectForceDisable.Not(),
                OnSetTargetSpans = (s, spans) => Condition.TargetSpans = spans,
                OnSetCodePrgSpans = (s, spans) => Condition.CodePrgSpans = spans,
            });
        }

        public override void GoForward()
        {
            try
            {
                if (Seq.CheckCondition(Conditions).Not()) return;
                Skin.Progress(ResStr(2), () => Seq.CalcResult(Conditions));
                if (Seq.ConfirmCondition(Conditions).Not()) return;
                NavigationFrame.Navigate(GetForwardPage());
            }
            catch (Exception ex)
            {
                Program.ShowErrMsgBox(ex);
            }
        }

        static string ResStr(int no) => Program.ResStr.Get(nameof(SetConditionCtrl), no);
    }
}
