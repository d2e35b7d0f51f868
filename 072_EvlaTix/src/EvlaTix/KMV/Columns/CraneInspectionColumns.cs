using EvlaTix.KMV.DataSources;
using System;

namespace EvlaTix.KMV.Columns
{
    /* 【目的】
     * クレーンチェックリストと使用時間を紐付けて表示する
     * 1行 = クレーンチェックリスト 1件 に対して 使用時間 n件 を集約したもの
     * クレーンチェックリストが主軸で使用時間は付随情報として扱う（使用時間の件数は可変）
     *
     * 【ルール】
     * - クレーンチェックリスト情報は重複なしの1件として表示する
     * - 使用時間は時点ごとに複数件存在するため、アコーディオンで展開して確認できるようにする
     * - OK / グレー / NG はそのチェックリストに紐づく使用時間達成状況を集計して1つの値にする

     * 【イメージ】（アコーディオン展開後）
     * 日付 | 台番 | 作業者 | OK回数 | グレー回数 | NG回数 | アコーディオン
     * 2026/08/11 | HM-1002 | | 4 | 3 | 2 |
     * ┣ 使用時間1（OK）：作業時間100h
     * ┣ 使用時間2（グレー）：作業時間200h
     * ┗ 使用時間3（NG）：作業時間500h
     */
    public class CraneInspectionColumns : ColumnsBase, IMcColumns
    {
        /// <summary>
        /// Hidden key for the checklist record. Unlike the other string fields it has no default
        /// and can be null.
        /// </summary>
        [GridDisplayAttribute(IsDetail = true, Resource = "ID", IsDisplay = false)]
        public string Id { get; set; }

        #region クレーンチェックリスト情報（1行目の主キー情報にあたる）
        /// <summary>
        /// 地域
        /// </summary>
        [GridDisplayAttribute(IsDetail = false, Resource = 1)]
        public string Country { get; set; } = "";

        /// <summary>
        /// 会社
        /// </summary>
        [GridDisplayAttribute(IsDetail = false, Resource = 2)]
        public string Company { get; set; } = "";

        /// <summary>
        /// 工場
        /// </summary>
        [GridDisplayAttribute(IsDetail = false, Resource = 3)]
        public string Factory { get; set; } = "";

        /// <summary>
        /// 建屋
        /// </summary>
        [GridDisplayAttribute(IsDetail = false, Resource = 4)]
        public string Building { get; set; } = "";

        /// <summary>
        /// ライン名
        /// </summary>
        [GridDisplayAttribute(IsDetail = false, Resource = 5)]
        public string LineName { get; set; } = "";

        /// <summary>
        /// 機械名称
        /// </summary>
        [GridDisplayAttribute(IsDetail = false, Resource = 6)]
        public string EquipmentName { get; set; } = "";

        /// <summary>
        /// 台番
        /// </summary>
        [GridDisplayAttribute(IsDetail = true, Resource = 7)]
        public string McId { get; set; } = "";

        /// <summary>
        /// 実施日
        /// </summary>
        [GridDisplayAttribute(IsDetail = false, Resource = 8, Format = "yyyy/MM/dd")]
        public DateTime InspectionDate { get; set; }

        /// <summary>
        /// 作業者
        /// </summary>
        [GridDisplayAttribute(IsDetail = false, Resource = 9)]
        public string Inspector { get; set; } = "";
        #endregion

        #region 使用時間達成状況
        /// <summary>
        /// 使用時間達成状況（OK）の件数
        /// 1つ以上の使用時間も達成状況にOK件数あったらカウント
        /// </summary>
        [GridDisplayAttribute(IsDetail = false, Resource = 10)]
        public int OkCount { get; set; }

        /// <summary>
        /// 使用時間達成状況（グレー）の件数
        /// 1つ以上の使用時間も達成状況にグレー件数あったらカウント
        /// </summary>
        [GridDisplayAttribute(IsDetail = false, Resource = 11)]
        public int GrayCount { get; set; }

        /// <summary>
        /// 使用時間達成状況（NG）の件数
        /// 1つ以上の使用時間も達成状況にNG件数あったらカウント
        /// </summary>
        [GridDisplayAttribute(IsDetail = false, Resource = 12)]
        public int NgCount { get; set; }
        #endregion

        #region 内部・補助情報
        /// <summary>
        /// 確認の要否
        /// </summary>
        [GridDisplayAttribute(IsDetail = true, Resource = 13, IsDisplay = false)]
        public bool IsMailRequired { get; set; }

        /// <summary>
        /// 登録日時
        /// </summary>
        [GridDisplayAttribute(IsDetail = true, Resource = 14, IsDisplay = false, Format = "yyyy/MM/dd HH:mm:ss")]
        public DateTime CreatedDate { get; set; }
        #endregion


        #region IMcColumns
        /// <summary>
        /// Crane checklists carry no equipment type, so the interface gets an empty string.
        /// </summary>
        string IMcColumns.EquipmentType => "";
        #endregion

        /// <summary>
        /// Checklist rows are not graphed, so every graph lookup returns null.
        /// </summary>
        public override Object BeforeGetGraphValue(GraphItemInfo graphItemInfo)
        {
            return null;
        }

        /// <summary>
        /// 展開用データ。グリッド表示には使われない。
        /// チェックリスト1件に紐づく使用時間レコードを保持する。
        /// </summary>
        public GalleVio.AzureDb.CraneInspection Soruce { get; set; } = new GalleVio.AzureDb.CraneInspection();
    }
}
