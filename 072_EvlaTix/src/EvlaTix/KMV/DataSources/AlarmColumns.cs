/*
 * Describes one alarm record as a row of typed properties, where each property's GridDisplay and
 * GraphDisplay attributes carry its resource number, column order, detail and display flags, sort
 * flag, format and graph roles. Coded values come in pairs: a raw property hidden from display,
 * and a displayed, non-sortable string property with the same ColumnOrder that converts the raw
 * value each time it is read. AlarmDuration is derived the same way, as end minus start in minutes
 * rounded to three places, so 10:00:00 to 10:01:30 gives 1.5, and an end before the start gives a
 * negative value. Many later columns share ColumnOrder 47, so that number alone does not order
 * them. Localized text comes from ResStr, keyed by this class's name.
 */
using System;
using EvlaTix.KMLib;
using EvlaTix.KMV.DataSources;

namespace EvlaTix.KMV.DataSources
{
    /// <summary>
    /// KMVアラームカラム情報
    /// </summary>
    public class AlarmColumns : ColumnsBase, IMcColumns
    {
        // 表示の描画順はここに定義されているプロパティの並びと同じです
        /// <summary>
        /// アラーム開始日時
        /// </summary>
		[GridDisplay(Resource = 1, ColumnOrder = 1, IsDetail = false, IsDisplay=true, IsSortEnable = true, Format = "yy/MM/dd HH:mm:ss"), GraphDisplay(IsLineX = true)]
		public DateTime AlarmStartDate { get; set; }
        /// <summary>
        /// アラーム終了日時
        /// </summary>
		[GridDisplay(Resource = 2, ColumnOrder = 2, IsDetail = false, IsDisplay = true, IsSortEnable = true, Format = "yy/MM/dd HH:mm:ss"), GraphDisplay(IsLineX = true)]
        public DateTime AlarmEndDate { get; set; }
        /// <summary>
        /// アラーム概要
        /// </summary>
		[GridDisplay(Resource = 3, ColumnOrder = 3, IsDetail = false, IsDisplay = true, IsSortEnable = true), GraphDisplay(IsLineX = true, IsCircleGroup = true)]
		public string AlarmContent { get; set; }
        /// <summary>
        /// アラーム番号
        /// </summary>
		[GridDisplay(Resource = 4, ColumnOrder = 4, IsDetail = false, IsDisplay = true, IsSortEnable = true), GraphDisplay(IsPointX = true, IsPointY = true, IsLineX = true, IsCircleGroup = true)]
        public string AlarmNo { get; set; }
        /// <summary>
        /// 工作機械ID
        /// </summary>
		[GridDisplay(Resource = 5, ColumnOrder = 5, IsDetail = true, IsDisplay = true, IsSortEnable = true)]
		public string McId { get; set; }
        /// <summary>
        /// 国
        /// </summary>
		[GridDisplay(Resource = 6, ColumnOrder = 6, IsDetail = false, IsDisplay = true, IsSortEnable = true), GraphDisplay(IsLineX = true, IsCircleGroup = true, IsLabel = true)]
		public string Country { get; set; }
        /// <summary>
        /// 会社
        /// </summary>
		[GridDisplay(Resource = 7, ColumnOrder = 7, IsDetail = false, IsDisplay = true, IsSortEnable = true), GraphDisplay(IsLineX = true, IsCircleGroup = true, IsLabel = true)]
		public string Company { get; set; }
        /// <summary>
        /// 工場
        /// </summary>
		[GridDisplay(Resource = 8, ColumnOrder = 8, IsDetail = false, IsDisplay = true, IsSortEnable = true), GraphDisplay(IsLineX = true, IsCircleGroup = true, IsLabel = true)]
		public string Factory { get; set; }
        /// <summary>
        /// 建屋
        /// </summary>
		[GridDisplay(Resource = 9, ColumnOrder = 9, IsDetail = false, IsDisplay = true, IsSortEnable = true), GraphDisplay(IsLineX = true, IsCircleGroup = true, IsLabel = true)]
		public string Building { get; set; }
        /// <summary>
        /// 工程
        /// </summary>
		[GridDisplay(Resource = 10, ColumnOrder = 10, IsDetail = false, IsDisplay = true, IsSortEnable = true), GraphDisplay(IsLineX = true, IsCircleGroup = true, IsLabel = true)]
		public string LineName { get; set; }
        /// <summary>
        /// 設備名
        /// </summary>
		[GridDisplay(Resource = 11, ColumnOrder = 11, IsDetail = false, IsDisplay = true, IsSortEnable = true), GraphDisplay(IsLineX = true, IsCircleGroup = true, IsLabel = true)]
		public string EquipmentName { get; set; }
        /// <summary>
        /// 設備種別名
        /// </summary>
		[GridDisplay(Resource = 12, ColumnOrder = 12, IsDetail = false, IsDisplay = true, IsSortEnable = true), GraphDisplay(IsLineX = true, IsCircleGroup = true)]
		public string EquipmentType { get; set; }
        /// <summary>
        /// 機械種類
        /// </summary>
		[GridDisplay(Resource = 13, ColumnOrder = 13, IsDetail = false, IsDisplay = true, IsSortEnable = true), GraphDisplay(IsLineX = true, IsCircleGroup = true)]
		public string MachineType { get; set; }
        /// <summary>
        /// ノコNC機型式名１
        /// </summary>
		[GridDisplay(Resource = 14, ColumnOrder = 14, IsDetail = false, IsDisplay = true, IsSortEnable = true), GraphDisplay(IsLineX = true, IsCircleGroup = true)]
		public string NcModelNo1 { get; set; }
        /// <summary>
        /// ノコNC機型式名２
        /// </summary>
		[GridDisplay(Resource = 15, ColumnOrder = 15, IsDetail = false, IsDisplay = true, IsSortEnable = true), GraphDisplay(IsLineX = true, IsCircleGroup = true)]
		public string NcModelNo2 { get; set; }
        /// <summary>
        /// 工作機械IP(NC)
        /// </summary>
		[GridDisplay(Resource = 16, ColumnOrder = 16, IsDetail = false, IsDisplay = true, IsSortEnable = true), GraphDisplay(IsLineX = true, IsCircleGroup = true)]
		public string MachineIpAdress { get; set; }
        /// <summary>
        /// 工作機械ポート
        /// </summary>
		[GridDisplay(Resource = 17, ColumnOrder = 17, IsDetail = false, IsDisplay = true, IsSortEnable = true), GraphDisplay(IsLineX = true, IsCircleGroup = true)]
		public string MachinePort { get; set; }
        /// <summary>
        /// KmLogger IP
        /// </summary>
		[GridDisplay(Resource = 18, ColumnOrder = 18, IsDetail = false, IsDisplay = true, IsSortEnable = true), GraphDisplay(IsLineX = true, IsCircleGroup = true)]
		public string IpAddress { get; set; }
        /// <summary>
        /// KmLogger 無線IP
        /// </summary>
		[GridDisplay(Resource = 19, ColumnOrder = 19, IsDetail = false, IsDisplay = true, IsSortEnable = true), GraphDisplay(IsLineX = true, IsCircleGroup = true)]
        public string WirelessIpAddress { get; set; }
        /// <summary>
        /// KmLoggerバージョン
        /// </summary>
		[GridDisplay(Resource = 20, ColumnOrder = 20, IsDetail = false, IsDisplay = true, IsSortEnable = true), GraphDisplay(IsLineX = true, IsCircleGroup = true)]
		public string LoggerVersion { get; set; }
        /// <summary>
        /// KmLoggerマシン名
        /// </summary>
		[GridDisplay(Resource = 21, ColumnOrder = 21, IsDetail = false, IsDisplay = true, IsSortEnable = true), GraphDisplay(IsLineX = true, IsCircleGroup = true)]
        public string PcName { get; set; }
        /// <summary>
        /// トルク有無
        /// </summary>
		[GridDisplay(Resource = 22, ColumnOrder = 22, IsDetail = false, IsDisplay = false, IsSortEnable = true)]
		public bool TorquePresence { get; set; }
        /// <summary>
        /// トルク有無
        /// </summary>
		[GraphDisplay(IsLineX = true, IsCircleGroup = true)]
		[GridDisplay(Resource = 22, ColumnOrder=22, IsDetail = false, IsDisplay = true, IsSortEnable = false)]
		public string TorquePresenceStr
        {
            // This is the displayed half of the TorquePresence pair. Both halves use Resource 22
            // and ColumnOrder 22, but the raw bool is marked IsDisplay false and sortable, while
            // this string is marked displayed and not sortable. The getter stores nothing, so its
            // text always follows the current value of TorquePresence, and there is no setter. To
            // change how the column reads, change the conversion here rather than the bool,
            // because other code may still use the bool directly.
            get
            {
                // CommonColumns.ToTF turns the bool into the string shown in the grid. The same
                // raw-to-text pattern is used by ProcessEndTypeStr through CommonColumns.To with
                // CutEndTypeStrings, by RunStateStr through GetHistoryStr, and by
                // WelderOperatingModeStr through Name, so a change of style should be made in all
                // of them together.
                return CommonColumns.ToTF(TorquePresence);
            }
        }
        /// <summary>
        /// 加工終了区分
        /// </summary>
		[GridDisplay(Resource = 23, ColumnOrder = 23, IsDetail = false, IsDisplay = false, IsSortEnable = true)]
        public int ProcessEndType { get; set; }
        /// <summary>
        /// 加工終了区分
        /// </summary>
		[GraphDisplay(IsLineX = true, IsCircleGroup = true)]
		[GridDisplay(Resource = 23, ColumnOrder=23, IsDetail = false, IsDisplay = true, IsSortEnable = false)]
		public string ProcessEndTypeStr { get { return CommonColumns.To<string>(ProcessEndType, CommonColumns.CutEndTypeStrings); } }
        /// <summary>
        /// ワークNo
        /// </summary>
		[GridDisplay(Resource = 24, ColumnOrder = 24, IsDetail = false, IsDisplay = true, IsSortEnable = true), GraphDisplay(IsLineX = true, IsCircleGroup = true)]
		public string WorkId { get; set; }
        /// <summary>
        /// 工作物名
        /// </summary>
		[GridDisplay(Resource = 25, ColumnOrder = 25, IsDetail = false, IsDisplay = true, IsSortEnable = true), GraphDisplay(IsLineX = true, IsCircleGroup = true)]
		public string PartsName { get; set; }
        /// <summary>
        /// 工作物番号
        /// </summary>
		[GridDisplay(Resource = 26, ColumnOrder = 26, IsDetail = false, IsDisplay = true, IsSortEnable = true), GraphDisplay(IsLineX = true, IsCircleGroup = true)]
		public string PartsNum { get; set; }

