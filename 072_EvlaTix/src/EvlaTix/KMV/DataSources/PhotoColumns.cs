/*
 * Holds one row of photo inspection data as flat properties whose GridDisplay and GraphDisplay
 * attributes give the header resource number, column order, visibility, sortability, format and
 * the graph roles (point or line axes, circle grouping, label) each value may fill. Raw values
 * such as flags, nullable judgement results and category numbers live in hidden or attribute-free
 * properties, and read-only companions turn them into display text through ResStr, ToCircleOrCross
 * or the static ToolInfos. Every row shares ToolInfos, which is queried on each category name
 * read, and the one-pixel DefaultImage that each capture image starts as. Dispose frees a row's
 * own bitmap but never that placeholder.
 */
namespace EvlaTix.KMV.DataSources
{
    using Ralvero.Common;
    using Ralvero.Common.Data;
    using EvlaTix.KMLib;
    using EvlaTix.KMLib.ToolRelated;
    using EvlaTix.KMV.Columns;
    using static EvlaTix.KMV.Program;
    using GalleVio;
    using GalleVio.Remotes;
    using GalleVio.SqlServerModel;
    using System;
    using System.Collections.Generic;
    using System.Drawing;
    using System.Windows.Forms;

    /// <summary>
    /// Row type for the photo view. It reaches two interfaces partly through explicit
    /// implementations: IPhotoColumns.PhotoId forwards to Id, and IMcColumns.EquipmentType is a
    /// fixed empty string. Code holding a PhotoColumns reference and code holding an IMcColumns
    /// reference can therefore read different equipment type values from the same row. Most
    /// settable string properties start as an empty string rather than null, so the display getters
    /// and grid cells receive text even when the loader never fills a field. Id has no initializer
    /// and so stays null until it is set.
    /// </summary>
    public class PhotoColumns : ColumnsBase, IPhotoColumns, IMcColumns
    {
        /// <summary>
        /// Passed as the Resource value on every column marked IsDisplay = false: Id,
        /// OperationType, TorquePresence, ToolPresence, JudgeFileNamesStr, IsDriveRecorder,
        /// IsToolNoLinkage and IsMovie. These hidden columns carry no resource number, and the
        /// visible columns use integers instead. Several hidden columns hold the raw value behind a
        /// visible text column. For example, TorquePresence is hidden while TorquePresenceStr
        /// (resource 39) shows its caption. Giving a hidden column a real resource number would not
        /// make it visible, because IsDisplay still controls whether it is shown.
        /// </summary>
        const string DEFAULT_DETAIL_FLAG = "";

        /// <summary>
        /// A single 1x1 bitmap created once for the type and shared by every instance as the
        /// starting value of CaptireImage. It gives the image column a non-null bitmap for rows
        /// that never receive a capture. Because every row points at the same object, its identity
        /// is what CaptireImageIsDefault checks, and it must never be disposed through any one row.
        /// Disposing it would leave every other row still holding it with an unusable image.
        /// </summary>
        static Bitmap DefaultImage { get; } = new Bitmap(1, 1);
        #region デダマシ
        /// <summary>
        /// Bitmap does not overload ==, so this is a reference comparison against the shared
        /// DefaultImage object. It is true only while the property still holds that exact instance.
        /// Any other bitmap makes it false, including a separately created 1x1 bitmap and a null
        /// value. Dispose relies on this check to decide whether the current image belongs to this
        /// row and may be released.
        /// </summary>
        public bool CaptireImageIsDefault { get => this.CaptireImage == DefaultImage; }
        #endregion

        /// <summary>
        /// 工具情報
        /// </summary>
        public static ToolInfos ToolInfos { get; set; } = new ToolInfos();

        #region IColumnsの実装

