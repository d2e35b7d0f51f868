using GalleVio.EnOceans;
using EvlaTix.KMLib;
using Ralvero.Common.Data;

namespace EvlaTix.KMV.Columns
{
    /// <summary>
    /// 電力計情報
    /// </summary>
    internal interface IWattMeterColumns
    {
        /// <summary>
        /// パラレルで使われた電力計名称。
        /// 電力計名は「名前1(Enocean名称1)+名前2(Enocean名称2)・・・でつないだ文字列。
        /// </summary>
        string WattMeterNames { get; }

        /// <summary>
        /// 積算電力量額(合計)
        /// </summary>
        ElectricEnergyCh TotalEnergy { get; }

        /// <summary>
        /// ElectricEnergyChのリスト。
        /// </summary>
        FixedList<ElectricEnergyCh> Energies { get; }

        /// <summary>
        /// 日報フラグが設定されていて回路ネットワークサポートかどうか
        /// </summary>
        bool NetWorkSupport { get; }

        /// <summary>
        /// 日報フラグが設定されていて滞留加工の場合、動かずにレコードをだのを削除するのをサポートするかどうか
        /// </summary>
        bool StagnationInWorkSupport { get; }

        /// <summary>
        /// 滞留の場合、動かずにレコードをだのを削除するのをサポートするかどうか
        /// </summary>
        bool StagnationSupport { get; }
    }
}
