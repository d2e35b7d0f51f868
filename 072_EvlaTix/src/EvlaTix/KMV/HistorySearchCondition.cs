using System;
using EvlaTix.KMLib.Work;

namespace EvlaTix.KMV
{
    /// <summary>
    /// Date bounds used to filter history records.
    /// </summary>
    class HistorySearchCondition
    {
        /// <summary>
        /// 検索始点日
        /// </summary>
        public DateTime BeginDate { get; set; }

        /// <summary>
        /// 検索終点日
        /// </summary>
        public DateTime EndDate { get; set; }
    }
}
