/*
 * Holds one image-judgement record as properties that a grid and a graph read. GridDisplay and
 * GraphDisplay attributes mark each property's grid visibility, resource number, format and
 * sorting, and which graph roles it may take. Read-only string properties are worked out on every
 * read from stored values: booleans, enums, timing lists, and category ids looked up in the static
 * ToolInfos. Both image properties start out as one shared 1x1 placeholder bitmap. Dispose frees
 * only the images that have replaced that placeholder, then hands the JudgeImages dictionary to
 * ClearAndDispose.
 */
using GalleVio;
using EvlaTix.KMV.Enums;
using Ralvero.Common.Data;
using EvlaTix.KMLib;
using EvlaTix.KMLib.ToolRelated;
using EvlaTix.KMLL.Configs;
using EvlaTix.KMV.Columns;
using GalleVio.Remotes;
using GalleVio.SqlServerModel;
using System;
using System.Collections.Generic;
using System.Drawing;

namespace EvlaTix.KMV.DataSources {
	/// <summary>
	/// Derived display strings are never stored, so changing a source value changes the text on the
	/// next read. For example, TimingStr joins each timing's Name() with ", ", so two timings named
	/// A and B read as "A, B", and an empty list reads as "". Two display rules differ. Judge
	/// passes JudgeOk itself to ToCircleOrCross, so both outcomes get a mark. Flag strings such as
	/// TorquePresenceStr, IsMovieStr or HasCuttingChipsChange use ToCircleOrCross(true) only when
	/// the flag holds, and "" otherwise. A false flag therefore shows a blank cell, not a cross.
	/// </summary>
	public class ImageJudgeColumns : ColumnsBase, IPhotoColumns, IMcColumns {
		/// <summary>
		/// Every instance shares this one static instance. Assigning a new ToolInfos changes the
		/// category and subcategory text of rows that already exist, because ToolCategoryStr and
		/// ToolSubcategoryStr call FindCategory and FindSubcategory on each read instead of caching
		/// a name. Until something assigns it, the getters use the freshly constructed ToolInfos
		/// created here. The names a row shows therefore depend on what this object holds when the
		/// grid or graph reads them, not when the row was filled.
		/// </summary>
		public static ToolInfos ToolInfos { get; set; } = new ToolInfos();
		/// <summary>
		/// One 1x1 bitmap serves as the starting value of CaptireImage and JudgeImage in every
		/// instance, so a row never begins with a null image cell. The property is private and
		/// get-only, so no code outside this class can swap it, and the placeholder checks below
		/// compare against this exact object. It must never be disposed, because every other row
		/// would then hold a disposed bitmap. That is why Dispose tests for it before freeing
		/// either image.
		/// </summary>
		private static Bitmap DefaultImage { get; } = new Bitmap(1,1);
		/// <summary>
		/// PhotoId carries no GridDisplay or GraphDisplay attribute, unlike most of the properties
		/// below. It starts as an empty string rather than null, so readers can use it without a
		/// null check until a value is set.
		/// </summary>
		public string PhotoId { get; set; } = "";
		/// <summary>
		/// 設定名称
		/// </summary>
		[GridDisplay( IsDisplay = false, Resource = "")]
		public string Id { get; set; }

		/// <summary>
		/// 期日
		/// </summary>
		[GridDisplay(IsDisplay = true, Resource = 1, Format = "yy/MM/dd HH:mm:ss")]
		[GraphDisplay(IsPointX = false, IsPointY = false, IsLineX = true, IsLineY = false, IsCircleGroup = false, IsLabel = false)]
		public System.DateTime Date { get; set; }

		/// <summary>
		/// 判定エラーボタン
		/// </summary>
		[GridDisplay(IsDisplay = false, Resource = 2)]
		[GraphDisplay(IsPointX = false, IsPointY = false, IsLineX = false, IsLineY = true, IsCircleGroup = false, IsLabel = false)]
		public Boolean JudgeOk { get; set; }

		/// <summary>
		/// 判定エラーボタン
		/// </summary>
		[GridDisplay(IsDisplay = true, Resource = 3, IsSortEnable = false)]
		[GraphDisplay(IsPointX = false, IsPointY = false, IsLineX = false, IsLineY = false, IsCircleGroup = true, IsLabel = true)]
		public string Judge { get { return JudgeOk.ToCircleOrCross();  } }

		/// <summary>
		/// 設定名称
		/// </summary>
		[GridDisplay(IsDisplay = true, Resource = 4)]
		[GraphDisplay(IsPointX = false, IsPointY = false, IsLineX = false, IsLineY = false, IsCircleGroup = true, IsLabel = true)]
		public String ConfigName { get; set; } = "";

        /// <summary>
        /// 判定種別
        /// </summary>
        [GridDisplay(IsDisplay = false, Resource = 5)]
		public ImageJudgeType JudgeType { get; set; }

