using System;
using Ralvero.Common.Data;
using EvlaTix.KMLib;
using EvlaTix.KMV.DataSources;

namespace EvlaTix.KMV.Columns
{
    // <summary>
    /// 写真サーバ情報
    /// </summary>
    internal interface IPhotoColumns : IMcColumns
    {
        /// <summary>
        /// ToolCategory and ToolSubCategory below share one packed form: ToolNo × 10000 + category
        /// × 1000 + subcategory. For example, tool 12 with category 3 and subcategory 4 gives
        /// 120000 + 3000 + 4 = 123004. The parts stay separable only while the category is below 10
        /// and the subcategory is below 1000. Larger values carry into the next field, and two
        /// different tools can then give the same number.
        /// </summary>
        string PhotoId { get; }

        /// <summary>
        /// 日時
        /// </summary>
        DateTime Date { get; }

        /// <summary>
        /// 稼働状態
        /// </summary>
        OperationType OperationType { get; }

        /// <summary>
        /// 材質
        /// </summary>
        string Material { get; }

        /// <summary>
        /// 熱処理記号
        /// </summary>
        string HeatTreatmentSymbol { get; }

        /// <summary>
        /// 品名
        /// </summary>
        string WorkPartsName { get; }

        /// <summary>
        /// 品番
        /// </summary>
        string WorkPartsNo { get; }

        /// <summary>
        /// 加工ID
        /// </summary>
        string WorkId { get; }

        /// <summary>
        /// 工程名
        /// </summary>
        string ProcessName { get; }

        /// <summary>
        /// MAIN.PRGファイル名
        /// </summary>
        string MainPrgNo { get; }

        /// <summary>
        /// PRGファイル名
        /// </summary>
        string PrgNo { get; }

        /// <summary>
		/// 工具NO
		/// </summary>
        int ToolNo { get; }

        /// <summary>
        /// 工具情報:ツール名称
        /// </summary>
        string ToolName { get; }

        /// <summary>
        /// 工具情報:ツール(ツールNo × 10000 + カテゴリ × 1000 + サブカテゴリ)
        /// </summary>
        int ToolCategory { get; }

        /// <summary>
        /// 工具情報:ツール(ツールNo × 10000 + カテゴリ × 1000 + サブカテゴリ)
        /// </summary>
        int ToolSubCategory { get; }

        /// <summary>
        /// 工具情報:ツール直径
        /// </summary>
        double? ToolDiameter { get; }

        /// <summary>
        /// 工具情報:刃数
        /// </summary>
        int? CutterCount { get; }

        /// <summary>
        /// 工具情報:ツール長
        /// </summary>
        double? ToolLength { get; }

        /// <summary>
        /// 工具情報:ツール切削距離
        /// </summary>
        double ToolCutDist { get; }

        /// <summary>
        /// Unlike ToolDiameter, ToolLength and CutterCount, this total is not nullable. A record
        /// with no total cannot report null here, so an absent value cannot be told apart from a
        /// real value through this property alone.
        /// </summary>
        double SumProcessTime { get; }

        /// <summary>
        /// 工具情報：ワーク番号
        /// </summary>
        int WorkNum { get; }

        /// <summary>
        /// 工具情報：切削トルク：切削面積 最高機械値
        /// </summary>
        double CutForceIntegralValue { get; }

        /// <summary>
        /// 工具情報：切粉交換日 or 切粉交換直後の日時
        /// </summary>
        DateTime? CuttingChipsChangeDate { get; }

        /// <summary>
		/// 停止要因
		/// </summary>
        string PauseFactor { get; }

        /// <summary>
        /// Logger:システム番号
        /// </summary>
        int SystemNo { get; }

        /// <summary>
        /// 工作機械種類
        /// </summary>
        string MachineType { get; }

        /// <summary>
        /// IPアドレス
        /// </summary>
        string IpAddress { get; }

