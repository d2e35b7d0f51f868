namespace EvlaTix.KMV.DataSources
{
    /// <summary>
    /// [集計機能レポート] 工作機械機種（機種リストダウンロード機能 / KOM-MICS日報保存情報より）
    /// </summary>
    internal interface IMcColumns
    {
        /// <summary>
        /// 工作機械ID
        /// </summary>
        string McId { get; }

        /// <summary>
        /// 国
        /// </summary>
        string Country { get; }

        /// <summary>
        /// 会社
        /// </summary>
        string Company { get; }

        /// <summary>
        /// 工場
        /// </summary>
        string Factory { get; }

        /// <summary>
        /// 建屋
        /// </summary>
        string Building { get; }

        /// <summary>
        /// ライン名
        /// </summary>
        string LineName { get; }

        /// <summary>
        /// 設備名
        /// </summary>
        string EquipmentName { get; }

        /// <summary>
        /// 機械種類
        /// </summary>
        string EquipmentType { get; }
    }
}
