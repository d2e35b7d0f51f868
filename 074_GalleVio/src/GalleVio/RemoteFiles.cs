/*
 * Builds file names and relative, backslash-joined file paths for per-machine data, combining
 * folder helpers from RemoteFolders with fixed names and extensions. Many members come in pairs:
 * one returns a bare file name, and an overload prefixes the folder for a given machine id and,
 * where relevant, a date. Nothing here touches the file system. Each call only concatenates
 * strings, and the results carry no root, so callers join them to a base folder themselves.
 */
using Ralvero.Common.Data;
using System;
using System.Collections.Generic;

namespace GalleVio
{
    /// <summary>
    /// ファイル名文字列
    /// </summary>
    public static class RemoteFiles
    {
        // 工程情報における拡張子等
        /// <summary>工程フォルダ名称</summary>
        public const string CutResultFolderIndex = "Cut_";
        /// <summary>工程の概要ファイル名称</summary>
        public const string CutResultGeneralFileName = "General";

        /// <summary>ドライバ情報ファイル</summary>
        public static string DriverInfo { get { return "List.csv"; } }
        /// <summary>工程の概要情報db</summary>
        public static string CutResultGeneralFileWithExt { get { return "General.db"; } }
        /// <summary>暗号化ファイル拡張子</summary>
        public static string EncryptMcBackupExt { get { return "mcback"; } }

        /// <summary>高速サンプリングデータトレンドのファイル名</summary>
        public static string HighSamplingTrendFileName(int axisIndex)
        {
            // Example: axisIndex 3 gives "Data3.bin". The noise-filtered and judge variants below
            // keep the same index, so the three files for one axis pair up by number.
            return $"Data{axisIndex}.bin";
        }

        /// <summary>高速サンプリングデータトレンドのノイズフィルタ処理済みファイル名</summary>
        public static string HighSamplingTrendFileNameForNoiseFilter(int axisIndex)
        {
            return $"Data{axisIndex}_Noise.bin";
        }
        /// <summary>高速サンプリングデータ判定結果格納ファイル名</summary>
        public static string HighSamplingJudgeFileName(int axisIndex)
        {
            return $"JudgeData{axisIndex}.bin";
        }
        /// <summary>ServoViewer対象ファイル一式のzipファイル名</summary>
        public static string ServoViewerZipName
        {
            get { return "ServoViewerFiles.zip"; }
        }
        /// <summary>KelgenSDM対象ファイル一式のzipファイル名</summary>
        public static string KelgenSdmZipName
        {
            get { return "KelgenSdmFiles.zip"; }
        }

        /// <summary>
        /// TalvoLinサーバから機内のファイルのバックアップ処理の暗号化キー
        /// </summary>
        /// <param name="mcId">バックアップ取得対象の生成機械の識別子</param>
        /// <remarks>暗号化キーを生成機械状態送信サービスにも持たせている</remarks>
        public static string GetBackupEncKey(string mcId)
        {
            // The result depends only on mcId, so the same machine id always yields the same key
            // string.
            return mcId + "_<BACKUP_KEY_SUFFIX>";
        }
        /// <summary>工程情報ファイル</summary>
        public static string McProcess(string mcId, DateTime beginDate, string subName, string ext = "db")
        {
            // The result is the McDay folder, then a "Cut_" folder stamped with beginDate's date
            // and time, then subName.ext. With the default extension, subName "General" ends in
            // "General.db".
            return RemoteFolders.McDay(mcId, beginDate) + @"\" + RemoteFiles.CutResultFolderIndex +
                beginDate.ToYYYYMMDD() + @"_" + beginDate.ToHHMMSS() + @"\" + subName + "." + ext;
        }

