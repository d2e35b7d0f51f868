using Ralvero.Common.Data;
using EvlaTix.KMLib;

namespace EvlaTix.KMV.HistoryDataSearches
{
    /// <summary>
    /// [m-インジケータ情報グラフコントロール] 設定値表示値データ型
    /// </summary>
    public enum McIndicatorGraphValueType
    {
        /// <summary>インジケータ値</summary>
        [KeyValue("Name", 1)]
        IndicatorValue,

        /// <summary>上限値</summary>
        [KeyValue("Name", 2)]
        NotifyUpper,

        /// <summary>下限値</summary>
        [KeyValue("Name", 3)]
        NotifyLower
    }
}
