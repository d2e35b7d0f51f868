/*
 * Describes one consumable-replacement record as a grid row. Each property carries a
 * GridDisplayAttribute that gives its Resource number, whether it is detail-only, hidden or
 * sortable, and its display format. Id, EquipmentType and HasPhoto are hidden. HasPhoto is shown
 * instead through HasPhotoStr, which passes it to CommonColumns.ToTF, so the flag is stored as a
 * bool but displayed as a string under Resource 14. Strings default to empty and numbers to 0,
 * while Date defaults to the minimum DateTime, so an unset row still formats under yy/MM/dd
 * HH:mm:ss.
 */
using Ralvero.Common.Data;
using EvlaTix.KMV.DataSources;
using System;

namespace EvlaTix.KMV.Columns
{
    /// <summary>
    /// 消耗品交換情報
    /// </summary>
    public class ConsumableChangeColumns : ColumnsBase, IMcColumns
    {
        #region IMcColumns
        /// <summary>
        /// Explicit IMcColumns member that forwards to the public EquipmentType, so code reading
        /// rows through the interface gets the same value as the hidden, sortable column. It is an
        /// empty string until set.
        /// </summary>
        string IMcColumns.EquipmentType => this.EquipmentType;
        #endregion // IMcColumns

        /// <summary>
        /// ID
        /// </summary>
        [GridDisplayAttribute(IsDetail = false, Resource = "", IsDisplay = false)]
        public string Id { get; set; } = "";

        /// <summary>
        /// 日時
        /// </summary>
        [GridDisplayAttribute(IsDetail = false, Resource = 1, Format = "yy/MM/dd HH:mm:ss")]
        public DateTime Date { get; set; } = new();

        /// <summary>
        /// 台番
        /// </summary>
        [GridDisplayAttribute(IsDetail = true, Resource = 2)]
        public string McId { get; set; } = "";

        /// <summary>
        /// 地域
        /// </summary>
        [GridDisplayAttribute(IsDetail = false, Resource = 3)]
        public string Country { get; set; } = "";


        /// <summary>
        /// 会社
        /// </summary>
        [GridDisplayAttribute(IsDetail = false, Resource = 4)]
        public string Company { get; set; } = "";


        /// <summary>
        /// 工場
        /// </summary>
        [GridDisplayAttribute(IsDetail = false, Resource = 5)]
        public string Factory { get; set; } = "";


        /// <summary>
        /// 建屋
        /// </summary>
        [GridDisplayAttribute(IsDetail = false, Resource = 6)]
        public string Building { get; set; } = "";


        /// <summary>
        /// ライン名
        /// </summary>
        [GridDisplayAttribute(IsDetail = false, Resource = 7)]
        public string LineName { get; set; } = "";


        /// <summary>
        /// 機械名称
        /// </summary>
        [GridDisplayAttribute(IsDetail = false, Resource = 8)]
        public string EquipmentName { get; set; } = "";


        /// <summary>
        /// 設備種類
        /// </summary>
        [GridDisplayAttribute(IsDetail = false, Resource = 9, IsDisplay = false, IsSortEnable = true)]
        public string EquipmentType { get; set; } = "";
        /// <summary>
        /// 消耗品名
        /// </summary>
        [GridDisplayAttribute(IsDetail = false, Resource = 10)]
        public string ConsumableName { get; set; } = "";


        /// <summary>
        /// 溶接時間
        /// </summary>
        [GridDisplayAttribute(IsDetail = false, Resource = 11, Format = "0.0")]
        public double WeldingMinute { get; set; } = 0;


        /// <summary>
        /// 溶接距離
        /// </summary>
        [GridDisplayAttribute(IsDetail = false, Resource = 12, Format = "0.0")]
        public double WireFeedLength { get; set; } = 0;


        /// <summary>
        /// 消耗品ごとの回数
        /// </summary>
        [GridDisplayAttribute(IsDetail = false, Resource = 13)]
        public int WorkCount { get; set; } = 0;


        /// <summary>
        /// 写真あり
        /// </summary>
        [GridDisplayAttribute(IsDetail = false, Resource = "", IsDisplay = false)]
        public bool HasPhoto { get; set; } = false;


        /// <summary>
        /// 写真あり【文字列】
        /// </summary>
        [GridDisplayAttribute(IsDetail = false, Resource = 14)]
        public string HasPhotoStr => CommonColumns.ToTF(HasPhoto);

        /// <summary>
        /// Returns null for every graphItemInfo without reading it. Unlike ProcessRecordColumns, no
        /// property here carries a GraphDisplayAttribute, so the grid attributes above are this
        /// type's only column metadata.
        /// </summary>
        public override Object BeforeGetGraphValue(GraphItemInfo graphItemInfo)
        {
            return null;
        }
    }
}
