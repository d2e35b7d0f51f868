/*
 * Fetches the human-detection video for one machine and date from the viewer's service, saves it
 * into a temporary download folder, and opens it. Show rejects machines not flagged as the user's
 * company's before any service call, then does all the work inside a cancelable progress call.
 * Only the last segment of the file name the service returns is used, and the resulting path must
 * sit directly in the download folder before anything is written.
 */
using System;

using Ralvero.Common.Data;
using EvlaTix.KMLib;
using EvlaTix.ViewerPluginBase;
namespace EvlaTix.WorkerLinkagePlugin
{
    static class MovieDownloader
    {
        /// <summary>
        /// Rebuilt on every access as the "HumanDetectionDownload" subfolder of the viewer's temp
        /// path.
        /// </summary>
        static System.IO.DirectoryInfo DownloadDir => Program.Viewer.TempPath.ToDir().GetDirectory("HumanDetectionDownload");
        static string ResStr(int no) => ViewerPlugin.ResStr.Get("MovieDownloader", no);

        /// <summary>
        /// 映像表示
        /// </summary>
        /// <param name="mcInfo">機械情報</param>
        /// <param name="mcId">人物検知機械ID</param>
        /// <param name="date">人物検知日時</param>
        public static void Show(MachineInfo mcInfo, string mcId, DateTime date)
        {
            if (!mcInfo.IsMyCompany) Program.ThrowException(ResStr(3));
            Program.Viewer.Service.CancelableProgress(ResStr(1), () =>
            {
                var param = new GalleVio.ServiceArgses.GetHumanDetectVideoArgs() { HumanDetectMcId = mcId, Date = date, };
                var result = Program.Viewer.Service.GetHumanDetectVideo(param);
                // A missing video and a rejected file path both raise the same resource message,
                // number 2.
                if (!result.Exist) Program.ThrowException(ResStr(2));

                var downloadDir = DownloadDir;
                downloadDir.Create();
                // GetFileName drops any directory parts the service sent, so "a/b/clip.mp4"
                // becomes "clip.mp4".
                var file = downloadDir.GetFile(System.IO.Path.GetFileName(result.FileName));
                var fileDir = System.IO.Path.GetDirectoryName(file.FullName) ?? string.Empty;
                // Trailing separators are trimmed and case is ignored, so "C:\Temp\X\" and
                // "c:\temp\x" compare as equal.
                if (!string.Equals(fileDir.TrimEnd(System.IO.Path.DirectorySeparatorChar),
                        downloadDir.FullName.TrimEnd(System.IO.Path.DirectorySeparatorChar),
                        StringComparison.OrdinalIgnoreCase))
                {
                    Program.ThrowException(ResStr(2));
                }
                file.WriteAllBytes(result.Bytes);
                // Opens the saved file with the program Windows associates with its type; Mono cannot
                // shell-execute a video, so off Windows it goes to the desktop's opener.
                if (Environment.OSVersion.Platform == PlatformID.Unix)
                    System.Diagnostics.Process.Start("xdg-open", "\"" + file.FullName + "\"");
                else
                    System.Diagnostics.Process.Start(file.FullName);
            });
        }
    }
}