		/// <summary>
		/// 判定種別
		/// </summary>
		[GridDisplay(IsDisplay = true, Resource = 6, IsSortEnable = false)]
		[GraphDisplay(IsPointX = false, IsPointY = false, IsLineX = false, IsLineY = false, IsCircleGroup = true, IsLabel = true)]
		public string JudgeTypeName { get { return JudgeType.Name(); } }

		/// <summary>
		/// 作業種別
		/// </summary>
		[GridDisplay(IsDisplay = false, Resource = "")]
		public OperationType OperationType { get; set; }

		/// <summary>
		/// 油脂種別
		/// </summary>
		[GridDisplay(IsDisplay = true, Resource = 7)]
		[GraphDisplay(IsPointX = false, IsPointY = false, IsLineX = false, IsLineY = false, IsCircleGroup = true, IsLabel = true)]
		public string OperationTypeStr { get { return OperationType.Name(); } }

		/// <summary>
		/// 材質
		/// </summary>
		[GridDisplay(IsDisplay = true, Resource = 8)]
		[GraphDisplay(IsPointX = false, IsPointY = false, IsLineX = false, IsLineY = false, IsCircleGroup = true, IsLabel = true)]
		public string Material { get; set; } = "";

		/// <summary>
		/// 熱処理記号
		/// </summary>
		[GridDisplay(IsDisplay = true, Resource = 9)]
		[GraphDisplay(IsPointX = false, IsPointY = false, IsLineX = false, IsLineY = false, IsCircleGroup = true, IsLabel = true)]
		public string HeatTreatmentSymbol { get; set; } = "";

        /// <summary>
		/// 撮影タイミング
		/// </summary>
        public List<RemoteCameraTiming> Timings { get; set; } = new List<RemoteCameraTiming>();

        /// <summary>
        /// 撮影タイミング
        /// </summary>
        [GridDisplay(IsDisplay = true, Resource = 10, IsSortEnable = false)]
        [GraphDisplay(IsPointX = false, IsPointY = false, IsLineX = false, IsLineY = false, IsCircleGroup = true, IsLabel = true)]
        public string TimingStr { get { return Timings.JoinStr(", ", x => x.Name()); } }

        /// <summary>
        /// ワーク名称
        /// </summary>
        [GridDisplay(IsDisplay = true, Resource = 11)]
		[GraphDisplay(IsPointX = false, IsPointY = false, IsLineX = false, IsLineY = false, IsCircleGroup = true, IsLabel = true)]
		public string WorkPartsName { get; set; } = "";

		/// <summary>
		/// 生産ワーク品番
		/// </summary>
		[GridDisplay(IsDisplay = true, Resource = 12)]
		[GraphDisplay(IsPointX = false, IsPointY = false, IsLineX = false, IsLineY = false, IsCircleGroup = true, IsLabel = true)]
		public string WorkPartsNo { get; set; } = "";

		/// <summary>
		/// ワークID:ワーク名称：生産ワーク品番
		/// </summary>
		[GridDisplay(IsDisplay = true, Resource = 13)]
		[GraphDisplay(IsPointX = false, IsPointY = false, IsLineX = false, IsLineY = false, IsCircleGroup = true, IsLabel = true)]
		public string WorkId { get; set; } = "";

		/// <summary>
		/// 作業名称
		/// </summary>
		[GridDisplay(IsDisplay = true, Resource = 14)]
		[GraphDisplay(IsPointX = false, IsPointY = false, IsLineX = false, IsLineY = false, IsCircleGroup = true, IsLabel = true)]
		public string ProcessName { get; set; } = "";

		/// <summary>
		/// 親ＮＣプログラム名称
		/// </summary>
		[GridDisplay(IsDisplay = true, Resource = 15)]
		[GraphDisplay(IsPointX = false, IsPointY = false, IsLineX = false, IsLineY = false, IsCircleGroup = true, IsLabel = true)]
		public string MainPrgNo { get; set; } = "";

		/// <summary>
		/// ＮＣプログラム名称
		/// </summary>
		[GridDisplay(IsDisplay = true, Resource = 16)]
		[GraphDisplay(IsPointX = false, IsPointY = false, IsLineX = false, IsLineY = false, IsCircleGroup = true, IsLabel = true)]
		public string PrgNo { get; set; } = "";

		/// <summary>
		/// 行番号
		/// </summary>
		[GridDisplay(IsDisplay = true, Resource = 17)]
		[GraphDisplay(IsPointX = false, IsPointY = false, IsLineX = true, IsLineY = true, IsCircleGroup = true, IsLabel = true)]
		public int? PrgRow { get; set; } = null;

		/// <summary>
		/// 加工内容
		/// </summary>
		[GridDisplay(IsDisplay = true, Resource = 18, IsSortEnable = false)]
		[GraphDisplay(IsPointX = false, IsPointY = false, IsLineX = false, IsLineY = false, IsCircleGroup = true, IsLabel = true)]
		public string AlarmContent { get; set; } = "";