        /// <summary>
        /// 工程名
        /// </summary>
        [GridDisplay(Resource = 27, ColumnOrder = 27, IsDetail = false, IsDisplay = true, IsSortEnable = true), GraphDisplay(IsLineX = true, IsCircleGroup = true, IsLabel = true)]
        public string ProcessName { get; set; }

        /// <summary>
        /// 材質名
        /// </summary>
        [GridDisplay(Resource = 28, ColumnOrder = 28, IsDetail = false, IsDisplay = true, IsSortEnable = true), GraphDisplay(IsLineX = true, IsCircleGroup = true, IsLabel = true)]
        public string Material { get; set; }

        /// <summary>
        /// 運転状況
        /// </summary>
        [GridDisplay(Resource = 29, ColumnOrder = 29, IsDetail = false, IsDisplay = false, IsSortEnable = true)]
        public int? RunState { get; set; }
        /// <summary>
        /// 運転状況
        /// </summary>
        [GraphDisplay(IsLineX = true, IsCircleGroup = true)]
        [GridDisplay(Resource = 29, ColumnOrder = 29, IsDetail = false, IsDisplay = true, IsSortEnable = false)]
        public string RunStateStr { get { return RunState.GetHistoryStr(); } }
        /// <summary>
        /// 溶接動作モード
        /// </summary>
        [GridDisplay(Resource = 48, ColumnOrder = 29, IsDetail = false, IsDisplay = false, IsSortEnable = false)]
        public WelderOperatingMode? WelderOperatingMode { get; set; }
        /// <summary>
        /// 溶接動作モード
        /// </summary>
        [GraphDisplay(IsLineX = true, IsCircleGroup = true)]
        [GridDisplay(Resource = 48, ColumnOrder = 29, IsDetail = false, IsDisplay = true, IsSortEnable = false)]
        public string WelderOperatingModeStr { get { return WelderOperatingMode.Name(); } }
        /// <summary>
        /// メイン実行プログラム番号
        /// </summary>
		[GridDisplay(Resource = 30, ColumnOrder = 30, IsDetail = false, IsDisplay = true, IsSortEnable = true), GraphDisplay(IsPointX = true, IsPointY = true, IsLineX = true, IsCircleGroup = true, IsLabel = true)]
		public string MainPrgNo { get; set; }
        /// <summary>
        /// 実行プログラム番号
        /// </summary>
		[GridDisplay(Resource = 31, ColumnOrder = 31, IsDetail = false, IsDisplay = true, IsSortEnable = true), GraphDisplay(IsPointX = true, IsPointY = true, IsLineX = true, IsCircleGroup = true)]
		public string NowPrgNo { get; set; }
        /// <summary>
        /// 実行プログラム更新時刻
        /// </summary>
		[GridDisplay(Resource = 32, ColumnOrder = 32, IsDetail = false, IsDisplay = true, IsSortEnable = true, Format = "yy/MM/dd HH:mm:ss"), GraphDisplay(IsLineX = true)]
        public DateTime? NowPrgUpdateDate { get; set; }
        /// <summary>
        /// 主軸オーバーライド指令
        /// </summary>
		[GridDisplay(Resource = 33, ColumnOrder = 33, IsDetail = false, IsDisplay = true, IsSortEnable = true, Format = "0.000"), GraphDisplay(IsLineX = true, IsLineY = true, IsPointX = true, IsPointY = true, IsCircleAggregate = true)]
        public double? CurrentMainAxisOverride { get; set; }
        /// <summary>
        /// フィードオーバーライド値
        /// </summary>
		[GridDisplay(Resource = 34, ColumnOrder = 34, IsDetail = false, IsDisplay = true, IsSortEnable = true, Format = "0.000"), GraphDisplay(IsLineX = true, IsLineY = true, IsPointX = true, IsPointY = true, IsCircleAggregate = true)]
        public double? CurrentFeedOverrideRate { get; set; }
        /// <summary>
        /// プログラムの行番号
        /// </summary>
		[GridDisplay(Resource = 35, ColumnOrder = 35, IsDetail = false, IsDisplay = true, IsSortEnable = true), GraphDisplay(IsPointX = true, IsPointY = true, IsLineX = true, IsCircleGroup = true)]
		public int? PrgRow { get; set; }
        /// <summary>
        /// 処理中のシーケンス番号
        /// </summary>
		[GridDisplay(Resource = 36, ColumnOrder = 36, IsDetail = false, IsDisplay = true, IsSortEnable = true), GraphDisplay(IsPointX = true, IsPointY = true, IsLineX = true, IsCircleGroup = true)]
		public string CurrentSeqNo { get; set; }
        /// <summary>
        /// 処理中のＴ指令のＴ番号[000000254C017]
        /// </summary>
		[GridDisplay(Resource = 37, ColumnOrder = 37, IsDetail = false, IsDisplay = true, IsSortEnable = true), GraphDisplay(IsPointX = true, IsPointY = true, IsLineX = true, IsCircleGroup = true)]
		public int? CurrentToolNo { get; set; }
        /// <summary>
        /// 工具番号に対応する工具名称(マガジン)
        /// </summary>
		[GridDisplay(Resource = 38, ColumnOrder = 38, IsDetail = false, IsDisplay = true, IsSortEnable = true), GraphDisplay(IsLineX = true, IsCircleGroup = true)]
		public string CurrentToolNameDetails { get; set; }
        /// <summary>
        /// 工具名
        /// </summary>
		[GridDisplay(Resource = 39, ColumnOrder = 39, IsDetail = false, IsDisplay = true, IsSortEnable = true), GraphDisplay(IsLineX = true, IsCircleGroup = true)]
		public string CurrentToolName { get; set; }
        /// <summary>
        /// 工具番号に対応する工具長[000000254C031]
        /// </summary>
		[GridDisplay(Resource = 40, ColumnOrder = 40, IsDetail = false, IsDisplay = true, IsSortEnable = true, Format = "0.000"), GraphDisplay(IsLineX = true, IsLineY = true, IsCircleGroup = true, IsCircleAggregate = true)]
        public double? CurrentToolLength { get; set; }
        /// <summary>
        /// 工具番号に対応する工具径[000000254C031]
        /// </summary>
		[GridDisplay(Resource = 41, ColumnOrder = 41, IsDetail = false, IsDisplay = true, IsSortEnable = true, Format = "0.000"), GraphDisplay(IsLineX = true, IsLineY = true, IsCircleGroup = true, IsCircleAggregate = true)]
        public double? CurrentToolDiameter { get; set; }
        /// <summary>
        /// チャックNO.３
        /// </summary>
		[GridDisplay(Resource = 42, ColumnOrder = 42, IsDetail = false, IsDisplay = true, IsSortEnable = true), GraphDisplay(IsLineX = true, IsCircleGroup = true)]
		public string CurrentModelNo1 { get; set; }
        /// <summary>
        /// チャックNO.２
        /// </summary>
		[GridDisplay(Resource = 43, ColumnOrder = 43, IsDetail = false, IsDisplay = true, IsSortEnable = true), GraphDisplay(IsLineX = true, IsCircleGroup = true)]
		public string CurrentModelNo2 { get; set; }
        /// <summary>
        /// チャックNO.１
        /// </summary>
		[GridDisplay(Resource = 44, ColumnOrder = 44, IsDetail = false, IsDisplay = true, IsSortEnable = true), GraphDisplay(IsLineX = true, IsCircleGroup = true)]
		public string CurrentModelNo3 { get; set; }
        /// <summary>
        /// スロットに紐づいているWorker名
        /// </summary>
		[GridDisplay(Resource = 45, ColumnOrder = 45, IsDetail = false, IsDisplay = true, IsSortEnable = true), GraphDisplay(IsLineX = true, IsCircleGroup = true)]
		public string WorkerName { get; set; }
        /// <summary>
        /// slot触られたWorker No.
        /// </summary>
		[GridDisplay(Resource = 46, ColumnOrder = 46, IsDetail = false, IsDisplay = true, IsSortEnable = true, EnableSingleCotInEXCEL = true), GraphDisplay(IsLineX = false, IsCircleGroup = false)]
		public string WorkerId { get; set; }
        /// <summary>
        /// アラーム継続時間
        /// </summary>
		[GridDisplay(Resource = 47, ColumnOrder = 47, IsDetail = false, IsDisplay = true, IsSortEnable = false, Format = "0.000"), GraphDisplay(IsPointX = true, IsPointY = true)]
		public double AlarmDuration { get { return Math.Round((AlarmEndDate - AlarmStartDate).TotalMinutes, 3); } }
        /// <summary>
        /// アーク発生時間
        /// </summary>
        [GridDisplay(Resource = 49, ColumnOrder = 47, IsDetail = false, IsDisplay = true, IsSortEnable = true), GraphDisplay(IsPointX = true, IsPointY = true, IsLineX = true,IsCircleGroup = false)]
        public double ArcTime { get; set; }
        /// <summary>
        /// Call元JOB番号
        /// </summary>
        [GridDisplay(Resource = "", ColumnOrder = 47, IsDetail = false, IsDisplay = false, IsSortEnable = false)]
        public int CallerJobNo { get; set; }
        /// <summary>
        /// Call元STEP番号
        /// </summary>
        [GridDisplay(Resource = "", ColumnOrder = 47, IsDetail = false, IsDisplay = false, IsSortEnable = false)]
        public int CallerStepNo { get; set; }
        /// <summary>
        /// アラーム発生プログラム
        /// </summary>
        [GridDisplay(Resource = 50, ColumnOrder = 47, IsDetail = false, IsDisplay = true, IsSortEnable = true), GraphDisplay(IsPointX = true, IsPointY = true, IsLineX = true, IsCircleGroup = true)]
        public string OccurredPrgNo { get; set; }
        /// <summary>
        /// アラーム発生行
        /// </summary>
        [GridDisplay(Resource = 51, ColumnOrder = 47, IsDetail = false, IsDisplay = true, IsSortEnable = true), GraphDisplay(IsPointX = true, IsPointY = true, IsLineX = true, IsCircleGroup = true)]
        public string OccurredRow { get; set; }

