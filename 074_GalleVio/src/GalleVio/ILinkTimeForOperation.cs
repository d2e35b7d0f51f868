/*
 * Read-only contract for a link period: its start and end times, plus the operational loss and
 * working time within it.
 */
using System;

namespace GalleVio
{
    /// <summary>
    /// 稼働率情報を返す機能を持つオブジェクトのインターフェース
    /// リンク時間を指定した時に 稼働率情報を取得するメソッドを提供する。
    /// </summary>
    public interface ILinkTimeForOperation
    {
        DateTime StartDate { get; }
        DateTime EndDate { get; }

        double WorkerLinkOperationalLoss { get; } // 作業者リンク時間中の操業ロス
        double WorkerLinkWorkingTime { get; } // 作業者リンク時間中の作業時間
    }
}