        /// <summary>
        /// 加工状態
        /// </summary>
        [GridDisplay(IsDisplay = true, Resource = 19, IsSortEnable = false)]
        [GraphDisplay(IsPointX = false, IsPointY = false, IsLineX = false, IsLineY = false, IsCircleGroup = true, IsLabel = true)]
        public string AlarmNo { get; set; } = "";

        /// <summary>
        /// 工具No
        /// </summary>
        [GridDisplay(IsDisplay = true, Resource = 20)]
		[GraphDisplay(IsPointX = true, IsPointY = true, IsLineX = true, IsLineY = true, IsCircleGroup = true, IsLabel = true)]
		public int ToolNo { get; set; }

		/// <summary>
		/// 工具名称
		/// </summary>
		[GridDisplay(IsDisplay = true, Resource = 21)]
		[GraphDisplay(IsPointX = false, IsPointY = false, IsLineX = false, IsLineY = false, IsCircleGroup = true, IsLabel = true)]
		public string ToolName { get; set; } = "";

		/// <summary>
		/// 工具カテゴリー
		/// </summary>
		[GridDisplay(IsDisplay = false, Resource = 22)]
		public int ToolCategory { get; set; }

		/// <summary>
		/// 工具カテゴリー名称
		/// </summary>
		[GridDisplay(IsDisplay = true, Resource = 23)]
		[GraphDisplay(IsPointX = false, IsPointY = false, IsLineX = false, IsLineY = false, IsCircleGroup = true, IsLabel = true)]
		public string ToolCategoryStr { get { return ToolInfos.FindCategory(ToolCategory).GetName(); } }

		/// <summary>
		/// 工具サブカテゴリー
		/// </summary>
		[GridDisplay(IsDisplay = false, Resource = 24)]
		public int ToolSubCategory { get; set; }

		/// <summary>
		/// 工具サブカテゴリー名称
		/// </summary>
		[GridDisplay(IsDisplay = true, Resource = 25)]
		[GraphDisplay(IsPointX = false, IsPointY = false, IsLineX = false, IsLineY = false, IsCircleGroup = true, IsLabel = true)]
		public string ToolSubcategoryStr { get { return ToolInfos.FindSubcategory(ToolSubCategory).GetName(); } }

		/// <summary>
		/// 工具径
		/// </summary>
		[GridDisplay(IsDisplay = true, Resource = 26, Format = "0.000")]
		[GraphDisplay(IsPointX = true, IsPointY = true, IsLineX = true, IsLineY = true, IsCircleGroup = true, IsLabel = true)]
		public double? ToolDiameter { get; set; } = null;

		/// <summary>
		/// 刃数
		/// </summary>
		[GridDisplay(IsDisplay = true, Resource = 27)]
		[GraphDisplay(IsPointX = true, IsPointY = true, IsLineX = true, IsLineY = true, IsCircleGroup = true, IsLabel = true)]
		public int? CutterCount { get; set; } = null;

		/// <summary>
		/// 工具長
		/// </summary>
		[GridDisplay(IsDisplay = true, Resource = 28, Format = "0.000")]
		[GraphDisplay(IsPointX = true, IsPointY = true, IsLineX = true, IsLineY = true, IsCircleGroup = true, IsLabel = true)]
		public double? ToolLength { get; set; } = null;

		/// <summary>
		/// 切削距離
		/// </summary>
		[GridDisplay(IsDisplay = true, Resource = 29, Format = "0.000")]
		[GraphDisplay(IsPointX = true, IsPointY = true, IsLineX = true, IsLineY = true, IsCircleGroup = false, IsLabel = true)]
		public double ToolCutDist { get; set; } = 0.0;

		/// <summary>
		/// 加工時間
		/// </summary>
		[GridDisplay(IsDisplay = true, Resource = 30, Format = "0.000")]
		[GraphDisplay(IsPointX = true, IsPointY = true, IsLineX = true, IsLineY = true, IsCircleGroup = false, IsLabel = true)]
		public double SumProcessTime { get; set; } = default(double);

		/// <summary>
		/// WorkNum
		/// </summary>
		[GridDisplay(IsDisplay = true, Resource = 31)]
		[GraphDisplay(IsPointX = true, IsPointY = true, IsLineX = true, IsLineY = true, IsCircleGroup = true, IsLabel = true)]
		public int WorkNum { get; set; } = default(int);

		/// <summary>
		/// 切削負荷積算値
		/// </summary>
		[GridDisplay(IsDisplay = true, Resource = 32, Format = "0.000")]
		[GraphDisplay(IsPointX = true, IsPointY = true, IsLineX = true, IsLineY = true, IsCircleGroup = false, IsLabel = true)]
		public double CutForceIntegralValue { get; set; } = 0.0;

		/// <summary>
		/// 切粉交換の有無（ブール値）
		/// </summary>
		[GridDisplay(IsDisplay = true, Resource = 33)]
		[GraphDisplay(IsPointX = false, IsPointY = false, IsLineX = false, IsLineY = false, IsCircleGroup = false, IsLabel = true)]
		public string HasCuttingChipsChange { get { return CuttingChipsChangeDate.HasValue ? BoolMixIn.ToCircleOrCross(true) : ""; } }

