/*
 * Describes one alarm row from anomaly detection or trend monitoring as plain settable properties:
 * the alarm's start and end times, the site and equipment hierarchy, the learning result, tool
 * threshold and score values, and nullable trend statistics that stay null unless assigned. Each
 * property carries GridDisplay and GraphDisplay attributes giving its resource number, visibility,
 * sorting, format string and graph roles. Three public read-only properties, ResultTypeStr, Mode
 * and ToolNoStr, turn hidden companion properties into display text on every read, so they change
 * only when those companions are set. Equipment type and the graph hook return fixed values.
 */
using System;
using System.Data.Common;
using System.Windows.Forms;
using EvlaTix.KMV.Columns;
using GalleVio;
using GalleVio.Ai;

namespace EvlaTix.KMV.DataSources
{
    /// <summary>
    /// 異常検知/トレンド監視 アラームデータソース
    /// </summary>
    public class AiAlarmColumns : ColumnsBase, EvlaTix.KMV.Columns.IProcessColumns, IMcColumns
    {
        /// <summary>
        /// 異常開始日時
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 1, ColumnOrder = 1, IsDisplay = true, IsSortEnable = true, Format = "yy/MM/dd HH:mm:ss")]
        [GraphDisplay(IsLineX = true)]
        public DateTime StartDate { get; set; }

        /// <summary>
        /// 異常終了日時
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 2, ColumnOrder = 1, IsDisplay = true, IsSortEnable = true, Format = "yy/MM/dd HH:mm:ss")]
        [GraphDisplay(IsLineX = true)]
        public DateTime EndDate { get; set; }

        /// <summary>
        /// データソース種別
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = "", ColumnOrder = 1, IsDisplay = false)]
        public AiAlarmResultType ResultType { get; set; }

        /// <summary>
        /// データソース種別(文字列)
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 24, ColumnOrder = 1, IsDisplay = true)]
        public string ResultTypeStr
        {
            // Has no setter or backing field, so the text is recomputed on every read and always
            // follows the current ResultType. The enum itself is marked IsDisplay = false, while
            // this string is marked visible under Resource 24, so the attributes select the name,
            // not the raw enum value, as the shown column.
            get
            {
                // The mapping from enum value to text is left to AiAlarmResultTypeMixIn.Name, with
                // ResultType passed in unchanged; this property adds no formatting of its own.
                return AiAlarmResultTypeMixIn.Name(ResultType);
            }            
        }

        /// <summary>
        /// ソースデータ種別
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = "", ColumnOrder = 1, IsDisplay = false, IsSortEnable = false)]
        public SrcDataType SrcDataType { get; set; }

        /// <summary>
        /// 機械診断であるか
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = "", ColumnOrder = 1, IsDisplay = false, IsSortEnable = false)]
        public bool IsMachineDiagnosis { get; set; }

        /// <summary>
        /// 対象データ
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 25, ColumnOrder = 1, IsDisplay = true, IsSortEnable = true)]
        [GraphDisplay(IsPointX = true, IsLineX = true, IsCircleGroup = true, IsLabel = true)]
        public string Mode
        {
            // Combines two hidden columns, SrcDataType and IsMachineDiagnosis, into one visible
            // text column. Because it is computed on each read, a row whose SrcDataType or
            // IsMachineDiagnosis is changed gives a different Mode on the next read without any
            // extra update step.
            get
            {
                // The third argument to LearningConfig.GetModeName is null for every row, so the
                // only per-row inputs are this row's SrcDataType and IsMachineDiagnosis.
                return LearningConfig.GetModeName(SrcDataType, IsMachineDiagnosis, null);
            }
        }

        /// <summary>
        /// 工具番号(文字列)
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 19, ColumnOrder = 1, IsDisplay = true, IsSortEnable = false)]
        [GraphDisplay(IsPointX = true, IsPointY = true, IsLineX = false, IsCircleGroup = true)]
        public string ToolNoStr
        {
            // ToolNo starts at ToolHelper.InvalidNo, so a row that never has a tool number set
            // reads as empty text rather than that marker number. ToolNo stays the hidden,
            // sortable column under the same Resource 19, while this text form is the visible one
            // with sorting turned off.
            get
            {
                // The check compares against ToolHelper.InvalidNo itself rather than a literal, so
                // the empty case follows whatever value that member holds.
                if (ToolNo != ToolHelper.InvalidNo)
                {
                    // Every value other than InvalidNo is formatted with int.ToString; for example
                    // ToolNo = 12 yields "12".
                    return ToolNo.ToString();
                }
                // Returns an empty string, not null, so the column text for an unset tool number
                // is never null.
                return "";
            }
        }

        /// <summary>
        /// 作業者ID
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 16, ColumnOrder = 1, IsDisplay = true, IsSortEnable = true, EnableSingleCotInEXCEL = true)]
        [GraphDisplay(IsLineX = true, IsCircleGroup = true)]
        public string WorkerId { get; set; } = "";

        /// <summary>
        /// 工作部品No
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 3, ColumnOrder = 1, IsDisplay = true, IsSortEnable = true)]
        [GraphDisplay(IsLineX = true, IsCircleGroup = true, IsLabel = true)]
        public string WorkPartsNo { get; set; }

        /// <summary>
        /// 工作部品略称
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 4, ColumnOrder = 1, IsDisplay = true, IsSortEnable = true)]
        [GraphDisplay(IsLineX = true, IsCircleGroup = true, IsLabel = true)]
        public string WorkPartsName { get; set; }

        /// <summary>
        /// 工程名
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 5, ColumnOrder = 1, IsDisplay = true, IsSortEnable = true)]
        [GraphDisplay(IsLineX = true, IsCircleGroup = true, IsLabel = true)]
        public string ProcessName { get; set; }

        /// <summary>
        /// 主プログラム番号
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 6, ColumnOrder = 1, IsDisplay = true, IsSortEnable = true)]
        [GraphDisplay(IsLineX = true, IsCircleGroup = true, IsLabel = true)]
        public string MainPrgNo { get; set; }

        /// <summary>
        /// 加工ID
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 7, ColumnOrder = 1, IsDisplay = true, IsSortEnable = true)]
        [GraphDisplay(IsLineX = true, IsCircleGroup = true)]
        public string WorkId { get; set; }

        /// <summary>
        /// 設備ID
        /// </summary>
        [GridDisplay(IsDetail = true, Resource = 8, ColumnOrder = 1, IsDisplay = true, IsSortEnable = true)]
        public string McId { get; set; }

        /// <summary>
        /// 国名
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 9, ColumnOrder = 1, IsDisplay = true, IsSortEnable = true)]
        [GraphDisplay(IsLineX = true, IsCircleGroup = true, IsLabel = true)]
        public string Country { get; set; }

        /// <summary>
        /// 会社名
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 10, ColumnOrder = 1, IsDisplay = true, IsSortEnable = true)]
        [GraphDisplay(IsLineX = true, IsCircleGroup = true, IsLabel = true)]
        public string Company { get; set; }

        /// <summary>
        /// 工場名
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 11, ColumnOrder = 1, IsDisplay = true, IsSortEnable = true)]
        [GraphDisplay(IsLineX = true, IsCircleGroup = true, IsLabel = true)]
        public string Factory { get; set; }

        /// <summary>
        /// 棟名
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 12, ColumnOrder = 1, IsDisplay = true, IsSortEnable = true)]
        [GraphDisplay(IsLineX = true, IsCircleGroup = true, IsLabel = true)]
        public string Building { get; set; }

        /// <summary>
        /// ライン名
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 13, ColumnOrder = 1, IsDisplay = true, IsSortEnable = true)]
        [GraphDisplay(IsLineX = true, IsCircleGroup = true, IsLabel = true)]
        public string LineName { get; set; }

        /// <summary>
        /// 設備名
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 14, ColumnOrder = 1, IsDisplay = true, IsSortEnable = true)]
        [GraphDisplay(IsLineX = true, IsCircleGroup = true, IsLabel = true)]
        public string EquipmentName { get; set; }

        /// <summary>
        /// 設備指定ID
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 15, ColumnOrder = 1, IsDisplay = true, IsSortEnable = true)]
        [GraphDisplay(IsLineX = true, IsCircleGroup = true)]
        public string PcName { get; set; }

        /// <summary>
        /// 学習結果名
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 17, ColumnOrder = 1, IsDisplay = true, IsSortEnable = false)]
        [GraphDisplay(IsPointX = true, IsLineX = true, IsCircleGroup = true, IsLabel = true)]
        public string DisplayName { get; set; } = "";

        /// <summary>
        /// 学習結果GUID
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 23, ColumnOrder = 1, IsDisplay = false, IsSortEnable = false)]
        public string LearningResultId { get; set; } = "";

        /// <summary>
        /// 学習結果No
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 18, ColumnOrder = 1, IsDisplay = false, IsSortEnable = true)]
        public int LearningResultNo { get; set; }

        /// <summary>
        /// 学習結果名
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 17, ColumnOrder = 1, IsDisplay = false, IsSortEnable = true)]
        public string LearningResultName { get; set; } = "";

        #region AiAlarmTool
        /// <summary>
        /// 工具番号
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 19, ColumnOrder = 1, IsDisplay = false, IsSortEnable = true)]
        [GraphDisplay(IsPointX = true, IsPointY = true, IsLineX = true, IsCircleGroup = true)]
        public int ToolNo { get; set; } = ToolHelper.InvalidNo;

        /// <summary>
        /// しきい値
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 20, ColumnOrder = 1, IsDisplay = true, IsSortEnable = true)]
        [GraphDisplay(IsPointY = true, IsLineX = true, IsLineY = true, IsCircleGroup = true, IsLabel = true)]
        public double AbnormalThreshold { get; set; }

        /// <summary>
        /// 最大の異常スコア
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 21, ColumnOrder = 1, IsDisplay = true, IsSortEnable = true)]
        [GraphDisplay(IsPointY = true, IsLineX = true, IsLineY = true, IsCircleGroup = false, IsMinusIgnore = true)]
        public double MaxAbnormalValue { get; set; }

        /// <summary>
        /// 平均の異常スコア
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 26, ColumnOrder = 1, IsDisplay = true, IsSortEnable = true)]
        [GraphDisplay(IsPointY = true, IsLineX = true, IsLineY = true, IsCircleGroup = false, IsMinusIgnore = true)]
        public double AvgAbnormalValue { get; set; }

        /// <summary>
        /// 今回ＮＣ開始日時
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 22, ColumnOrder = 1, IsDisplay = false, IsSortEnable = false)]
        public DateTime ProcessBeginDate { get; set; }
        #endregion

        #region AiAlarmTrend
        /// <summary>
        /// 基準期間平均値
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 27, ColumnOrder = 1, IsDisplay = true, IsSortEnable = true)]
        [GraphDisplay(IsPointY = true, IsLineX = true, IsLineY = true, IsCircleGroup = false, IsMinusIgnore = false)]
        public double? TrendReferenceAvg { get; set; }

        /// <summary>
        /// 比較期間平均値
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 28, ColumnOrder = 1, IsDisplay = true, IsSortEnable = true)]
        [GraphDisplay(IsPointY = true, IsLineX = true, IsLineY = true, IsCircleGroup = false, IsMinusIgnore = false)]
        public double? TrendComparisonAvg { get; set; }

        /// <summary>
        /// 平均値変化率
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 29, ColumnOrder = 1, IsDisplay = true, IsSortEnable = true)]
        [GraphDisplay(IsPointY = true, IsLineX = true, IsLineY = true, IsCircleGroup = false, IsMinusIgnore = false)]
        public double? TrendAvgChangeRate { get; set; }

        /// <summary>
        /// 基準期間標準偏差
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 30, ColumnOrder = 1, IsDisplay = true, IsSortEnable = true)]
        [GraphDisplay(IsPointY = true, IsLineX = true, IsLineY = true, IsCircleGroup = false, IsMinusIgnore = false)]
        public double? TrendReferenceSd { get; set; }

        /// <summary>
        /// 比較期間標準偏差
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 31, ColumnOrder = 1, IsDisplay = true, IsSortEnable = true)]
        [GraphDisplay(IsPointY = true, IsLineX = true, IsLineY = true, IsCircleGroup = false, IsMinusIgnore = false)]
        public double? TrendComparisonSd { get; set; }

        /// <summary>
        /// 標準偏差変化率
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 32, ColumnOrder = 1, IsDisplay = true, IsSortEnable = true)]
        [GraphDisplay(IsPointY = true, IsLineX = true, IsLineY = true, IsCircleGroup = false, IsMinusIgnore = false)]
        public double? TrendSdChangeRate { get; set; }

        /// <summary>
        /// 効果量
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 33, ColumnOrder = 1, IsDisplay = true, IsSortEnable = true)]
        [GraphDisplay(IsPointY = true, IsLineX = true, IsLineY = true, IsCircleGroup = false, IsMinusIgnore = false)]
        public double? TrendEffectSize { get; set; }

        /// <summary>
        /// ゼロ補正値
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 34, ColumnOrder = 1, IsDisplay = true, IsSortEnable = true, Format = "G5")]
        [GraphDisplay(IsPointY = true, IsLineX = true, IsLineY = true, IsCircleGroup = false, IsMinusIgnore = false, IsSupportedMinusScale = true)]
        public double? ZeroCorrectionValue { get; set; }

        /// <summary>
        /// 最大の波形一致率
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 35, ColumnOrder = 1, IsDisplay = true, IsSortEnable = true, Format = "G5")]
        [GraphDisplay(IsPointY = true, IsLineX = true, IsLineY = true, IsCircleGroup = false, IsMinusIgnore = false)]
        public double? MaxWaveMatch { get; set; }
        #endregion

        /// <summary>
        /// Explicit interface implementation: the property is reachable only through an IMcColumns
        /// reference, not as a public member of AiAlarmColumns, so code holding the concrete type
        /// must cast to read it.
        /// </summary>
        string IMcColumns.EquipmentType
        {
            // Has no setter, so the value cannot be assigned per row through this interface.
            get
            {
                // Returns the same empty string for every row; it is not derived from
                // EquipmentName, McId or any other property of this class.
                return "";
            }
        }

        /// <summary>
        /// Overrides the ColumnsBase hook that takes a GraphItemInfo; this override never reads the
        /// argument.
        /// </summary>
        public override object BeforeGetGraphValue(GraphItemInfo graphItemInfo)
        {
            // Returns null on every call whatever graphItemInfo describes, so this class supplies
            // no value of its own through this hook.
            return null;
        }
    }
}