        /// <summary>
        /// Key列に使用される表示しないID
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = DEFAULT_DETAIL_FLAG, ColumnOrder = 1, IsDisplay = false)]
        public string Id { get; set; }

        /// <summary>
        /// Explicit interface member, so it can only be reached through an IPhotoColumns reference.
        /// It always returns the current Id, which makes the hidden key column and the photo
        /// identifier the same value. Id has no initializer, so this returns null for a row whose
        /// Id was never assigned.
        /// </summary>
        string IPhotoColumns.PhotoId => Id;

        /// <summary>
        /// Override of the ColumnsBase hook. It ignores graphItemInfo and returns null for every
        /// call, so this row type supplies no substitute value for any graph item. How the caller
        /// treats a null result is decided by the calling code, not here.
        /// </summary>
        public override object BeforeGetGraphValue(GraphItemInfo graphItemInfo)
        {
            return null;
        }

        #endregion

        /// <summary>
        /// Looks up a localized string in the "PhotoColumns" section by number. Inside this class
        /// the simple name ResStr refers to this method, which hides the ResStr member imported by
        /// the using static directive. The call therefore spells out EvlaTix.KMV.Program.ResStr in
        /// full to reach the shared lookup. For example, ResStr(40) becomes
        /// Program.ResStr.Get("PhotoColumns", 40). This is how TorquePresenceStr, ToolPresenceStr,
        /// HasCuttingChipsChange and the recorder, linkage and movie flag texts get their captions.
        /// These numbers are separate from the Resource numbers in the attributes.
        /// </summary>
        private static string ResStr(int no) => EvlaTix.KMV.Program.ResStr.Get("PhotoColumns", no);

        #region 一般情報：

        /// <summary>
        /// 日時
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 1, ColumnOrder = 1, IsDisplay = true, IsSortEnable = true, Format = "yy/MM/dd HH:mm:ss")]
        [GraphDisplay(IsPointX = false, IsPointY = false, IsLineX = true, IsLineY = false, IsCircleGroup = false, IsLabel = false)]
        public DateTime Date { get; set; }

        /// <summary>
        /// 作業種別ID
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = DEFAULT_DETAIL_FLAG, ColumnOrder = 1, IsDisplay = false)]
        public OperationType OperationType { get; set; }

        /// <summary>
        /// 作業種別
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 2, ColumnOrder = 1, IsDisplay = true, IsSortEnable = true)]
        [GraphDisplay(IsPointX = false, IsPointY = false, IsLineX = false, IsLineY = false, IsCircleGroup = true, IsLabel = true)]
        public string OperationTypeStr { get => OperationType.Name(); }

        /// <summary>
        /// 材質
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 3, ColumnOrder = 1, IsDisplay = true, IsSortEnable = true)]
        [GraphDisplay(IsPointX = false, IsPointY = false, IsLineX = false, IsLineY = false, IsCircleGroup = true, IsLabel = true)] public string Material { get; set; } = "";

        /// <summary>
        /// 熱処理記号
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 4, ColumnOrder = 1, IsDisplay = true, IsSortEnable = true)]
        [GraphDisplay(IsPointX = false, IsPointY = false, IsLineX = false, IsLineY = false, IsCircleGroup = true, IsLabel = true)] public string HeatTreatmentSymbol { get; set; } = "";

        /// <summary>
        /// Visible, non-sortable column (resource 52) with no stored value of its own. It is
        /// recomputed from the Timings list on every read, so changing Timings changes what the
        /// grid or graph shows the next time this getter is read. It is allowed as a circle group
        /// and a label but not as an axis.
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 52, ColumnOrder = 1, IsDisplay = true, IsSortEnable = false)]
        [GraphDisplay(IsPointX = false, IsPointY = false, IsLineX = false, IsLineY = false, IsCircleGroup = true, IsLabel = true)]
        public string TimingStr
        {
            // Maps each RemoteCameraTiming in Timings to its Name() and joins the results with a
            // comma and a space, in list order. For example, a list of two timings whose names are
            // A and B yields "A, B". Timings is initialized to an empty list per instance, so this
            // getter has a list to work on unless the setter assigns null.
            get => Timings.JoinStr(", ", x => x.Name());
        }

        /// <summary>
        /// 工程
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 71, ColumnOrder = 1, IsDisplay = true, IsSortEnable = true)]
        [GraphDisplay(IsPointX = false, IsPointY = false, IsLineX = true, IsLineY = true, IsCircleGroup = true, IsLabel = true)]
        public int? PrgRow { get; set; }

        /// <summary>
        /// 取付NO
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 5, ColumnOrder = 1, IsDisplay = true, IsSortEnable = true)]
        [GraphDisplay(IsPointX = false, IsPointY = false, IsLineX = false, IsLineY = false, IsCircleGroup = true, IsLabel = true)]
        public string WorkPartsName { get; set; } = "";

        /// <summary>
        /// 段取NO
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 6, ColumnOrder = 1, IsDisplay = true, IsSortEnable = true)]
        [GraphDisplay(IsPointX = false, IsPointY = false, IsLineX = false, IsLineY = false, IsCircleGroup = true, IsLabel = true)]
        public string WorkPartsNo { get; set; } = "";

        /// <summary>
        /// 段取名
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 7, ColumnOrder = 1, IsDisplay = true, IsSortEnable = true)]
        [GraphDisplay(IsPointX = false, IsPointY = false, IsLineX = false, IsLineY = false, IsCircleGroup = true, IsLabel = true)]
        public string WorkId { get; set; } = "";

        /// <summary>
        /// 工程名
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 8, ColumnOrder = 1, IsDisplay = true, IsSortEnable = true)]
        [GraphDisplay(IsPointX = false, IsPointY = false, IsLineX = false, IsLineY = false, IsCircleGroup = true, IsLabel = true)]
        public string ProcessName { get; set; } = "";

        /// <summary>
        /// MAIN_PRG_NO
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 9, ColumnOrder = 1, IsDisplay = true, IsSortEnable = true)]
        [GraphDisplay(IsPointX = false, IsPointY = false, IsLineX = false, IsLineY = false, IsCircleGroup = true, IsLabel = true)]
        public string MainPrgNo { get; set; } = "";

        /// <summary>
        /// 工程NO
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 10, ColumnOrder = 1, IsDisplay = true, IsSortEnable = true)]
        [GraphDisplay(IsPointX = false, IsPointY = false, IsLineX = false, IsLineY = false, IsCircleGroup = true, IsLabel = true)]
        public string PrgNo { get; set; } = "";

        /// <summary>
        /// 工具NO
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 11, ColumnOrder = 1, IsDisplay = true, IsSortEnable = true)]
        [GraphDisplay(IsPointX = true, IsPointY = true, IsLineX = true, IsLineY = true, IsCircleGroup = true, IsLabel = true)]
        public int ToolNo { get; set; }

        /// <summary>
        /// 工具名
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 12, ColumnOrder = 1, IsDisplay = true, IsSortEnable = true)]
        [GraphDisplay(IsPointX = false, IsPointY = false, IsLineX = false, IsLineY = false, IsCircleGroup = true, IsLabel = true)]
        public string ToolName { get; set; } = "";

        /// <summary>
        /// 工具区分
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 14, ColumnOrder = 1, IsDisplay = false, IsSortEnable = true)]
        public int ToolCategory { get; set; }

        /// <summary>
        /// 工具区分名称
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 14, ColumnOrder = 1, IsDisplay = true, IsSortEnable = false)]
        [GraphDisplay(IsPointX = false, IsPointY = false, IsLineX = false, IsLineY = false, IsCircleGroup = true, IsLabel = true)]
        public string ToolCategoryStr { get => ToolInfos.FindCategory(ToolCategory).GetName(); }

        /// <summary>
        /// 工具区分別
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 15, ColumnOrder = 1, IsDisplay = false, IsSortEnable = true)]
        public int ToolSubCategory { get; set; }

        /// <summary>
        /// 工具区分別名称
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 15, ColumnOrder = 1, IsDisplay = true, IsSortEnable = false)]
        [GraphDisplay(IsPointX = false, IsPointY = false, IsLineX = false, IsLineY = false, IsCircleGroup = true, IsLabel = true)]
        public string ToolSubcategoryStr { get => ToolInfos.FindSubcategory(ToolSubCategory).GetName(); }

        /// <summary>
        /// 工具直径
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 16, ColumnOrder = 1, IsDisplay = true, IsSortEnable = true, Format = "0.000")]
        [GraphDisplay(IsPointX = true, IsPointY = true, IsLineX = true, IsLineY = true, IsCircleGroup = true, IsLabel = true)]
        public double? ToolDiameter { get; set; }

        /// <summary>
        /// 刃数
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 17, ColumnOrder = 1, IsDisplay = true, IsSortEnable = true)]
        [GraphDisplay(IsPointX = true, IsPointY = true, IsLineX = true, IsLineY = true, IsCircleGroup = true, IsLabel = true)]
        public int? CutterCount { get; set; }

        /// <summary>
        /// 工具長
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 18, ColumnOrder = 1, IsDisplay = true, IsSortEnable = true, Format = "0.000")]
        [GraphDisplay(IsPointX = true, IsPointY = true, IsLineX = true, IsLineY = true, IsCircleGroup = true, IsLabel = true)]
        public double? ToolLength { get; set; }

        /// <summary>
        /// 切削距離
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 19, ColumnOrder = 1, IsDisplay = true, IsSortEnable = true, Format = "0.000")]
        [GraphDisplay(IsPointX = true, IsPointY = true, IsLineX = true, IsLineY = true, IsCircleGroup = false, IsLabel = true)]
        public double ToolCutDist { get; set; }

        /// <summary>
        /// 加工時間
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 20, ColumnOrder = 1, IsDisplay = true, IsSortEnable = true, Format = "0.000")]
        [GraphDisplay(IsPointX = true, IsPointY = true, IsLineX = true, IsLineY = true, IsCircleGroup = false, IsLabel = true)]
        public double SumProcessTime { get; set; }

        /// <summary>
        /// 工具使用作業番号
        /// 工具ごとの使用回数
        /// 加工距離に関わらず 1～
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 21, ColumnOrder = 1, IsDisplay = true, IsSortEnable = true)]
        [GraphDisplay(IsPointX = true, IsPointY = true, IsLineX = true, IsLineY = true, IsCircleGroup = true, IsLabel = true)]
        public int WorkNum { get; set; }

        #region 切削抵抗積分
        /// <summary>
        /// 切削抵抗積分
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 22, ColumnOrder = 1, IsDisplay = true, IsSortEnable = true, Format = "0.000")]
        [GraphDisplay(IsPointX = true, IsPointY = true, IsLineX = true, IsLineY = true, IsCircleGroup = false, IsLabel = true)]
        public double CutForceIntegralValue { get; set; }
        #endregion

        #region 切屑交換
        /// <summary>
        /// 切屑交換有無
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 69, ColumnOrder = 1, IsDisplay = true, IsSortEnable = true)]
        [GraphDisplay(IsPointX = false, IsPointY = false, IsLineX = false, IsLineY = false, IsCircleGroup = false, IsLabel = true)]
        public string HasCuttingChipsChange => CuttingChipsChangeDate == null ? "" : ResStr(70);

        /// <summary>
        /// 切屑交換の日時
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 23, ColumnOrder = 1, IsDisplay = true, IsSortEnable = true, Format = "yy/MM/dd HH:mm:ss")]
        [GraphDisplay(IsPointX = false, IsPointY = false, IsLineX = false, IsLineY = false, IsCircleGroup = false, IsLabel = true)]
        public DateTime? CuttingChipsChangeDate { get; set; }
        #endregion

        /// <summary>
        /// 一時停止要因
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 24, ColumnOrder = 1, IsDisplay = true, IsSortEnable = true)]
        [GraphDisplay(IsPointX = false, IsPointY = false, IsLineX = false, IsLineY = false, IsCircleGroup = true, IsLabel = true)]
        public string PauseFactor { get; set; } = "";

        #region 工程終了種別
        /// <summary>
        /// トルクオーバー有無
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = DEFAULT_DETAIL_FLAG, ColumnOrder = 1, IsDisplay = false)]
        public bool TorquePresence { get; set; }

        /// <summary>
        /// トルクオーバー有無の表示用
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 39, ColumnOrder = 1, IsDisplay = true, IsSortEnable = true)]
        [GraphDisplay(IsPointX = false, IsPointY = false, IsLineX = false, IsLineY = false, IsCircleGroup = true, IsLabel = true)]
        public string TorquePresenceStr => TorquePresence ? ResStr(40) : "";

        /// <summary>
        /// DB.工程終了種別
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 41, ColumnOrder = 1, IsDisplay = true, IsSortEnable = true)]
        [GraphDisplay(IsPointX = false, IsPointY = false, IsLineX = false, IsLineY = false, IsCircleGroup = true, IsLabel = true)]
        public int ProcessEndType { get; set; }

        /// <summary>
        /// 工具折損の有無
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = DEFAULT_DETAIL_FLAG, ColumnOrder = 1, IsDisplay = false)]
        public bool ToolPresence { get; set; }

        /// <summary>
        /// 工具折損の有無の表示用
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 42, ColumnOrder = 1, IsDisplay = true, IsSortEnable = true)]
        [GraphDisplay(IsPointX = false, IsPointY = false, IsLineX = false, IsLineY = false, IsCircleGroup = true, IsLabel = true)]
        public string ToolPresenceStr => ToolPresence ? ResStr(43) : "";
        #endregion

        #region アラーム情報
        /// <summary>
        /// 警報
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 72, ColumnOrder = 1, IsDisplay = true, IsSortEnable = false)]
        [GraphDisplay(IsPointX = false, IsPointY = false, IsLineX = false, IsLineY = false, IsCircleGroup = true, IsLabel = true)]
        public string AlarmContent { get; set; } = "";

        /// <summary>
        /// アラーム番号(警報)
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 73, ColumnOrder = 1, IsDisplay = true, IsSortEnable = false)]
        [GraphDisplay(IsPointX = false, IsPointY = false, IsLineX = false, IsLineY = false, IsCircleGroup = true, IsLabel = true)]
        public string AlarmNo { get; set; } = "";
        #endregion

        /// <summary>
        /// マクロ作業番号
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 51, ColumnOrder = 1, IsDisplay = true, IsSortEnable = true)]
        [GraphDisplay(IsPointX = true, IsPointY = true, IsLineX = false, IsLineY = true, IsCircleGroup = true, IsLabel = true)]
        public int? MacroNo { get; set; }

        /// <summary>
        /// True when JudgeFileNamesStr is non-empty according to the IsNotEmpty extension.
        /// JudgeFileNamesStr defaults to an empty string, so this is false until judgement file
        /// names are assigned. Unlike its neighbours, it carries no GridDisplay or GraphDisplay
        /// attribute.
        /// </summary>
        public bool HasJudgeFile => JudgeFileNamesStr.IsNotEmpty();

        #region ツール摩耗判定

        /// <summary>
        /// ツール摩耗判定の合否
        /// </summary>
        public bool? ToolWearJudgeOk { get; set; }

        /// <summary>
        /// ツール摩耗判定結果
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 74/*Res.JudgeOk*/, ColumnOrder = 1, IsDisplay = true, IsSortEnable = false)]
        [GraphDisplay(IsPointX = false, IsPointY = false, IsLineX = false, IsLineY = false, IsCircleGroup = true, IsLabel = true)]
        public string ToolWearJudge => ToolWearJudgeOk.HasValue ? ToolWearJudgeOk.Value.ToCircleOrCross() : "";

        /// <summary>
        /// ツール摩耗判定数
        /// </summary>
        [GridDisplay(IsDetail = true, Resource = 75, ColumnOrder = 1, IsDisplay = true, IsSortEnable = true)]
        [GraphDisplay(IsPointX = true, IsPointY = true, IsLineX = false, IsLineY = true, IsCircleGroup = false, IsLabel = true)]
        public int? ToolWearDetectPixel { get; set; }

        /// <summary>
        /// ツール摩耗判定距離
        /// </summary>
        [GridDisplay(IsDetail = true, Resource = 76, ColumnOrder = 1, IsDisplay = true, IsSortEnable = true)]
        [GraphDisplay(IsPointX = true, IsPointY = true, IsLineX = false, IsLineY = true, IsCircleGroup = true, IsLabel = true)]
        public int? ToolWearPixelThreshold { get; set; }

        /// <summary>
        /// ツール摩耗2値化閾値
        /// </summary>
        [GridDisplay(IsDetail = true, Resource = 77, ColumnOrder = 1, IsDisplay = true, IsSortEnable = true)]
        [GraphDisplay(IsPointX = true, IsPointY = true, IsLineX = false, IsLineY = true, IsCircleGroup = true, IsLabel = true)]
        public int? ToolWearBinarizationThreshold { get; set; }

        /// <summary>
        /// ツール摩耗制御名
        /// </summary>
        [GridDisplay(IsDetail = true, Resource = 78, ColumnOrder = 1, IsDisplay = true, IsSortEnable = true)]
        [GraphDisplay(IsPointX = false, IsPointY = false, IsLineX = false, IsLineY = false, IsCircleGroup = true, IsLabel = true)]
        public string ToolWearConfigName { get; set; } = "";

        #endregion

        #region 異物判定

        /// <summary>
        /// 切り屑検知判定の合否
        /// </summary>
        public bool? ChipDetectionJudgeOk { get; set; }

        /// <summary>
        /// 切り屑検知判定結果
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 79/*Res.JudgeFlag1*/, ColumnOrder = 1, IsDisplay = true, IsSortEnable = false)]
        [GraphDisplay(IsPointX = false, IsPointY = false, IsLineX = false, IsLineY = false, IsCircleGroup = true, IsLabel = true)]
        public string ChipDetectionJudge => this.ChipDetectionJudgeOk.HasValue ? this.ChipDetectionJudgeOk.Value.ToCircleOrCross() : "";

        /// <summary>
        /// 切削屑検知エッジ数
        /// </summary>
        [GridDisplay(IsDetail = true, Resource = 80/*Res.ChipDetectionEdgeCount*/, ColumnOrder = 1, IsDisplay = true, IsSortEnable = true)]
        [GraphDisplay(IsPointX = true, IsPointY = true, IsLineX = false, IsLineY = true, IsCircleGroup = false, IsLabel = true)]
        public int? ChipDetectionEdgeCount { get; set; }

        /// <summary>
        /// 切削屑検知エッジ閾値1
        /// </summary>
        [GridDisplay(IsDetail = true, Resource = 81/*ChipDetectionEdgeThreshold1*/, ColumnOrder = 1, IsDisplay = true, IsSortEnable = true)]
        [GraphDisplay(IsPointX = true, IsPointY = true, IsLineX = false, IsLineY = true, IsCircleGroup = false, IsLabel = true)]
        public int? ChipDetectionEdgeThreshold1 { get; set; }

        /// <summary>
        /// 切削屑検知エッジ閾値2
        /// </summary>
        [GridDisplay(IsDetail = true, Resource = 82/*ChipDetectionEdgeThreshold2*/, ColumnOrder = 1, IsDisplay = true, IsSortEnable = true)]
        [GraphDisplay(IsPointX = true, IsPointY = true, IsLineX = false, IsLineY = true, IsCircleGroup = false, IsLabel = true)]
        public int? ChipDetectionEdgeThreshold2 { get; set; }

        /// <summary>
        /// 切削屑検知格子サイズ
        /// </summary>
        [GridDisplay(IsDetail = true, Resource = 83/*ChipDection_Division*/, ColumnOrder = 1, IsDisplay = true, IsSortEnable = true)]
        [GraphDisplay(IsPointX = true, IsPointY = true, IsLineX = false, IsLineY = true, IsCircleGroup = false, IsLabel = true)]
        public int? ChipDetectionDivision { get; set; }

        /// <summary>
        /// 切削屑検知閾値（チップ比％）
        /// </summary>
        [GridDisplay(IsDetail = true, Resource = 84/*ChipDetectionChipThresholdPer*/, ColumnOrder = 1, IsDisplay = true, IsSortEnable = true)]
        [GraphDisplay(IsPointX = true, IsPointY = true, IsLineX = false, IsLineY = true, IsCircleGroup = false, IsLabel = true)]
        public int? ChipDetectionChipThresholdPer { get; set; }

        /// <summary>
        /// 切削屑検知閾値（NGメッシュ数）
        /// </summary>
        [GridDisplay(IsDetail = true, Resource = 85/*ChipDetectionMeshThresholdPer*/, ColumnOrder = 1, IsDisplay = true, IsSortEnable = true)]
        [GraphDisplay(IsPointX = true, IsPointY = true, IsLineX = false, IsLineY = true, IsCircleGroup = false, IsLabel = true)]
        public int? ChipDetectionMeshThresholdPer { get; set; }

        /// <summary>
        /// 切削屑検知NGメッシュ数(RAW)
        /// </summary>
        [GridDisplay(IsDetail = true, Resource = 86/*ChipDetectionNgMeshPer*/, ColumnOrder = 1, IsDisplay = true, IsSortEnable = true)]
        [GraphDisplay(IsPointX = true, IsPointY = true, IsLineX = false, IsLineY = true, IsCircleGroup = false, IsLabel = true)]
        public int? ChipDetectionNgMeshPer { get; set; }

        /// <summary>
        /// 切削屑検知制御名
        /// </summary>
        [GridDisplay(IsDetail = true, Resource = 87, ColumnOrder = 1, IsDisplay = true, IsSortEnable = true)]
        [GraphDisplay(IsPointX = true, IsPointY = true, IsLineX = false, IsLineY = true, IsCircleGroup = false, IsLabel = true)]
        public string ChipDetectionConfigName { get; set; } = "";

        #endregion

        #region 異常検知推論

        /// <summary>
        /// 異常検知判定の合否
        /// </summary>
        public bool? AiAlarmJudgeOk { get; set; }

        /// <summary>
        /// 異常検知判定結果
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 89/*Res.JudgeFlag2*/, ColumnOrder = 1, IsDisplay = true, IsSortEnable = false)]
        [GraphDisplay(IsPointX = false, IsPointY = false, IsLineX = false, IsLineY = false, IsCircleGroup = true, IsLabel = true)]
        public string AiAlarmJudge => this.AiAlarmJudgeOk.HasValue ? this.AiAlarmJudgeOk.Value.ToCircleOrCross() : "";

        /// <summary>
        /// 正常下限スコア
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 90/*Res.AiAlarmPatchcoreAnomaly*/, ColumnOrder = 1, IsDisplay = true, IsSortEnable = true, Format = "0.00")]
        [GraphDisplay(IsPointX = true, IsPointY = true, IsLineX = false, IsLineY = true, IsCircleGroup = false, IsLabel = true)]
        public double? AiAlarmPatchcoreAnomaly { get; set; }

        /// <summary>
        /// 最大スコア
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 91/*Res.AiAlarmMaxAnomaly*/, ColumnOrder = 1, IsDisplay = true, IsSortEnable = true, Format = "0.00")]
        [GraphDisplay(IsPointX = true, IsPointY = true, IsLineX = false, IsLineY = true, IsCircleGroup = false, IsLabel = true)]
        public double? AiAlarmMaxAnomaly { get; set; }

        /// <summary>
        /// 平均スコア
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 92/*Res.AiAlarmAverageAnomaly*/, ColumnOrder = 1, IsDisplay = true, IsSortEnable = true, Format = "0.00")]
        [GraphDisplay(IsPointX = true, IsPointY = true, IsLineX = false, IsLineY = true, IsCircleGroup = false, IsLabel = true)]
        public double? AiAlarmAverageAnomaly { get; set; }

        /// <summary>
        /// 異常画素数
        /// </summary>
        [GridDisplay(IsDetail = true, Resource = 93/*Res.AiAlarmAnomalyPixelCount*/, ColumnOrder = 1, IsDisplay = true, IsSortEnable = true)]
        [GraphDisplay(IsPointX = true, IsPointY = true, IsLineX = false, IsLineY = true, IsCircleGroup = false, IsLabel = true)]
        public int? AiAlarmAnomalyPixelCount { get; set; }

        /// <summary>
        /// 画素あたり閾値
        /// </summary>
        [GridDisplay(IsDetail = true, Resource = 94/*Res.AiAlarmPixelAnomalyThreshold*/, ColumnOrder = 1, IsDisplay = true, IsSortEnable = true)]
        [GraphDisplay(IsPointX = true, IsPointY = true, IsLineX = false, IsLineY = true, IsCircleGroup = false, IsLabel = true)]
        public int? AiAlarmPixelAnomalyThreshold { get; set; }

        /// <summary>
        /// 異常画素数閾値
        /// </summary>
        [GridDisplay(IsDetail = true, Resource = 95/*Res.AiAlarmAbnormalPixelCountThreshold*/, ColumnOrder = 1, IsDisplay = true, IsSortEnable = true)]
        [GraphDisplay(IsPointX = true, IsPointY = true, IsLineX = false, IsLineY = true, IsCircleGroup = false, IsLabel = true)]
        public int? AiAlarmAbnormalPixelCountThreshold { get; set; }

        /// <summary>
        /// サイズ減衰
        /// </summary>
        [GridDisplay(IsDetail = true, Resource = 97/*Res.AiAlarmSizeAttenuation*/, ColumnOrder = 1, IsDisplay = true, IsSortEnable = true)]
        [GraphDisplay(IsPointX = true, IsPointY = true, IsLineX = false, IsLineY = true, IsCircleGroup = false, IsLabel = true)]
        public string AiAlarmSizeAttenuationStr { get; set; } = "";

        /// <summary>
        /// 推論判定データ選択率
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 96/*Res.AiAlarmSamplingPer*/, ColumnOrder = 1, IsDisplay = true, IsSortEnable = true)]
        [GraphDisplay(IsPointX = true, IsPointY = true, IsLineX = false, IsLineY = true, IsCircleGroup = false, IsLabel = true)]
        public double? AiAlarmSamplingPer { get; set; }

        /// <summary>
        /// 推論異常検知制御名
        /// </summary>
        [GridDisplay(IsDetail = true, Resource = 98/*Res.AiAlarmConfigName*/, ColumnOrder = 1, IsDisplay = true, IsSortEnable = true)]
        [GraphDisplay(IsPointX = true, IsPointY = true, IsLineX = false, IsLineY = true, IsCircleGroup = false, IsLabel = true)]
        public string AiAlarmConfigName { get; set; } = "";

        #endregion

        #region 推論情報拡張関連

        /// <summary>
        /// Camera timings for this row. The list has no display attributes itself and is shown only
        /// through the text that TimingStr derives from it. Each instance starts with its own new
        /// empty list, so adding to one row's Timings never affects another row's list.
        /// </summary>
        public List<RemoteCameraTiming> Timings { get; set; } = new List<RemoteCameraTiming>();
        /// <summary>
        /// This attribute applies to JudgeFileNamesStr on the next line, not to Timings above it.
        /// It marks the file name text as a hidden column with no resource number and no sorting.
        /// The same text drives HasJudgeFile, which becomes true once the text is non-empty.
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = DEFAULT_DETAIL_FLAG, ColumnOrder = 1, IsDisplay = false, IsSortEnable = false)]
        public string JudgeFileNamesStr { get; set; } = "";

        #endregion

        /// <summary>
        /// Explicit IMcColumns member that always returns an empty string. It is independent of the
        /// public EquipmentType property declared in the pavilion section, which stores a real
        /// value and is the one the grid column (resource 33) displays. Code reading the value
        /// through the IMcColumns interface therefore always sees "".
        /// </summary>
        string IMcColumns.EquipmentType => "";

        /// <summary>
        /// Image column shown through a DataGridViewImageColumn 150 pixels wide, with sorting
        /// turned off. It starts as the shared DefaultImage so the image cell has something to draw
        /// before a capture is assigned. A row owns whatever other bitmap is stored here, because
        /// Dispose releases the bitmap held at the time it runs. The setter itself does nothing
        /// beyond storing the new reference.
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 99/*Res.CaptireImageCol*/, ColumnOrder = 1, IsDisplay = true, IsSortEnable = false, ColType = typeof(DataGridViewImageColumn), Width = 150)]
        public Bitmap CaptireImage { get; set; } = DefaultImage;

        /// <summary>
        /// Releases the capture bitmap this row owns. All other properties are plain values or
        /// strings and need no cleanup here. The order of the check matters: the shared placeholder
        /// is skipped first, so one row's disposal cannot break the default image that other rows
        /// are still displaying.
        /// </summary>
        public override void Dispose()
        { 
            // Not() negates the default check, so only a bitmap other than DefaultImage reaches
            // Dispose. If CaptireImage was set to null, the check is false (null is not the shared
            // instance), so it passes, and the null-conditional operator then skips the call. For
            // example, a row holding a real 640x480 capture disposes it, while a row still holding
            // DefaultImage does nothing.
            if (CaptireImageIsDefault.Not())
                CaptireImage?.Dispose();
        }
        #endregion

        #region パビリオン情報

        /// <summary>
        /// 部窓
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 25, ColumnOrder = 1, IsDisplay = true, IsSortEnable = true)]
        [GraphDisplay(IsPointX = false, IsPointY = false, IsLineX = false, IsLineY = false, IsCircleGroup = false, IsLabel = true)]
        public string McId { get; set; } = "";

        /// <summary>
        /// 国名
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 26, ColumnOrder = 1, IsDisplay = true, IsSortEnable = true)]
        [GraphDisplay(IsPointX = false, IsPointY = false, IsLineX = false, IsLineY = false, IsCircleGroup = true, IsLabel = true)]
        public string Country { get; set; } = "";

        /// <summary>
        /// 社名
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 27, ColumnOrder = 1, IsDisplay = true, IsSortEnable = true)]
        [GraphDisplay(IsPointX = false, IsPointY = false, IsLineX = false, IsLineY = false, IsCircleGroup = true, IsLabel = true)]
        public string Company { get; set; } = "";

        /// <summary>
        /// 工場
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 28, ColumnOrder = 1, IsDisplay = true, IsSortEnable = true)]
        [GraphDisplay(IsPointX = false, IsPointY = false, IsLineX = false, IsLineY = false, IsCircleGroup = true, IsLabel = true)]
        public string Factory { get; set; } = "";

        /// <summary>
        /// 室部
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 29, ColumnOrder = 1, IsDisplay = true, IsSortEnable = true)]
        [GraphDisplay(IsPointX = false, IsPointY = false, IsLineX = false, IsLineY = false, IsCircleGroup = true, IsLabel = true)]
        public string Building { get; set; } = "";

        /// <summary>
        /// 課名
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 30, ColumnOrder = 1, IsDisplay = true, IsSortEnable = true)]
        [GraphDisplay(IsPointX = false, IsPointY = false, IsLineX = false, IsLineY = false, IsCircleGroup = true, IsLabel = true)]
        public string LineName { get; set; } = "";

        /// <summary>
        /// 設備名称
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 31, ColumnOrder = 1, IsDisplay = true, IsSortEnable = true)]
        [GraphDisplay(IsPointX = false, IsPointY = false, IsLineX = false, IsLineY = false, IsCircleGroup = true, IsLabel = true)]
        public string EquipmentName { get; set; } = "";

        /// <summary>
        /// 系統番号
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 32, ColumnOrder = 1, IsDisplay = true, IsSortEnable = true)]
        [GraphDisplay(IsPointX = false, IsPointY = false, IsLineX = false, IsLineY = false, IsCircleGroup = true, IsLabel = true)]
        public int SystemNo { get; set; } = -1;

        /// <summary>
        /// 設備種別
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 33, ColumnOrder = 1, IsDisplay = true, IsSortEnable = true)]
        [GraphDisplay(IsPointX = false, IsPointY = false, IsLineX = false, IsLineY = false, IsCircleGroup = true, IsLabel = true)]
        public string EquipmentType { get; set; } = "";

        /// <summary>
        /// 機種
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 34, ColumnOrder = 1, IsDisplay = true, IsSortEnable = true)]
        [GraphDisplay(IsPointX = false, IsPointY = false, IsLineX = false, IsLineY = false, IsCircleGroup = true, IsLabel = true)]
        public string MachineType { get; set; } = "";

        /// <summary>
        /// IPアドレス
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 35, ColumnOrder = 1, IsDisplay = true, IsSortEnable = true)]
        [GraphDisplay(IsPointX = false, IsPointY = false, IsLineX = false, IsLineY = false, IsCircleGroup = true, IsLabel = true)]
        public string IpAddress { get; set; } = "";

        /// <summary>
        /// 無線IPアドレス
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 36, ColumnOrder = 1, IsDisplay = true, IsSortEnable = true)]
        [GraphDisplay(IsPointX = false, IsPointY = false, IsLineX = false, IsLineY = false, IsCircleGroup = true, IsLabel = true)]
        public string WirelessIpAddress { get; set; } = "";

        /// <summary>
        /// ログアプリケーションバージョン
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 37, ColumnOrder = 1, IsDisplay = true, IsSortEnable = true)]
        [GraphDisplay(IsPointX = false, IsPointY = false, IsLineX = false, IsLineY = false, IsCircleGroup = true, IsLabel = true)]
        public string LoggerVersion { get; set; } = "";

        /// <summary>
        /// PC名称
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 38, ColumnOrder = 1, IsDisplay = true, IsSortEnable = true)]
        [GraphDisplay(IsPointX = false, IsPointY = false, IsLineX = false, IsLineY = false, IsCircleGroup = true, IsLabel = true)]
        public string PcName { get; set; } = "";

        /// <summary>
        /// 同パラメータ推論PCのIPアドレス
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 44, ColumnOrder = 1, IsDisplay = true, IsSortEnable = true)]
        [GraphDisplay(IsPointX = false, IsPointY = false, IsLineX = false, IsLineY = false, IsCircleGroup = true, IsLabel = true)]
        public string PhotoIpAddress { get; set; } = "";

        /// <summary>
        /// 同パラメータ推論PCの無線IPアドレス
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 45, ColumnOrder = 1, IsDisplay = true, IsSortEnable = true)]
        [GraphDisplay(IsPointX = false, IsPointY = false, IsLineX = false, IsLineY = false, IsCircleGroup = true, IsLabel = true)]
        public string PhotoWirelessIpAddress { get; set; } = "";

        /// <summary>
        /// 同パラメータ推論PCのログアプリケーションバージョン
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 46, ColumnOrder = 1, IsDisplay = true, IsSortEnable = true)]
        [GraphDisplay(IsPointX = false, IsPointY = false, IsLineX = false, IsLineY = false, IsCircleGroup = true, IsLabel = true)]
        public string PhotoLoggerVersion { get; set; } = "";

        /// <summary>
        /// 同パラメータ推論PCの機器名
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 47, ColumnOrder = 1, IsDisplay = true, IsSortEnable = true)]
        [GraphDisplay(IsPointX = false, IsPointY = false, IsLineX = false, IsLineY = false, IsCircleGroup = true, IsLabel = true)]
        public string PhotoPcName { get; set; } = "";

        /// <summary>
        /// カメラの機器型式
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 48, ColumnOrder = 1, IsDisplay = true, IsSortEnable = true)]
        [GraphDisplay(IsPointX = false, IsPointY = false, IsLineX = false, IsLineY = false, IsCircleGroup = true, IsLabel = true)]
        public string CameraName { get; set; } = "";

        /// <summary>
        /// カメラ名前
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 49, ColumnOrder = 1, IsDisplay = true, IsSortEnable = true)]
        [GraphDisplay(IsPointX = false, IsPointY = false, IsLineX = false, IsLineY = false, IsCircleGroup = true, IsLabel = true)]
        public string CameraDeviceName { get; set; } = "";

        /// <summary>
        /// カメラアドレス
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 50, ColumnOrder = 1, IsDisplay = true, IsSortEnable = true)]
        [GraphDisplay(IsPointX = false, IsPointY = false, IsLineX = false, IsLineY = false, IsCircleGroup = true, IsLabel = true)]
        public string CameraIpAddress { get; set; } = "";

        /// <summary>
        /// カメラの解像度
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 65, ColumnOrder = 1, IsDisplay = true, IsSortEnable = true)]
        [GraphDisplay(IsPointX = false, IsPointY = false, IsLineX = false, IsLineY = false, IsCircleGroup = true, IsLabel = true)]
        public string Resolution { get; set; } = "";

        /// <summary>
        /// カメラオートゲイン
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 63, ColumnOrder = 1, IsDisplay = true, IsSortEnable = true)]
        [GraphDisplay(IsPointX = true, IsPointY = true, IsLineX = true, IsLineY = true, IsCircleGroup = true, IsLabel = true)]
        public double? Gain { get; set; }

        /// <summary>
        /// カメラオート露出
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 64, ColumnOrder = 1, IsDisplay = true, IsSortEnable = true)]
        [GraphDisplay(IsPointX = true, IsPointY = true, IsLineX = true, IsLineY = true, IsCircleGroup = true, IsLabel = true)]
        public double? Exposure { get; set; }

        /// <summary>
        /// ドラレコが実施されたか
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = DEFAULT_DETAIL_FLAG, ColumnOrder = 1, IsDisplay = false)]
        public bool IsDriveRecorder { get; set; }

        /// <summary>
        /// ドラレコの実施結果表示
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 66, ColumnOrder = 1, IsDisplay = true, IsSortEnable = true)]
        [GraphDisplay(IsPointX = false, IsPointY = false, IsLineX = false, IsLineY = false, IsCircleGroup = true, IsLabel = true)]
        public string IsDriveRecorderStr => IsDriveRecorder ? ResStr(67) : "";

        /// <summary>
        /// ドラレコが実施された時間
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 68, ColumnOrder = 1, IsDisplay = true, IsSortEnable = true)]
        [GraphDisplay(IsPointX = true, IsPointY = true, IsLineX = false, IsLineY = true, IsCircleGroup = false, IsLabel = true)]
        public double? DriveRecorderSec { get; set; }

        /// <summary>
        /// 工具NO連動時刻
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = DEFAULT_DETAIL_FLAG, ColumnOrder = 1, IsDisplay = false)]
        public bool IsToolNoLinkage { get; set; }

        /// <summary>
        /// 工具NO連動時刻実施結果
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 58, ColumnOrder = 1, IsDisplay = true, IsSortEnable = true)]
        [GraphDisplay(IsPointX = false, IsPointY = false, IsLineX = false, IsLineY = false, IsCircleGroup = true, IsLabel = true)]
        public string IsToolNoLinkageStr => IsToolNoLinkage ? ResStr(59) : "";

        /// <summary>
        /// で動画が取得できたか
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = DEFAULT_DETAIL_FLAG, ColumnOrder = 1, IsDisplay = false)]
        public bool IsMovie { get; set; }

        /// <summary>
        /// カメラ動画の取得可否
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 60, ColumnOrder = 1, IsDisplay = true, IsSortEnable = true)]
        [GraphDisplay(IsPointX = false, IsPointY = false, IsLineX = false, IsLineY = false, IsCircleGroup = true, IsLabel = true)]
        public string IsMovieStr => IsMovie ? ResStr(61) : "";

        /// <summary>
        /// 実際に動画を取得した時間
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 62, ColumnOrder = 1, IsDisplay = true, IsSortEnable = true)]
        [GraphDisplay(IsPointX = true, IsPointY = true, IsLineX = true, IsLineY = true, IsCircleGroup = false, IsLabel = true)]
        public double? MovieSec { get; set; }

        #endregion //パビリオン情報
    }
}
