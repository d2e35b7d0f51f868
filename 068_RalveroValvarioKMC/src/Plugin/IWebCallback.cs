/*
 * Defines a set of events that an implementing object raises to notify its subscribers; some
 * events hand over a typed payload, while the rest pass only sender and EventArgs.
 */
using System;
using System.ServiceModel;
using GalleVio.Callbacks;

namespace Ralvero.Valvario.KMC.Plugin
{
    #region [Callback definitions]

    /// <summary>
    /// The implementer decides when each event fires. In a field-like implementation, an event with
    /// no handler attached is null, so raising it needs a null check.
    /// </summary>
    public interface IWebCallback
    {
        /// <summary>
        /// These four use the non-generic EventHandler, so handlers get no data beyond sender and
        /// EventArgs.
        /// </summary>
        event EventHandler ProductionVolumeChanged;
        event EventHandler ToolLifeTimeResetRequested;
        event EventHandler ResultCollectionInfoChanged;
        event EventHandler SetOpcServerConfig;
        /// <summary>
        /// The generic EventHandler events pass their payload types from GalleVio.Callbacks as the
        /// second handler argument.
        /// </summary>
        event EventHandler<ChipFragAutoTuneStartCallbackNotifyInfo> StartChipFragAutoTune;
        /// <summary>
        /// Like the first four events, these two carry no payload.
        /// </summary>
        event EventHandler RemoteDesktopRequested;
        event EventHandler RemoteConfigChanged;
        event EventHandler<RemoteSwitchPressCallbackNotifyInfo> RemoteSwitchPress;
        event EventHandler<RemoteCameraCaptureCallbackNotifyInfo> RemoteCameraCapture;
        event EventHandler<RemoteCameraCompleteCallbackNotifyInfo> RemoteCameraComplete;
        event EventHandler<ConsumableResetCallbackNotifyInfo> ConsumableReset;
        event EventHandler<TransferRobotControlNotifyInfo> TransferRobotControl;
        event EventHandler<TransferRobotUpdateInfo> TransferRobotUpdate;
        event EventHandler<TransferRobotRunMcIoTestNotifyInfo> TransferRobotRunMcIoTest;
    }

    #endregion [Callback definitions]
}