		/// <summary>
		/// 切粉交換日時
		/// </summary>
		[GridDisplay(IsDisplay = true, Resource = 34, Format = "yy/MM/dd HH:mm:ss")]
		[GraphDisplay(IsPointX = false, IsPointY = false, IsLineX = false, IsLineY = false, IsCircleGroup = false, IsLabel = true)]
		public System.DateTime? CuttingChipsChangeDate { get; set; } = null;

		/// <summary>
		/// 一時停止要因
		/// </summary>
		[GridDisplay(IsDisplay = true, Resource = 35)]
		[GraphDisplay(IsPointX = false, IsPointY = false, IsLineX = false, IsLineY = false, IsCircleGroup = true, IsLabel = true)]
		public string PauseFactor { get; set; } = "";

		/// <summary>
		/// Mc ID
		/// </summary>
		[GridDisplay(IsDisplay = true, Resource = 36)]
		[GraphDisplay(IsPointX = false, IsPointY = false, IsLineX = false, IsLineY = false, IsCircleGroup = false, IsLabel = true)]
		public string McId { get; set; } = "";

		/// <summary>
		/// 国
		/// </summary>
		[GridDisplay(IsDisplay = true, Resource = 37)]
		[GraphDisplay(IsPointX = false, IsPointY = false, IsLineX = false, IsLineY = false, IsCircleGroup = true, IsLabel = true)]
		public string Country { get; set; } = "";

		/// <summary>
		/// 会社
		/// </summary>
		[GridDisplay(IsDisplay = true, Resource = 38)]
		[GraphDisplay(IsPointX = false, IsPointY = false, IsLineX = false, IsLineY = false, IsCircleGroup = true, IsLabel = true)]
		public string Company { get; set; } = "";

		/// <summary>
		/// 工場
		/// </summary>
		[GridDisplay(IsDisplay = true, Resource = 39)]
		[GraphDisplay(IsPointX = false, IsPointY = false, IsLineX = false, IsLineY = false, IsCircleGroup = true, IsLabel = true)]
		public string Factory { get; set; } = "";

		/// <summary>
		/// 建屋
		/// </summary>
		[GridDisplay(IsDisplay = true, Resource = 40)]
		[GraphDisplay(IsPointX = false, IsPointY = false, IsLineX = false, IsLineY = false, IsCircleGroup = true, IsLabel = true)]
		public string Building { get; set; } = "";

		/// <summary>
		/// ラインID
		/// </summary>
		[GridDisplay(IsDisplay = true, Resource = 41)]
		[GraphDisplay(IsPointX = false, IsPointY = false, IsLineX = false, IsLineY = false, IsCircleGroup = true, IsLabel = true)]
		public string LineName { get; set; } = "";

		/// <summary>
		/// 設備ID
		/// </summary>
		[GridDisplay(IsDisplay = true, Resource = 42)]
		[GraphDisplay(IsPointX = false, IsPointY = false, IsLineX = false, IsLineY = false, IsCircleGroup = true, IsLabel = true)]
		public string EquipmentName { get; set; } = "";

		/// <summary>
		/// ロガーのシステム番号
		/// </summary>
		[GridDisplay(IsDisplay = true, Resource = 43)]
		[GraphDisplay(IsPointX = false, IsPointY = false, IsLineX = false, IsLineY = false, IsCircleGroup = true, IsLabel = true)]
		public int SystemNo { get; set; } = -1;

		/// <summary>
		/// 設備タイプ
		/// </summary>
		[GridDisplay(IsDisplay = true, Resource = 44)]
		[GraphDisplay(IsPointX = false, IsPointY = false, IsLineX = false, IsLineY = false, IsCircleGroup = true, IsLabel = true)]
		public string EquipmentType { get; set; } = "";

		/// <summary>
		/// This is an explicit implementation of IMcColumns.EquipmentType, so the result depends on
		/// how the row is reached. Code that holds the row as ImageJudgeColumns, or reads it
		/// through reflection over the public properties, gets the public EquipmentType declared
		/// just above. Code that reads it through an IMcColumns reference gets this getter instead.
		/// For example, a row whose public EquipmentType is "X" yields "X" through the class and ""
		/// through the interface.
		/// </summary>
		string IMcColumns.EquipmentType { get {
				// The getter reads no state and returns the same empty string for every instance.
				// Whatever the public EquipmentType holds never reaches IMcColumns callers.
				return "";
			} }

		/// <summary>
		/// マシンタイプ
		/// </summary>
		[GridDisplay(IsDisplay = true, Resource = 45)]
		[GraphDisplay(IsPointX = false, IsPointY = false, IsLineX = false, IsLineY = false, IsCircleGroup = true, IsLabel = true)]
		public string MachineType { get; set; } = "";

