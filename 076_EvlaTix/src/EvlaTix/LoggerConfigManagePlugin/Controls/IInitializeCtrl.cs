using System;

namespace EvlaTix.LoggerConfigManagePlugin.Controls
{
    /// <summary>
    /// ロガー初期化ウィザードの各ステップの画面
    /// </summary>
    internal interface IInitializeCtrl
    {
        /// <summary>The wizard step this screen shows</summary>
        InitializeStateType CtrlStateType { get; }

        /// <summary>Raised when the screen's own action asks the wizard to go to the next step</summary>
        event EventHandler NextCtrlRequest;

        /// <summary>Only the current step's screen is visible</summary>
        bool Visible { set; }

        /// <summary>The wizard's Next button stays disabled while this is true</summary>
        bool DisabledNextButton { get; }

        void Draw();

        /// <summary>Called when another device ID has been entered</summary>
        void OnDeviceChanged();
    }
}
