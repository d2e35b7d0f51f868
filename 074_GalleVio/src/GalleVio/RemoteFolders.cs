/*
 * Builds relative folder paths, joined with backslashes, for per-machine data: backups, config,
 * day folders, process folders within a day, and image folders for sensors, edge devices and
 * object detection. The McDay day folder is the base that process, high-sampling and
 * object-detection paths grow from, and RemoteFiles appends file names to these folders. Two
 * methods work the other way: they use regular expressions to test whether a given path fits a
 * known folder layout.
 */
using Ralvero.Common.Data;
using System;
using System.Text.RegularExpressions;

namespace GalleVio
{
    /// <summary>
    /// ファイル名文字列
    /// </summary>
    public static class RemoteFolders
    {
        /// <summary>ソフト</summary>
        public static string Soft { get { return "Soft"; } }
        /// <summary>ドライバ</summary>
        public static string Driver { get { return "Drivers"; } }
        /// <summary>ドライバ</summary>
        public static string AiDriver { get { return "AiDrivers"; } }
        /// <summary>バックアップディレクトリ名称</summary>
        public static string BackUpDirName { get { return "Backup"; } }
        /// <summary>工作機械独自形式のバックアップディレクトリ名称</summary>
        public static string MazakXmlBackUpDirName { get { return "MazakXmlFiles"; } }
        /// <summary>高速サンプリングのバックアップディレクトリ名称</summary>
        public static string HighSamplingsDirName {  get { return "HighSamplings"; } }

        /// <summary>バックアップフォルダ</summary>
        public static string Backup(string mcId)
        {
            // Gives mcId\Backup; the date overload below adds one more level for the day.
            return mcId + @"\" + BackUpDirName;
        }
        /// <summary>バックアップフォルダ</summary>
        public static string Backup(string mcId, DateTime date)
        {
            return Backup(mcId) + @"\" + date.ToYYYYMMDD();
        }
        /// <summary>バックアップフォルダ(工作機械独自形式)</summary>
        public static string MazakXmlBackup(string mcId)
        {
            return mcId + @"\" + MazakXmlBackUpDirName;
        }
        /// <summary>パスの名前</summary>
        public static string McPath
        {
            get { return "Path"; }
        }
        /// <summary>工作機械の日付フォルダ</summary>
        public static string McDay(string mcId, DateTime beginDate)
        {
            // When mcId is null the date folder is returned alone, so the result is relative to a
            // machine folder the caller already has.
            string dirName = beginDate.ToYYYYMMDD(true);
            if (mcId == null) return dirName;
            return StringMixIn.FormatStr(@"{0}\{1}", mcId, dirName);
        }

        /// <summary>渡されたパスが工作機械の日付フォルダに合致するか</summary>
        public static (bool result, string mcId, DateTime date) IsMcDay(string path)
        {

            // A match needs, at the start of the string, 32 hex characters, a backslash and eight
            // digits, followed by a backslash or the end of the string; case is ignored. Forward
            // slashes are not converted here, so only backslash paths match. A null path makes
            // Regex.Match throw ArgumentNullException.
            var match = McDayRegex.Match(path);
            // On a match, group 1 is the machine id as written and group 2 is the eight digits
            // parsed by ToDateTimeYYYYMMDD. On failure the tuple carries an empty id and
            // default(DateTime).
            if (match.Success)
                return (true, match.Groups[1].Value, match.Groups[2].Value.ToDateTimeYYYYMMDD());
            else
                return (false, "", default);
        }
        /// <summary>工作機械の工程フォルダ</summary>
        public static string McProcess(string mcId, DateTime beginDate)
        {
            // Yields the McDay folder plus Cut_{date}_{time}, so each process folder is named
            // after its start stamp inside its start day.
            return StringMixIn.FormatStr(@"{0}\Cut_{1}_{2}", 
                McDay(mcId, beginDate),
                beginDate.ToYYYYMMDD(true),
                beginDate.ToHHMMSS(true));
        }