		/// <summary>
		/// IPアドレス
		/// </summary>
		[GridDisplay(IsDisplay = true, Resource = 46)]
		[GraphDisplay(IsPointX = false, IsPointY = false, IsLineX = false, IsLineY = false, IsCircleGroup = true, IsLabel = true)]
		public string IpAddress { get; set; } = "";

		/// <summary>
		/// 無線LAN IP
		/// </summary>
		[GridDisplay(IsDisplay = true, Resource = 47)]
		[GraphDisplay(IsPointX = false, IsPointY = false, IsLineX = false, IsLineY = false, IsCircleGroup = true, IsLabel = true)]
		public string WirelessIpAddress { get; set; } = "";

		/// <summary>
		/// ロガーバージョン
		/// </summary>
		[GridDisplay(IsDisplay = true, Resource = 48)]
		[GraphDisplay(IsPointX = false, IsPointY = false, IsLineX = false, IsLineY = false, IsCircleGroup = true, IsLabel = true)]
		public string LoggerVersion { get; set; } = "";

		/// <summary>
		/// PC名
		/// </summary>
		[GridDisplay(IsDisplay = true, Resource = 49)]
		[GraphDisplay(IsPointX = false, IsPointY = false, IsLineX = false, IsLineY = false, IsCircleGroup = true, IsLabel = true)]
		public string PcName { get; set; } = "";

		/// <summary>
		/// トルクの有無
		/// </summary>
		[GridDisplay(IsDisplay = false, Resource = "")]
		public Boolean TorquePresence { get; set; }

		/// <summary>
		/// トルクの有無文字列
		/// </summary>
		[GridDisplay(IsDisplay = true, Resource = 50)]
		[GraphDisplay(IsPointX = false, IsPointY = false, IsLineX = false, IsLineY = false, IsCircleGroup = true, IsLabel = true)]
		public string TorquePresenceStr { get { return TorquePresence ? BoolMixIn.ToCircleOrCross(true) : ""; } }

        /// <summary>
        /// 加工終了原因
        /// </summary>
        [GridDisplay(IsDisplay = true, Resource = 51)]
        [GraphDisplay(IsPointX = false, IsPointY = false, IsLineX = false, IsLineY = false, IsCircleGroup = true, IsLabel = true)]
        public int ProcessEndType { get; set; }

        /// <summary>
        /// 工具消耗の有無
        /// </summary>
        [GridDisplay(IsDisplay = false, Resource = "")]
		public Boolean ToolPresence { get; set; }

        /// <summary>
        /// 工具消耗の有無文字列
        /// </summary>
        [GridDisplay(IsDisplay = true, Resource = 52)]
        [GraphDisplay(IsPointX = false, IsPointY = false, IsLineX = false, IsLineY = false, IsCircleGroup = true, IsLabel = true)]
        public string ToolPresenceStr { get { return ToolPresence ? BoolMixIn.ToCircleOrCross(true) : ""; } }

        /// <summary>
        /// 個別IPアドレス
        /// </summary>
        [GridDisplay(IsDisplay = true, Resource = 53)]
		[GraphDisplay(IsPointX = false, IsPointY = false, IsLineX = false, IsLineY = false, IsCircleGroup = true, IsLabel = true)]
		public string PhotoIpAddress { get; set; } = "";

		/// <summary>
		/// 無線LAN 個別IP
		/// </summary>
		[GridDisplay(IsDisplay = true, Resource = 54)]
		[GraphDisplay(IsPointX = false, IsPointY = false, IsLineX = false, IsLineY = false, IsCircleGroup = true, IsLabel = true)]
		public string PhotoWirelessIpAddress { get; set; } = "";

		/// <summary>
		/// カメラロガーバージョン
		/// </summary>
		[GridDisplay(IsDisplay = true, Resource = 55)]
		[GraphDisplay(IsPointX = false, IsPointY = false, IsLineX = false, IsLineY = false, IsCircleGroup = true, IsLabel = true)]
		public string PhotoLoggerVersion { get; set; } = "";

		/// <summary>
		/// カメラPC名
		/// </summary>
		[GridDisplay(IsDisplay = true, Resource = 56)]
		[GraphDisplay(IsPointX = false, IsPointY = false, IsLineX = false, IsLineY = false, IsCircleGroup = true, IsLabel = true)]
		public string PhotoPcName { get; set; } = "";

		/// <summary>
		/// カメラ名
		/// </summary>
		[GridDisplay(IsDisplay = true, Resource = 57)]
		[GraphDisplay(IsPointX = false, IsPointY = false, IsLineX = false, IsLineY = false, IsCircleGroup = true, IsLabel = true)]
		public string CameraName { get; set; } = "";

		/// <summary>
		/// カメラ接続時デバイス名
		/// </summary>
		[GridDisplay(IsDisplay = true, Resource = 58)]
		[GraphDisplay(IsPointX = false, IsPointY = false, IsLineX = false, IsLineY = false, IsCircleGroup = true, IsLabel = true)]
		public string CameraDeviceName { get; set; } = "";