        /// <summary>
        /// This is the raw flag behind IsAbnormalityStr. It is a detail column (IsDetail true) and
        /// is hidden from display but marked sortable. Unlike the other raw/display pairs, the two
        /// halves use different resource numbers, 52 here and 53 on the string, and both sit at the
        /// shared ColumnOrder 47.
        /// </summary>
        [GridDisplay(Resource = 52, ColumnOrder = 47, IsDetail = true, IsDisplay = false, IsSortEnable = true)]
        public bool IsAbnormality { get; set; }
        /// <summary>
        /// The text is produced on each read. When IsAbnormality is true, it is resource 54 from
        /// this class's resource set, fetched through ResStr. When it is false, it is an empty
        /// string, so normal rows show a blank cell and not a "no" label. The column is displayed
        /// and marked not sortable, which leaves sorting to the raw bool above.
        /// </summary>
        [GridDisplay(Resource = 53, ColumnOrder = 47, IsDetail = true, IsDisplay = true, IsSortEnable = false)]
        public string IsAbnormalityStr => IsAbnormality ? ResStr(54) : "";

        /// <summary>
        /// アラーム発生時絶対X座標
        /// </summary>
		[GridDisplay(Resource = 55, ColumnOrder = 47, IsDetail = true, IsDisplay = true, IsSortEnable = true, Format = "G9"), GraphDisplay(IsPointX = true, IsPointY = true, IsLineX = true, IsCircleGroup = false)]
		public double AbsoluteX { get; set; }
        /// <summary>
        /// アラーム発生時絶対Y座標
        /// </summary>
		[GridDisplay(Resource = 56, ColumnOrder = 47, IsDetail = true, IsDisplay = true, IsSortEnable = true, Format = "G9"), GraphDisplay(IsPointX = true, IsPointY = true, IsLineX = true, IsCircleGroup = false)]
		public double AbsoluteY { get; set; }
        /// <summary>
        /// アラーム発生時絶対Z座標
        /// </summary>
		[GridDisplay(Resource = 57, ColumnOrder = 47, IsDetail = true, IsDisplay = true, IsSortEnable = true, Format = "G9"), GraphDisplay(IsPointX = true, IsPointY = true, IsLineX = true, IsCircleGroup = false)]
		public double AbsoluteZ { get; set; }
        /// <summary>
        /// アラーム発生時工具先端X座標
        /// </summary>
		[GridDisplay(Resource = 58, ColumnOrder = 47, IsDetail = true, IsDisplay = true, IsSortEnable = true, Format = "G9"), GraphDisplay(IsPointX = true, IsPointY = true, IsLineX = true, IsCircleGroup = false)]
		public double MachineX { get; set; }
        /// <summary>
        /// アラーム発生時工具先端Y座標
        /// </summary>
		[GridDisplay(Resource = 59, ColumnOrder = 47, IsDetail = true, IsDisplay = true, IsSortEnable = true, Format = "G9"), GraphDisplay(IsPointX = true, IsPointY = true, IsLineX = true, IsCircleGroup = false)]
		public double MachineY { get; set; }
        /// <summary>
        /// アラーム発生時工具先端Z座標
        /// </summary>
		[GridDisplay(Resource = 60, ColumnOrder = 47, IsDetail = true, IsDisplay = true, IsSortEnable = true, Format = "G9"), GraphDisplay(IsPointX = true, IsPointY = true, IsLineX = true, IsCircleGroup = false)]
		public double MachineZ { get; set; }
        /// <summary>
        /// アラーム発生時 工具先端センサX座標
        /// </summary>
		[GridDisplay(Resource = 61, ColumnOrder = 47, IsDetail = true, IsDisplay = true, IsSortEnable = true, Format = "G9"), GraphDisplay(IsPointX = true, IsPointY = true, IsLineX = true, IsCircleGroup = false)]
		public double TOffsetMachineX { get; set; }
        /// <summary>
        /// アラーム発生時 工具先端センサY座標
        /// </summary>
		[GridDisplay(Resource = 62, ColumnOrder = 47, IsDetail = true, IsDisplay = true, IsSortEnable = true, Format = "G9"), GraphDisplay(IsPointX = true, IsPointY = true, IsLineX = true, IsCircleGroup = false)]
		public double TOffsetMachineY { get; set; }
        /// <summary>
        /// アラーム発生時 工具先端センサZ座標
        /// </summary>
		[GridDisplay(Resource = 63, ColumnOrder = 47, IsDetail = true, IsDisplay = true, IsSortEnable = true, Format = "G9"), GraphDisplay(IsPointX = true, IsPointY = true, IsLineX = true, IsCircleGroup = false)]
		public double TOffsetMachineZ { get; set; }
        /// <summary>
        /// アラーム発生時絶対W座標
        /// </summary>
		[GridDisplay(Resource = 64, ColumnOrder = 47, IsDetail = true, IsDisplay = true, IsSortEnable = true, Format = "G9"), GraphDisplay(IsPointX = true, IsPointY = true, IsLineX = true, IsCircleGroup = false)]
		public double AbsoluteW { get; set; }
        /// <summary>
        /// アラーム発生時絶対U座標
        /// </summary>
		[GridDisplay(Resource = 65, ColumnOrder = 47, IsDetail = true, IsDisplay = true, IsSortEnable = true, Format = "G9"), GraphDisplay(IsPointX = true, IsPointY = true, IsLineX = true, IsCircleGroup = false)]
		public double AbsoluteU { get; set; }
        /// <summary>
        /// アラーム発生時絶対V座標
        /// </summary>
		[GridDisplay(Resource = 66, ColumnOrder = 47, IsDetail = true, IsDisplay = true, IsSortEnable = true, Format = "G9"), GraphDisplay(IsPointX = true, IsPointY = true, IsLineX = true, IsCircleGroup = false)]
		public double AbsoluteV { get; set; }
        /// <summary>
        /// アラーム発生時絶対A座標
        /// </summary>
		[GridDisplay(Resource = 67, ColumnOrder = 47, IsDetail = true, IsDisplay = true, IsSortEnable = true, Format = "G9"), GraphDisplay(IsPointX = true, IsPointY = true, IsLineX = true, IsCircleGroup = false)]
		public double AbsoluteA { get; set; }
        /// <summary>
        /// アラーム発生時絶対B座標
        /// </summary>
		[GridDisplay(Resource = 68, ColumnOrder = 47, IsDetail = true, IsDisplay = true, IsSortEnable = true, Format = "G9"), GraphDisplay(IsPointX = true, IsPointY = true, IsLineX = true, IsCircleGroup = false)]
		public double AbsoluteB { get; set; }
        /// <summary>
        /// アラーム発生時絶対C座標
        /// </summary>
		[GridDisplay(Resource = 69, ColumnOrder = 47, IsDetail = true, IsDisplay = true, IsSortEnable = true, Format = "G9"), GraphDisplay(IsPointX = true, IsPointY = true, IsLineX = true, IsCircleGroup = false)]
		public double AbsoluteC { get; set; }
        /// <summary>
        /// アラーム発生時工具先端A座標
        /// </summary>
		[GridDisplay(Resource = 70, ColumnOrder = 47, IsDetail = true, IsDisplay = true, IsSortEnable = true, Format = "G9"), GraphDisplay(IsPointX = true, IsPointY = true, IsLineX = true, IsCircleGroup = false)]
		public double MachineA { get; set; }
        /// <summary>
        /// アラーム発生時工具先端B座標
        /// </summary>
		[GridDisplay(Resource = 71, ColumnOrder = 47, IsDetail = true, IsDisplay = true, IsSortEnable = true, Format = "G9"), GraphDisplay(IsPointX = true, IsPointY = true, IsLineX = true, IsCircleGroup = false)]
		public double MachineB { get; set; }
        /// <summary>
        /// アラーム発生時工具先端C座標
        /// </summary>
		[GridDisplay(Resource = 72, ColumnOrder = 47, IsDetail = true, IsDisplay = true, IsSortEnable = true, Format = "G9"), GraphDisplay(IsPointX = true, IsPointY = true, IsLineX = true, IsCircleGroup = false)]
		public double MachineC { get; set; }
        /// <summary>
        /// アラーム発生時 工具先端センサA座標
        /// </summary>
		[GridDisplay(Resource = 73, ColumnOrder = 47, IsDetail = true, IsDisplay = true, IsSortEnable = true, Format = "G9"), GraphDisplay(IsPointX = true, IsPointY = true, IsLineX = true, IsCircleGroup = false)]
		public double TOffsetMachineA { get; set; }
        /// <summary>
        /// アラーム発生時 工具先端センサB座標
        /// </summary>
		[GridDisplay(Resource = 74, ColumnOrder = 47, IsDetail = true, IsDisplay = true, IsSortEnable = true, Format = "G9"), GraphDisplay(IsPointX = true, IsPointY = true, IsLineX = true, IsCircleGroup = false)]
		public double TOffsetMachineB { get; set; }
        /// <summary>
        /// アラーム発生時 工具先端センサC座標
        /// </summary>
		[GridDisplay(Resource = 75, ColumnOrder = 47, IsDetail = true, IsDisplay = true, IsSortEnable = true, Format = "G9"), GraphDisplay(IsPointX = true, IsPointY = true, IsLineX = true, IsCircleGroup = false)]
		public double TOffsetMachineC { get; set; }
        /// <summary>
        /// ログ番号
        /// </summary>
        [GridDisplay(Resource = 76, ColumnOrder = 47, IsDetail = false, IsDisplay = true, IsSortEnable = true), GraphDisplay(IsPointX = true, IsPointY = true, IsLineX = true, IsCircleGroup = true)]
        public int? LogNo { get; set; }

