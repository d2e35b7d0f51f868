#pragma warning disable CS0618 // 型またはメンバーが古い形式です
#pragma warning disable IDE0079 // 不要な抑制を削除します

namespace GalleVio.SqlServerModel
{
    /// <summary>
    /// 搬送ロボの動作状態の種類です。
    /// </summary>
    public enum TransferRobotDetOperationType
    {
        /// <summary>(値無し)</summary>
        None = 0,

        /// <summary>(起動中)</summary>
        Initializing = 1,

        /// <summary>(ステータスアイドル)</summary>
        SystemIdle = 2,

        /// <summary>(ステータスエラー)</summary>
        SystemError = 3,

        /// <summary>(タイマー位置決め開始)</summary>
        PositioningStart = 4,

        /// <summary>(ナビ作動中)</summary>
        NavigationInitializing = 5,

        /// <summary>(経路探索中)</summary>
        RouteSearching = 6,

        /// <summary>(目的位置待ち)</summary>
        WaitingForTargetPosition = 7,

        /// <summary>(障害物検知減速中)</summary>
        ObstacleDetectedDeceleration = 8,

        /// <summary>(経路再探索中)</summary>
        Rerouting = 9,

        /// <summary>(障害物検知停止中)</summary>
        ObstacleDetectedStop = 10,

        /// <summary>(目的位置未到達)</summary>
        NotReachTargetPosition = 11,

        /// <summary>(経路動作初期化中)</summary>
        FixedPathExecInitializing = 12,

        /// <summary>(経路動作終了待ち)</summary>
        FixedPathExecEndWait = 13,

        /// <summary>(経路動作減速中)</summary>
        FixedPathDeceleration = 14,

        /// <summary>(経路動作停止中)</summary>
        FixedPathStop = 15,

        /// <summary>(目標位置検知できなかった時の位置決め停止中)</summary>
        NotDetectTargetPosition = 16,

        /// <summary>The logger's state sent when it closes: the robot counts as stopped (no controller value)</summary>
        Emg = 100,
    }
}