		/// <summary>
		/// カメラ　IPアドレス
		/// </summary>
		[GridDisplay(IsDisplay = true, Resource = 59)]
		[GraphDisplay(IsPointX = false, IsPointY = false, IsLineX = false, IsLineY = false, IsCircleGroup = true, IsLabel = true)]
		public string CameraIpAddress { get; set; } = "";

		/// <summary>
		/// マクロ番号
		/// </summary>
		[GridDisplay(IsDisplay = true, Resource = 60)]
		[GraphDisplay(IsPointX = true, IsPointY = true, IsLineX = false, IsLineY = true, IsCircleGroup = true, IsLabel = true)]
		public int? MacroNo { get; set; }

		/// <summary>
		/// 工具リンケージフラグ
		/// </summary>
		[GridDisplay(IsDisplay = false, Resource = "")]
		public Boolean IsToolNoLinkage { get; set; }

		/// <summary>
		/// 工具リンケージフラグ
		/// </summary>
		[GridDisplay(IsDisplay = true, Resource = 61)]
		[GraphDisplay(IsPointX = false, IsPointY = false, IsLineX = false, IsLineY = false, IsCircleGroup = true, IsLabel = true)]
		public string IsToolNoLinkageStr { get { return IsToolNoLinkage ? BoolMixIn.ToCircleOrCross(true) : ""; } }

        /// <summary>
        /// 動画保存の有無を示します
        /// </summary>
        [GridDisplay(IsDisplay = false, Resource = "")]
		public Boolean IsMovie { get; set; }

		/// <summary>
		/// 動画保存の有無を示します
		/// </summary>
		[GridDisplay(IsDisplay = true, Resource = 62)]
		[GraphDisplay(IsPointX = false, IsPointY = false, IsLineX = false, IsLineY = false, IsCircleGroup = true, IsLabel = true)]
		public string IsMovieStr { get { return IsMovie ? BoolMixIn.ToCircleOrCross(true) : ""; } }

		/// <summary>
		/// 動画の秒数
		/// </summary>
		[GridDisplay(IsDisplay = true, Resource = 63)]
		[GraphDisplay(IsPointX = true, IsPointY = true, IsLineX = true, IsLineY = true, IsCircleGroup = false, IsLabel = true)]
		public double? MovieSec { get; set; }

        /// <summary>
        /// 画像ゲイン
        /// </summary>
        [GridDisplay(IsDisplay = true, Resource = 64)]
        [GraphDisplay(IsPointX = true, IsPointY = true, IsLineX = true, IsLineY = true, IsCircleGroup = true, IsLabel = true)]
        public double? Gain { get; set; } = null;

        /// <summary>
        /// 画像露出
        /// </summary>
        [GridDisplay(IsDisplay = true, Resource = 65)]
        [GraphDisplay(IsPointX = true, IsPointY = true, IsLineX = true, IsLineY = true, IsCircleGroup = true, IsLabel = true)]
        public double? Exposure { get; set; } = null;

        /// <summary>
        /// ドライブレコーダによる保存か
        /// </summary>
        [GridDisplay(IsDisplay = false, Resource = "")]
		public Boolean IsDriveRecorder { get; set; }

		/// <summary>
		/// ドライブレコーダ動画保存
		/// </summary>
		[GridDisplay(IsDisplay = true, Resource = 67)]
		[GraphDisplay(IsPointX = false, IsPointY = false, IsLineX = false, IsLineY = false, IsCircleGroup = true, IsLabel = true)]
		public string IsDriveRecorderStr { get { return IsDriveRecorder ? BoolMixIn.ToCircleOrCross(true) : ""; } }

        /// <summary>
        /// 解像度
        /// </summary>
        [GridDisplay(IsDisplay = true, Resource = 66)]
        [GraphDisplay(IsPointX = false, IsPointY = false, IsLineX = false, IsLineY = false, IsCircleGroup = true, IsLabel = true)]
        public string Resolution { get; set; } = "";

        /// <summary>
        /// ドライブレコーダ秒数
        /// </summary>
        [GridDisplay(IsDisplay = true, Resource = 68)]
		[GraphDisplay(IsPointX = true, IsPointY = true, IsLineX = false, IsLineY = true, IsCircleGroup = false, IsLabel = true)]
		public double? DriveRecorderSec { get; set; }

		/// <summary>
		/// The result is derived only from JudgeFileNamesStr, a hidden string column, through the
		/// IsNotEmpty extension. It does not look at JudgeImage or the JudgeImages dictionary. A
		/// row can therefore report a judge file while its JudgeImage is still the placeholder, or
		/// the reverse. Setting JudgeFileNamesStr is the only way to change this value.
		/// </summary>
		public bool HasJudgeFile { get { return JudgeFileNamesStr.IsNotEmpty(); } }

		/// <summary>
		/// 監視エリア内判定で検知したピクセル
		/// </summary>
		[GridDisplay(IsDisplay = true, Resource = 69)]
		[GraphDisplay(IsPointX = true, IsPointY = true, IsLineX = false, IsLineY = true, IsCircleGroup = false, IsLabel = true)]
		public int? ToolWearDetectPixel { get; set; }

