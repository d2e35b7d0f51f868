/*
 * Holds the result of a process trend fetch: trend lists grouped by trend descriptor, plus failure
 * messages. The explicit ITrendsResultItem view re-keys the same lists by each descriptor's Key
 * string.
 */
using System.Collections.Generic;
using System.Linq;
using EvlaTix.KMLib.Work;
using GalleVio.ServiceArgses;

namespace GalleVio {
    /// <summary>
    /// <see cref="HomeController"/>の取得トレンド処理結果として扱います。
    /// </summary>
    public class GetProcessTrendsResultItem : ITrendsResultItem {

        /// <summary>
        /// 取得したトレンド情報を設定、取得します。
        /// </summary>
        public Dictionary<CutResultTrendInfo, List<ProcessTrend>> Values { get; set; }
            = new Dictionary<CutResultTrendInfo, List<ProcessTrend>>();

        /// <summary>
        /// 取得に失敗した場合は、原因を設定、取得します。
        /// </summary>
        public List<string> Logs { get; set; } = new List<string>();

        Dictionary<string, List<ProcessTrend>> ITrendsResultItem.Values {
            get {
                // A new dictionary is built on every read, but it holds the same list instances.
                // Two descriptors with equal Key strings make ToDictionary throw.
                return Values.ToDictionary(x => x.Key.Key, x => x.Value);
            }
        }

    }

}
