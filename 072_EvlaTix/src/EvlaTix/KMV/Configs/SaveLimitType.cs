/*
 * Seven retention periods for saved data, declared from shortest to longest: one day to one year.
 */
using Ralvero.Common.Data;
using EvlaTix.KMLib;

namespace EvlaTix.KMV.Configs
{
    /// <summary>
    /// 保存対象期間用データ型
    /// </summary>
    public enum SaveLimitType
    {
        OneDay,
        OneWeek,
        TwoWeek,
        OneMonth,
        ThreeMonth,
        SixMonth,
        OneYear,
    }
}