		/// <summary>
		/// ピクセルの閾値
		/// </summary>
		[GridDisplay(IsDisplay = true, Resource = 70)]
		[GraphDisplay(IsPointX = true, IsPointY = true, IsLineX = false, IsLineY = true, IsCircleGroup = true, IsLabel = true)]
		public int? ToolWearPixelThreshold { get; set; }

		/// <summary>
		/// 2値化の閾値
		/// </summary>
		[GridDisplay(IsDisplay = true, Resource = 71)]
		[GraphDisplay(IsPointX = true, IsPointY = true, IsLineX = false, IsLineY = true, IsCircleGroup = true, IsLabel = true)]
		public int? ToolWearBinarizationThreshold { get; set; }

		/// <summary>
		/// 検知したエッジ数
		/// </summary>
		[GridDisplay(IsDisplay = true, Resource = 72)]
		[GraphDisplay(IsPointX = true, IsPointY = true, IsLineX = false, IsLineY = true, IsCircleGroup = false, IsLabel = true)]
		public int? ChipDetectionEdgeCount { get; set; }

		/// <summary>
		/// 最小エッジ
		/// </summary>
		[GridDisplay(IsDisplay = true, Resource = 73)]
		[GraphDisplay(IsPointX = true, IsPointY = true, IsLineX = false, IsLineY = true, IsCircleGroup = false, IsLabel = true)]
		public int? ChipDetectionEdgeThreshold1 { get; set; }

		/// <summary>
		/// 最大エッジ
		/// </summary>
		[GridDisplay(IsDisplay = true, Resource = 74)]
		[GraphDisplay(IsPointX = true, IsPointY = true, IsLineX = false, IsLineY = true, IsCircleGroup = false, IsLabel = true)]
		public int? ChipDetectionEdgeThreshold2 { get; set; }

		/// <summary>
		/// チップ分割数
		/// </summary>
		[GridDisplay(IsDisplay = true, Resource = 75)]
		[GraphDisplay(IsPointX = true, IsPointY = true, IsLineX = false, IsLineY = true, IsCircleGroup = false, IsLabel = true)]
		public int? ChipDetectionDivision { get; set; }

		/// <summary>
		/// 個体判定閾値
		/// </summary>
		[GridDisplay(IsDisplay = true, Resource = 76)]
		[GraphDisplay(IsPointX = true, IsPointY = true, IsLineX = false, IsLineY = true, IsCircleGroup = false, IsLabel = true)]
		public int? ChipDetectionChipThresholdPer { get; set; }

		/// <summary>
		/// メッシュ判定閾値
		/// </summary>
		[GridDisplay(IsDisplay = true, Resource = 77)]
		[GraphDisplay(IsPointX = true, IsPointY = true, IsLineX = false, IsLineY = true, IsCircleGroup = false, IsLabel = true)]
		public int? ChipDetectionMeshThresholdPer { get; set; }

		/// <summary>
		/// NG分割数
		/// </summary>
		[GridDisplay(IsDisplay = true, Resource = 78)]
		[GraphDisplay(IsPointX = true, IsPointY = true, IsLineX = false, IsLineY = true, IsCircleGroup = false, IsLabel = true)]
		public int? ChipDetectionNgMeshPer { get; set; }

		/// <summary>
		/// PatchCore 異常スコア
		/// </summary>
		[GridDisplay(IsDisplay = true, Resource = 79, Format = "0.00")]
		[GraphDisplay(IsPointX = true, IsPointY = true, IsLineX = false, IsLineY = true, IsCircleGroup = false, IsLabel = true)]
		public double? AiAlarmPatchcoreAnomaly { get; set; }

		/// <summary>
		/// 最大スコア
		/// </summary>
		[GridDisplay(IsDisplay = true, Resource = 80, Format = "0.00")]
		[GraphDisplay(IsPointX = true, IsPointY = true, IsLineX = false, IsLineY = true, IsCircleGroup = false, IsLabel = true)]
		public double? AiAlarmMaxAnomaly { get; set; }

		/// <summary>
		/// 平均スコア
		/// </summary>
		[GridDisplay(IsDisplay = true, Resource = 81, Format = "0.00")]
		[GraphDisplay(IsPointX = true, IsPointY = true, IsLineX = false, IsLineY = true, IsCircleGroup = false, IsLabel = true)]
		public double? AiAlarmAverageAnomaly { get; set; }

		/// <summary>
		/// 異常箇所ピクセル数
		/// </summary>
		[GridDisplay(IsDisplay = true, Resource = 82)]
		[GraphDisplay(IsPointX = true, IsPointY = true, IsLineX = false, IsLineY = true, IsCircleGroup = false, IsLabel = true)]
		public int? AiAlarmAnomalyPixelCount { get; set; }