        /// <summary>
        /// ロボット動作番号
        /// </summary>
        [GridDisplay(Resource = 77, ColumnOrder = 47, IsDetail = true, IsDisplay = true, IsSortEnable = false), GraphDisplay(IsPointX = true, IsPointY = true, IsLineX = true, IsCircleGroup = true)]
        public int? RobotSp { get; set; }

        /// <summary>
        /// ロボットX座標
        /// </summary>
        [GridDisplay(Resource = 78, ColumnOrder = 47, IsDetail = true, IsDisplay = true, IsSortEnable = false), GraphDisplay(IsPointX = true, IsPointY = true, IsLineX = true, IsCircleGroup = false)]
        public double? RobotX { get; set; }

        /// <summary>
        /// ロボットY座標
        /// </summary>
        [GridDisplay(Resource = 79, ColumnOrder = 47, IsDetail = true, IsDisplay = true, IsSortEnable = false), GraphDisplay(IsPointX = true, IsPointY = true, IsLineX = true, IsCircleGroup = false)]
        public double? RobotY { get; set; }

        /// <summary>
        /// ロボットZ座標
        /// </summary>
        [GridDisplay(Resource = 80, ColumnOrder = 47, IsDetail = true, IsDisplay = true, IsSortEnable = false), GraphDisplay(IsPointX = true, IsPointY = true, IsLineX = true, IsCircleGroup = false)]
        public double? RobotZ { get; set; }

