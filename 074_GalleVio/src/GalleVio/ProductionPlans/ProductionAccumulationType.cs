using Ralvero.Common.Data;

namespace GalleVio.ProductionPlans
{
    /// <summary>
    /// 生産計画の進捗数取込み方法です。
    /// </summary>
    public enum ProductionAccumulationType
    {
        /// <summary>
        /// 自動取込み
        /// </summary>
        [KeyValue("Name", 1)]
        Auto = 0,

        /// <summary>
        /// バーコードリーダー取込み
        /// </summary>
        [KeyValue("Name", 2)]
        BarcodeReader = 1,
    }
}