		/// <summary>
		/// 異常箇所判定基準閾値
		/// </summary>
		[GridDisplay(IsDisplay = true, Resource = 83)]
		[GraphDisplay(IsPointX = true, IsPointY = true, IsLineX = false, IsLineY = true, IsCircleGroup = false, IsLabel = true)]
		public int? AiAlarmPixelAnomalyThreshold { get; set; }

		/// <summary>
		/// 異常判定基準閾値
		/// </summary>
		[GridDisplay(IsDisplay = true, Resource = 84)]
		[GraphDisplay(IsPointX = true, IsPointY = true, IsLineX = false, IsLineY = true, IsCircleGroup = false, IsLabel = true)]
		public int? AiAlarmAbnormalPixelCountThreshold { get; set; }

		/// <summary>
		/// サンプリング率
		/// </summary>
		[GridDisplay(IsDisplay = true, Resource = 85)]
		[GraphDisplay(IsPointX = true, IsPointY = true, IsLineX = false, IsLineY = true, IsCircleGroup = false, IsLabel = true)]
		public double? AiAlarmSamplingPer { get; set; }

		/// <summary>
		/// 画像モデル毎での前後処理設定
		/// </summary>
		[GridDisplay(IsDisplay = true, Resource = 86)]
		[GraphDisplay(IsPointX = true, IsPointY = true, IsLineX = false, IsLineY = true, IsCircleGroup = false, IsLabel = true)]
		public string AiAlarmSizeAttenuationStr { get; set; } = "";

		/// <summary>
		/// キャプチャ画像
		/// </summary>
		[GridDisplay(IsDisplay = true, Resource = 87, IsSortEnable = false, ColType = typeof(System.Windows.Forms.DataGridViewImageColumn), Width = 150)]
		public System.Drawing.Bitmap CaptireImage { get; set; } = DefaultImage;
		/// <summary>
		/// 判定画像
		/// </summary>
		[GridDisplay(IsDisplay = true, Resource = 88, IsSortEnable = false, ColType = typeof(System.Windows.Forms.DataGridViewImageColumn), Width = 150)]
		public Bitmap JudgeImage { get; set; } = DefaultImage;

		/// <summary>
		/// 判定画像ファイル
		/// </summary>
		[GridDisplay(IsDisplay = false, Resource = "", IsSortEnable = false)]
		public string JudgeFileNamesStr { get; set; } = "";

		/// <summary>
		/// 画像
		/// </summary>
		public Dictionary<ImageJudgeFileType, System.Drawing.Bitmap> JudgeImages { get; set; }

		/// <summary>
		/// The == here compares object references, because Bitmap does not overload the operator.
		/// The check is true only while CaptireImage still points at the shared placeholder. A
		/// different 1x1 bitmap, even one identical pixel for pixel, counts as not default. If the
		/// property is set to null, the check returns false, and Dispose relies on its
		/// null-conditional call to skip it.
		/// </summary>
		public bool CaptireImageIsDefault { get { return CaptireImage == DefaultImage; } }

		/// <summary>
		/// This is the same reference test applied to JudgeImage. A row that was never given a
		/// judge image reports true here, and Dispose leaves its placeholder alone. Once any other
		/// bitmap is assigned, the result turns false and that bitmap becomes the row's to release.
		/// </summary>
		public bool JudgeImageIsDefault { get { return JudgeImage == DefaultImage; } }

		/// <summary>
		/// This override returns null for every graph item and never reads graphItemInfo, so no
		/// property gets special handling before graphing here. Any change for one column would
		/// need a branch on graphItemInfo. Otherwise the graph goes on with whatever the base class
		/// does when this hook yields null.
		/// </summary>
		public override object BeforeGetGraphValue(GraphItemInfo graphItemInfo) {
			// The result is the same null whatever item is asked for, so the return value gives
			// the graph no column-specific data.
			return null;
		}

		/// <summary>
		/// This releases the bitmaps this row holds, in a fixed order: capture image, then judge
		/// image, then the dictionary. Each image is freed only when it is not the shared
		/// placeholder, so disposing one row never breaks the placeholder seen by other rows. The
		/// properties keep their references afterwards, so reading an image from a disposed row
		/// returns a disposed bitmap.
		/// </summary>
		public override void Dispose() {
			// The placeholder test runs before the null-conditional call. A row never given a
			// capture image skips the call entirely. A row whose capture image was replaced by a
			// loaded bitmap disposes that bitmap. A row whose image was set to null fails the
			// placeholder test, but the ?. then makes the call a no-op.
			if ( ! CaptireImageIsDefault) CaptireImage?.Dispose();
			// This applies the same rule to the judge image. If JudgeImage is still the shared
			// placeholder nothing happens, and if it is null the null-conditional skips the call,
			// so only a bitmap assigned to this row is disposed here.
			if ( ! JudgeImageIsDefault) JudgeImage?.Dispose();
			// JudgeImages has no initializer, so it stays null unless something assigns it, and
			// the null-conditional then skips the call. Unlike the two single images, its contents
			// reach ClearAndDispose without any check against the shared placeholder.
			JudgeImages?.ClearAndDispose();
		}

    }

}
