using System;
using System.IO.Pipes;
using Ralvero.Valvario.KMS.Mobile;
using EvlaTix.KMLib;
using System.IO.Compression;
using System.Windows.Forms;

namespace GalleVio
{
    /// <summary>
    /// No member has an explicit value, so Func is 0 and is what default(CutTorqueSrc) gives, not
    /// None. Code must set None explicitly when no source applies.
    /// </summary>
    public enum CutTorqueSrc
    {
        Func,
        Torque,
        MainAxisLoad,
        None,
        Torque_tMs,
        Hobbing_tMs,
        Hobbing_os,
        /// <summary>The torque read from a PMC address</summary>
        Pmc,
        All,
        /// <summary>The target path's own (the AI learning's trends before one names its source)</summary>
        TargetPath,
    }

    public enum CallbackNotifyType
    {
        /// <summary>
        /// Values are implicit, running from 0 for ProductionVolumeChanged upward. Insert new kinds
        /// only at the end so that values exchanged as integers keep their meaning.
        /// </summary>
        ProductionVolumeChanged,
        ToolLifeTimeResetRequested,
        SetLoggerConfig,
        RemoteSupportWakeUp,
        RemoteSupportStop,
        DetailDataRequest,
        ResultCollectionInfoChanged,
        SetOpcServerConfig,
        ChipFragAutoTuneStart,
        RemoteDesktopRequested,
        RemoteConfigChanged,
        RemoteSwitchPress,
        RemoteCameraCapture,
        RemoteCameraComplete,
        RemoteSupportWakeUpForMyMc,
        ConsumableReset,
        TransferRobotControl,
        TransferRobotUpdate,
        ToolLifeConfigChange,
        WorkIdScheduleChange,
        TransferRobotRunMcIoTest,
        RobotMcLinkNotification,
        // Other names of the kinds above (no new values)
        StartChipFragAutoTune = ChipFragAutoTuneStart,
        RobotWorkIdScheduleChange = WorkIdScheduleChange,
    }

}
