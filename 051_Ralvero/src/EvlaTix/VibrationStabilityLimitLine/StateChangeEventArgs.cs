using System;
using JetBrains.Annotations;

namespace EvlaTix.VibrationStabilityLimitLine
{
    /// <summary>
    /// 状態が変化したときのイベント引数
    /// </summary>
    public class StateChangeEventArgs : EventArgs
    {
        /// <summary>
        /// シーケンス状態の種類
        /// </summary>
        public SeqStateType Type { get; set; }

        /// <summary>
        /// 新しく測定するか
        /// </summary>
        public bool IsNewMeas { get; set; }

        /// <summary>
        /// 一覧を再読込するか
        /// </summary>
        public bool NeedDataRefresh { get; set; }

        /// <summary>
        /// 測定シーケンスから来たか
        /// </summary>
        public bool FromMeasSeq { get; set; }

        /// <summary>
        /// 対象の測定データID
        /// </summary>
        [NotNull]
        public string MeasDataId { get; set; } = "";

        /// <summary>
        /// 対象データの設備ID
        /// </summary>
        [NotNull]
        public string DataMcId { get; set; } = "";
    }
}