        /// <summary>
        /// ロボットA座標
        /// </summary>
        [GridDisplay(Resource = 81, ColumnOrder = 47, IsDetail = true, IsDisplay = true, IsSortEnable = false), GraphDisplay(IsPointX = true, IsPointY = true, IsLineX = true, IsCircleGroup = false)]
        public double? EulerA { get; set; }

        /// <summary>
        /// ロボットB座標
        /// </summary>
        [GridDisplay(Resource = 82, ColumnOrder = 47, IsDetail = true, IsDisplay = true, IsSortEnable = false), GraphDisplay(IsPointX = true, IsPointY = true, IsLineX = true, IsCircleGroup = false)]
        public double? EulerB { get; set; }

        /// <summary>
        /// ロボットC座標
        /// </summary>
        [GridDisplay(Resource = 83, ColumnOrder = 47, IsDetail = true, IsDisplay = true, IsSortEnable = false), GraphDisplay(IsPointX = true, IsPointY = true, IsLineX = true, IsCircleGroup = false)]
        public double? EulerC { get; set; }
        
        /// <summary>
        /// ロボット台車R座標
        /// </summary>
        [GridDisplay(Resource = 84, ColumnOrder = 47, IsDetail = true, IsDisplay = true, IsSortEnable = false), GraphDisplay(IsPointX = true, IsPointY = true, IsLineX = true, IsCircleGroup = false)]
        public double? SlideR { get; set; }
        /// <summary>
        /// ロボット台車S座標
        /// </summary>
        [GridDisplay(Resource = 85, ColumnOrder = 47, IsDetail = true, IsDisplay = true, IsSortEnable = false), GraphDisplay(IsPointX = true, IsPointY = true, IsLineX = true, IsCircleGroup = false)]
        public double? SlideS { get; set; }
        /// <summary>
        /// ロボット台車T座標
        /// </summary>
        [GridDisplay(Resource = 86, ColumnOrder = 47, IsDetail = true, IsDisplay = true, IsSortEnable = false), GraphDisplay(IsPointX = true, IsPointY = true, IsLineX = true, IsCircleGroup = false)]
        public double? SlideT { get; set; }
        /// <summary>
        /// ロボットU座標
        /// </summary>
        [GridDisplay(Resource = 87, ColumnOrder = 47, IsDetail = true, IsDisplay = true, IsSortEnable = false), GraphDisplay(IsPointX = true, IsPointY = true, IsLineX = true, IsCircleGroup = false)]
        public double? PosU { get; set; }
        /// <summary>
        /// ロボットV座標
        /// </summary>
        [GridDisplay(Resource = 88, ColumnOrder = 47, IsDetail = true, IsDisplay = true, IsSortEnable = false), GraphDisplay(IsPointX = true, IsPointY = true, IsLineX = true, IsCircleGroup = false)]
        public double? PosV { get; set; }
        /// <summary>
        /// ロボットW座標
        /// </summary>
        [GridDisplay(Resource = 89, ColumnOrder = 47, IsDetail = true, IsDisplay = true, IsSortEnable = false), GraphDisplay(IsPointX = true, IsPointY = true, IsLineX = true, IsCircleGroup = false)]
        public double? PosW { get; set; }
        /// <summary>
        /// ロボットJ座標
        /// </summary>
        [GridDisplay(Resource = 90, ColumnOrder = 47, IsDetail = true, IsDisplay = true, IsSortEnable = false), GraphDisplay(IsPointX = true, IsPointY = true, IsLineX = true, IsCircleGroup = false)]
        public double? PosJ { get; set; }
        /// <summary>
        /// ロボットK座標
        /// </summary>
        [GridDisplay(Resource = 91, ColumnOrder = 47, IsDetail = true, IsDisplay = true, IsSortEnable = false), GraphDisplay(IsPointX = true, IsPointY = true, IsLineX = true, IsCircleGroup = false)]
        public double? PosK { get; set; }
        /// <summary>
        /// ロボットL座標
        /// </summary>
        [GridDisplay(Resource = 92, ColumnOrder = 47, IsDetail = true, IsDisplay = true, IsSortEnable = false), GraphDisplay(IsPointX = true, IsPointY = true, IsLineX = true, IsCircleGroup = false)]
        public double? PosL { get; set; }

        /// <summary>
        /// This overrides the base class hook that is called with a GraphItemInfo before a graph
        /// value is read. For alarm rows it returns null for every argument and does not inspect
        /// graphItemInfo. Any alarm-specific value substitution for graphs would have to be added
        /// here.
        /// </summary>
        public override object BeforeGetGraphValue(GraphItemInfo graphItemInfo)
        {
            // The result is the same whatever graph item is asked for, so no property of this row
            // affects it.
            return null;
        }

        /// <summary>
        /// Looks up localized text by number, using the key nameof(AlarmColumns). nameof keeps the
        /// key matched to the class name if the class is renamed. The numbering is shared with the
        /// string resources that belong to this class, and IsAbnormalityStr uses number 54. Any new
        /// number used here must exist under this class's key in KMV.Program.ResStr.
        /// </summary>
        private static string ResStr(int no) => KMV.Program.ResStr.Get(nameof(AlarmColumns), no);
    }
}
