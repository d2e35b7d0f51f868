using System.Collections.Generic;

namespace GalleVio.ServiceArgses
{
    /// <summary>
    /// 工程中断結果で設定する項目
    /// </summary>
    public interface ITrendsResultItem
    {
        /// <summary>
        /// 指定機械のグラフ値を取得する
        /// </summary>
        Dictionary<string, List<ProcessTrend>> Values { get; }

        /// <summary>
        /// 指定機械のログを取得する
        /// </summary>
        List<string> Logs { get; }
    }
}
