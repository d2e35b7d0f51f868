using System;
using Ralvero.Common.Data;
using EvlaTix.KMLib;

namespace GalleVio {
    /// <summary>
    /// ツール再生成バッチの状態を取得します。
    /// </summary>
    public class RemoteBatchState {
        /// <summary>
        /// 処理開始時刻を取得、設定します。
        /// </summary>
        public DateTime BeginDate { get; set; }

        /// <summary>
        /// 処理終了時刻を取得、設定します。
        /// </summary>
        public DateTime EndDate { get; set; }

        /// <summary>
        /// 処理対象件数を取得、設定します。
        /// </summary>
        public int TotalCount { get; set; }

        /// <summary>
        /// 処理完了件数を取得、設定します。
        /// </summary>
        public int FinishCount { get; set; }

        /// <summary>
        /// 処理の経過時間を取得、設定します。
        /// </summary>
        public TimeSpan SumTime { get; set; }

        /// <summary>
        /// 処理成功件数を取得、設定します。
        /// </summary>
        public int ValueCount { get; set; }

        /// <summary>
        /// ログを取得、設定します。
        /// </summary>
        public string Log { get; set; } = "";

        /// <summary>
        /// This is the average time per finished item. It divides by FinishCount, so its value
        /// before any item finishes depends on TimeSpan.Divide's behaviour for a zero divisor.
        /// </summary>
        public TimeSpan TactTime {
            get {
                return SumTime.Divide(FinishCount);
            }
        }

        /// <summary>
        /// バッチ処理が未完了であれば true を、それ以外の場合は false を取得します。
        /// </summary>
        public bool IsBusy {
            get {
                // The batch counts as busy only while EndDate is unset and there is at least one
                // item to process.
                return EndDate.IsDefault() && !(TotalCount < 1);
            }
        }

        /// <summary>
        /// バッチ処理が未完了の場合は残り時間から推測した終了日時を、
        /// それ以外の場合はバッチ処理が完了した際の終了日時を返します。
        /// </summary>
        public DateTime ExpectedFinishDate {
            get {
                // Once the batch is done, or has no items, the recorded EndDate is returned as is.
                if (IsBusy == false) return EndDate;
                // The estimate is the current time plus the average tact multiplied by the remaining item count.
                // For example, a 2 s tact with 5 items remaining gives now + 10 s.
                return DateTime.Now + TactTime.Multiply(TotalCount - FinishCount);
            }
        }
    }
}