        /// <summary>工程における高速サンプリング情報格納フォルダ</summary>
        public static string HighSamplingDataFolder(string mcId, DateTime processBeginDate, DateTime highSamplingStartDate)
        {
            // The two dates play different roles. processBeginDate picks the Cut_ folder, and
            // highSamplingStartDate names the subfolder under HighSamplings, so several sampling
            // runs in one process sit side by side.
            string processFolder = McProcess(mcId, processBeginDate);
            return processFolder + @"\" + HighSamplingsDirName + @"\" + highSamplingStartDate.ToYYYYMMDD_HHMMSS();
        }

        /// <summary>補完ファイルフォルダ名称</summary>
        public static string McProcessSupplement()
        {
            return @"Supplement";
        }
        /// <summary>補完ファイルフォルダ</summary>
        public static string McProcessSupplement(string mcId, DateTime beginDate)
        {
            return McProcess(mcId, beginDate) + @"\" + McProcessSupplement();
        }
        /// <summary>ロガー設定フォルダ</summary>
        public static string Config(string mcid)
        {
            return StringMixIn.FormatStr(@"{0}\{1}", mcid, "Config");
        }
        /// <summary>ロガー設定フォルダ</summary>
        public static string Data(string mcid)
        {
            return StringMixIn.FormatStr(@"{0}\{1}", mcid, "Data");
        }
        /// <summary>指定したパスがバックアップフォルダに該当するか</summary>
        public static bool IsBackupDir(string path)
        {
            // Slashes become backslashes first, so paths in either style are tested the same way.
            var p = path.Replace("/", @"\");
            // The pattern is not anchored. Any 32 letters or digits followed by a backslash and
            // "Backup" anywhere in the path count, so subfolders below a backup folder also match.
            // The id part accepts any letter, not only hex as McDayRegex does.
            string regexBackup = @"[a-zA-Z\d]{32}\\" + RemoteFolders.BackUpDirName;
            return Regex.IsMatch(p, regexBackup);
        }
        /// <summary>エッジデバイスフォルダ</summary>
        public static string EdgeDevice(string edgeDeviceId)
        {
            // Edge device folders sit under a shared EdgeDevice root, not under a machine id as
            // sensor folders do.
            return @"EdgeDevice\" + edgeDeviceId;
        }
        /// <summary>エッジデバイスの画像格納ルート</summary>
        public static string EdgeDeviceImage(string edgeDeviceId)
        {
            return EdgeDevice(edgeDeviceId) + @"\Images";
        }
        /// <summary>センサーフォルダ</summary>
        public static string Sensor(string mcId, string sensorId)
        {
            return mcId + @"\Sensors\" + sensorId;
        }
        /// <summary>センサーの画像格納ルート</summary>
        public static string SensorImage(string mcId, string sensorId)
        {
            return Sensor(mcId, sensorId) + @"\Images";
        }
        /// <summary>消耗品交換画像格納ルート</summary>
        public static string ConsumableChangeImage(string mcid)
        {
            return StringMixIn.FormatStr(@"{0}\{1}", mcid, "ConsumableChangeImages");
        }

        /// <summary>AI学習結果画像格納ルート</summary>
        public static string ImageAiLearnResult(string mcid, string configId)
        {
            return StringMixIn.FormatStr(@"{0}\{1}\{2}", mcid, "ImageAiLearnResults", configId);
        }

        /// <summary>物体検知機能による撮影フレーム画像ディレクトリへのパスの算出</summary>
        /// <param name="mcId">設備</param>
        /// <param name="date">日付</param>
        public static string ObjectDetectionImage(string mcId, DateTime date)
        {
            return McDay(mcId, date) + @"\Image";
        }

        /// <summary>物体検知機能による録画記録ディレクトリへのパスの算出</summary>
        /// <param name="mcId">設備</param>
        /// <param name="date">日付</param>
        public static string ObjectDetectionVideo(string mcId, DateTime date)
        {
            return McDay(mcId, date) + @"\Video";
        }

        /// <summary>MC日付フォルダのRegex</summary>
        static Regex McDayRegex { get; } = new Regex(@"^([0-9a-f]{32})\\([0-9]{8})(\\|$)", RegexOptions.IgnoreCase);
    }
}
