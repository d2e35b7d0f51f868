using System;
using System.Collections.Generic;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMVL.ChipFragmentationPrgs;
using EvlaTix.ViewerPluginBase;

namespace EvlaTix.ChipFragParamAutoTunePlugin.Ctrls
{
    /// <summary>
    /// The condition step: the condition handed in with the screen (else the plug-in's default) is
    /// checked against the cut result, the program is calculated from it, and the result step follows.
    /// </summary>
    public class SetConditionCtrl : StepCtrlBase
    {
        public SetConditionCtrl()
        {
            if (Program.IsDesignMode) return;
            KMLib.Controls.Gui.Init(this);
            CtrlDetailMsg = ResStr(1);
        }

        public override bool CanUseNextButton => true;

        public override int StepNo => 2;

        internal List<PrgCondition> Conditions { get; private set; } = new List<PrgCondition>();

        public override void Init()
        {
            var cond = new PrgCondition();
            cond.CopyFrom(Seq.OpenConfig?.PrgCondition ?? Seq.DefaultCondition);
            Conditions = new List<PrgCondition> { cond };
            ValidateCondition(Conditions, Seq.OutFormat);
        }

        public override void GoForward()
        {
            try
            {
                if (!Seq.CheckCondition(Conditions)) return;
                Skin.Progress(ResStr(2), () => Seq.CalcResult(Conditions));
                if (!Seq.ConfirmCondition(Conditions)) return;
                NavigationFrame.Navigate(new ResultCtrl());
            }
            catch (Exception ex)
            {
                Program.ShowErrMsgBox(ex, MsgBoxButtons.OK);
            }
        }

        static string ResStr(int no) => ViewerPlugin.ResStr.Get(nameof(SetConditionCtrl), no);
    }
}