        /// <summary>
        /// 無線IPアドレス
        /// </summary>
        string WirelessIpAddress { get; }

        /// <summary>
        /// ロガーのバージョン情報
        /// </summary>
        string LoggerVersion { get; }

        /// <summary>
        /// ロガーのPC名
        /// </summary>
        string PcName { get; }

        /// <summary>
        /// 主軸モーター型式なしのトルク測定装置有無【ON:有り　OFF:なし】
        /// </summary>
        bool TorquePresence { get; }

        /// <summary>
        /// ロガーのプログラム終了タイプ
        /// </summary>
        /// <remarks>
        /// プログラム停端検知有効無効
        /// 0：エンドミル判定（初期値）
        /// 1：特殊加工機用判定
        /// </remarks>
        int ProcessEndType { get; }

        /// <summary>
        /// 工具のON/OFF情報
        /// </summary>
        bool ToolPresence { get; }

        /// <summary>
        /// 写真IPアドレス
        /// </summary>
        string PhotoIpAddress { get; }

        /// <summary>
        /// 無線写真IPアドレス
        /// </summary>
        string PhotoWirelessIpAddress { get; }

        /// <summary>
        /// 撮影ソフトのバージョン情報
        /// </summary>
        string PhotoLoggerVersion { get; }

        /// <summary>
        /// 撮影ソフトのPC名
        /// </summary>
        string PhotoPcName { get; }

        /// <summary>
        /// カメラ名称
        /// </summary>
        string CameraName { get; }

        /// <summary>
        /// カメラID
        /// </summary>
        string CameraDeviceName { get; }

        /// <summary>
        /// カメラIPアドレス
        /// </summary>
        string CameraIpAddress { get; }
        
        /// <summary>
        /// Like PrgRow, MovieSec and the image parameters, this may be null when the record carries
        /// no macro number. Read it through HasValue, or with a fallback, because casting straight
        /// to int throws on null.
        /// </summary>
        int? MacroNo { get; }

        /// <summary>
        /// 工具NO連動の有無。 Trueなら工具NO連動
        /// </summary>
        bool IsToolNoLinkage { get; }

        /// <summary>
        /// ムービー撮影かどうか
        /// </summary>
        bool IsMovie { get; }

        /// <summary>
        /// ムービー撮影時間(秒)。IsMovieがfalseならnull
        /// </summary>
        double? MovieSec { get; }

        /// <summary>
        /// 画像パラメータ：ゲイン
        /// </summary>
        double? Gain { get; }

        /// <summary>
        /// 画像パラメータ：露光時間
        /// </summary>
        double? Exposure { get; }

        /// <summary>
        /// 画像パラメータ：解像度
        /// </summary>
        string Resolution { get; }

        /// <summary>
        /// ドライブレコーダーを使うかどうか
        /// </summary>
        bool IsDriveRecorder { get; }

        /// <summary>
        /// ドライブレコーダーの記録時間（秒）
        /// </summary>
        double? DriveRecorderSec { get; }

        /// <summary>
        /// PRGの行番号
        /// </summary>
        int? PrgRow { get; }

        /// <summary>
        /// アラーム内容
        /// </summary>
        string AlarmContent { get; }

        /// <summary>
        /// アラームNo
        /// </summary>
        string AlarmNo { get; }

        /// <summary>
        /// 判定ファイルのファイル名
        /// </summary>
        string JudgeFileNamesStr { get; }

        /// <summary>
        /// 判定ファイルがあるかどうか
        /// </summary>
        bool HasJudgeFile { get; }

        /// <summary>
        /// キャプチャーイメージ:ライブイメージ
        /// </summary>
        System.Drawing.Bitmap CaptireImage { get; set; }

        /// <summary>
        /// キャプチャーイメージがデフォルト位置情報ファイルかどうか。Trueならデフォルトファイル
        /// </summary>
        bool CaptireImageIsDefault { get; }
    }
}
