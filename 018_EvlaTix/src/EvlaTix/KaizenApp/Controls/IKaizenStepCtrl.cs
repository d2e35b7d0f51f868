namespace EvlaTix.KaizenApp.Controls
{
    /// <summary>A step's control of the Kaizen form (StepCtrlBase)</summary>
    interface IKaizenStepCtrl
    {
    }
}
