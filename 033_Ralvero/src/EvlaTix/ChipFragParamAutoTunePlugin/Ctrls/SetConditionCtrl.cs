using System.Windows.Forms;

namespace EvlaTix.ChipFragParamAutoTunePlugin.Ctrls
{
    /// <summary>
    /// The condition step, KMVL's that 034 shares: the program span is picked on the cut result's graph and code,
    /// the condition (handed in with the screen, else the plug-in's default) is edited beside it; Next checks it,
    /// calculates the program and shows the tune's result step.
    /// </summary>
    public class SetConditionCtrl : KMVL.ChipFragmentationPrgs.Ctrls.SetConditionCtrl
    {
        public override int StepNo => 2;

        public override Control GetForwardPage() => new ResultCtrl();
    }
}