        /// <summary>工程情報ファイル(パスつき)</summary>
        public static string McProcess(string mcId, DateTime beginDate, int pathNo, string subName, string ext = "db")
        {
            // pathNo 0 keeps the file directly in the process folder. Any other value adds a
            // subfolder named McPath plus the number, so pathNo 2 puts the file under
            // "...\Path2\". Negative numbers are not rejected and give a folder such as "Path-1".
            string pathStr = RemoteFolders.McProcess(mcId, beginDate) + (pathNo == 0 ? "" : (@"\" + RemoteFolders.McPath + pathNo.ToString()));
            return pathStr + @"\" + subName + "." + ext;
        }

        /// <summary>工程情報の概要db</summary>
        public static string McProcessGeneralDb(string mcId, DateTime beginDate)
        {
            // Goes through the three-argument overload with the default "db" extension, giving the
            // same "General.db" name that CutResultGeneralFileWithExt holds.
            return RemoteFiles.McProcess(mcId, beginDate, RemoteFiles.CutResultGeneralFileName);
        }

        /// <summary>工程情報データdb</summary>
        public static string McProcessDataDb(string mcId, DateTime beginDate)
        {
            return RemoteFiles.McProcess(mcId, beginDate, "Data");
        }

        /// <summary>稼動日情報</summary>
        public static string Operation()
        {
            return "Operation.db";
        }

        /// <summary>稼動日情報ファイル</summary>
        public static string Operation(string mcId, DateTime date)
        {
            // Gives mcId, then the date folder, then Operation.db. The path is built directly here
            // rather than through RemoteFolders.McDay.
            return StringMixIn.FormatStr(@"{0}\{1}\{2}", 
                mcId, date.ToYYYYMMDD(), RemoteFiles.Operation());
        }
        
        /// <summary>ロガー設定ファイル</summary>
        public static string OpcServerConfig()
        {
            return "Logger.dxp";
        }
        /// <summary>ロガー設定ファイル</summary>
        public static string OpcServerConfig(string mcId)
        {
            // The parameterless overload supplies the bare name, and this overload places it in
            // the machine's Config folder, e.g. mcId\Config\Logger.dxp. The edited-config pair
            // below follows the same pattern.
            return RemoteFolders.Config(mcId) + @"\" + OpcServerConfig();
        }
        
        /// <summary>編集用ロガー設定ファイル</summary>
        public static string OpcServerEditedConfig()
        {
            return "EditedLogger.dxp";
        }
        /// <summary>編集用ロガー設定ファイル</summary>
        public static string OpcServerEditedConfig(string mcId)
        {
            return RemoteFolders.Config(mcId) + @"\" + OpcServerEditedConfig();
        }

        /// <summary>zip化したバイナリファイル一式名称</summary>
        public static string BinZip
        {
            get { return @"bin.zip"; }
        }

        /// <summary>消耗品交換画像ファイル</summary>
        public static string ConsumableChangeImage(string mcid, string resetLogId)
        {
            // resetLogId becomes the file name, so each reset log entry maps to one image at
            // mcid\ConsumableChangeImages\resetLogId.jpg.
            return RemoteFolders.ConsumableChangeImage(mcid) + @"\" + resetLogId + ".jpg";
        }

        /// <summary>物体検出ファイル</summary>
        public static string ObjectDetection(string mcId, DateTime date)
        {
            return StringMixIn.FormatStr(@"{0}\{1}",
                RemoteFolders.McDay(mcId, date), "ObjectDetection.db");
        }

        /// <summary>物体検知機能による撮影フレーム画像へのパスの算出</summary>
        /// <param name="mcId">設備</param>
        /// <param name="date">日付</param>
        public static string ObjectDetectionRawImage(string mcId, DateTime date)
        {
            // The same date picks both the day folder and the timestamp in the name. The raw and
            // result images differ only in suffix, so one frame's two images sit side by side and
            // pair by name.
            return RemoteFolders.ObjectDetectionImage(mcId, date) + @"\" + date.ToYYYYMMDD_HHMMSS(true) + "_Raw.jpg";
        }

        /// <summary>物体検知機能による物体検知結果撮影フレーム画像へのパスの算出</summary>
        /// <param name="mcId">設備</param>
        /// <param name="date">日付</param>
        public static string ObjectDetectionResultImage(string mcId, DateTime date)
        {
            return RemoteFolders.ObjectDetectionImage(mcId, date) + @"\" + date.ToYYYYMMDD_HHMMSS(true) + "_Result.jpg";
        }
    }
}
