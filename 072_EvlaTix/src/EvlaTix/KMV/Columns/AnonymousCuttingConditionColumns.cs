using System;
using Ralvero.Common.Data;
using EvlaTix.KMV.DataSources;

namespace EvlaTix.KMV.Columns
{
    //以前からある情報なので整理せず流用

    /// <summary>
    /// 成形加工情報(匿名版）
    /// </summary>
    public class AnonymousCuttingConditionColumns : CuttingCondition2Columns, IUseBaseColumnType
    {
        #region DB定義
        #region プロパティ

        /// <summary>
        /// 台番
        /// </summary>
        public string McId { get; set; } = "";

        /// <summary>
        /// 地域
        /// </summary>
        public string Country { get; set; } = "";

        /// <summary>
        /// 会社
        /// </summary>
        public string Company { get; set; } = "";

        /// <summary>
        /// 工場
        /// </summary>
        public string Factory { get; set; } = "";

        /// <summary>
        /// 建屋
        /// </summary>
        public string Building { get; set; } = "";

        /// <summary>
        /// ライン名称
        /// </summary>
        public string LineName { get; set; } = "";

        /// <summary>
        /// 設備名
        /// </summary>
        public string EquipmentName { get; set; } = "";

        /// <summary>
        /// ワーク名
        /// </summary>
        public string WorkPartsName { get; set; }

        /// <summary>
        /// ワーク品番
        /// </summary>
        public string WorkPartsNo { get; set; }

        /// <summary>
        /// ワークID
        /// </summary>
        public string WorkId { get; set; }

        /// <summary>
        /// ツールID
        /// </summary>
        public string ToolId { get; set; }

        /// <summary>
        /// 計算工具長
        /// </summary>
        public double CalcToolLength { get; set; } = -1;

        /// <summary>
        /// Display text for CalcToolLength, which defaults to -1 when no length is known. This
        /// string is set separately and is not derived from the number here.
        /// </summary>
        public string CalcToolLengthStr { get; set; }

        /// <summary>
        /// メイン確認プログラム名
        /// </summary>
        public string MainPrgName { get; set; }

        /// <summary>
        /// サブプログラム名
        /// </summary>
        public string SubPrgName { get; set; }

        /// <summary>
        /// プロセス名
        /// </summary>
        public string ProcessName { get; set; }

        /// <summary>
        /// プログラム行数
        /// </summary>
        public int? PrgRow { get; set; }

        #region 表示しない項目

        /// <summary>
        /// 標準切削速度【m/min】
        /// </summary>
        public double StandardCutSpeed { get; set; } = -1;

        /// <summary>
        /// 標準１刃送り量
        /// </summary>
        public double StandardFeedPerRev { get; set; } = -1;

        /// <summary>
        /// 標準１歯送り量【mm】
        /// </summary>
        public double StandardFeedPerCutter { get; set; } = -1;

        /// <summary>
        /// 標準送り速度【mm/min】
        /// </summary>
        public double StandardFeedRate { get; set; } = -1;

        /// <summary>
        /// 標準回転速度
        /// </summary>
        public double StandardRpm { get; set; } = -1;

        /// <summary>
        /// 成形加工条件作成者
        /// 工程に紐づいて成形加工条件を決めている場合、工程の作成者
        /// </summary>
        public string StandardCCCreator { get; set; } = "";

        /// <summary>
        /// 成形加工条件作成日時
        /// </summary>
        public DateTimeOffset StandardCCCreateDate { get; set; } = new DateTimeOffset(2000, 1, 1, 0, 0, 0, TimeSpan.Zero);

        /// <summary>
        /// Display text for StandardCCCreateDate. Its 2000-01-01 UTC default marks an unset date,
        /// and this string is set separately rather than computed.
        /// </summary>
        public string StandardCCCreateDateStr { get; set; }

        #endregion // 表示しない項目

        /// <summary>
        /// ImpPotential
        /// </summary>
        public double ImpPotential { get; set; }

        #endregion // プロパティ

        #region IUseBaseColumnType
        /// <summary>
        /// The grid layout comes from CuttingCondition2Columns instead of this type. For that
        /// reason the properties declared here carry no GridDisplayAttribute.
        /// </summary>
        public Type BaseType => typeof(CuttingCondition2Columns);
        #endregion // IUseBaseColumnType
        #endregion // DB定義
    }
}
