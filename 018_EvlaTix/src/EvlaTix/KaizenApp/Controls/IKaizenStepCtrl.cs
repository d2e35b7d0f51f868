using EvlaTix.KaizenApp.ShareConfig;

namespace EvlaTix.KaizenApp.Controls
{
    /// <summary>A step's control of the Kaizen form (StepCtrlBase): what the step sequence asks of the current step's control
    /// when it goes on, replays a shortcut or opens a condition</summary>
    interface IKaizenStepCtrl
    {
        (bool moveNext, string errorMessage) MoveNextVerification();
        void MoveNextFuncForCondition();
        StepCtrlConfig GetStepCtrlConfig();
        void SetStepCtrlConfig(StepCtrlConfig stepCtrlConfig);
    }
}
