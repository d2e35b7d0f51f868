/*
 * Uploads production-schedule CSV files from a configured folder to the server on a one-hour
 * TimerWork. Init sets up the timer and folders, and Term cancels it and waits. Each tick, if the
 * feature is enabled, files exist and the service is connected, the top-level .csv files are sent
 * oldest first. For each file the contents are validated, sent, and the remote task is polled
 * until it ends. The file is then deleted on success, moved into the ErrCsv subfolder with a
 * timestamp prefix on failure, or left in place when the work is stopped.
 */
using System;
using System.IO;
using System.Linq;
using System.Threading;
using Ralvero.Common;
using Ralvero.Common.Data;
using Err = Ralvero.Common.Data.Err;
using EvlaTix.KMLib.ProductionSchedules;
using EvlaTix.ViewerPluginBase;
using GalleVio.ServiceArgses;

#nullable enable

namespace EvlaTix.AutomaticProductionLoadForecastPlugin.CsvAutoUploadFunc
{
    internal class CsvAutoUploadSeq
    {
        private TimerWork Work { get; set; } = new();
        public CsvAutoUploadSeq()
        {
        }

        /// <summary>
        /// Files whose row count, as read by the CSV reader, exceeds this fail and are moved to the
        /// error folder.
        /// </summary>
        private const int AutoUploadCsvRowLimit = 100000;

        /// <summary>
        /// Re-read on every access, so a changed config object is used on the next tick.
        /// </summary>
        private CsvAutoUploadConfig Config => ViewerPlugin.Config.CsvAutoUploadConfig;
        public void Init()
        {
            Work = new TimerWork(1.Hour(), CsvSendAction);
            Directory.CreateDirectory(Config.TargetFolder);
            Directory.CreateDirectory(ErrCsvDir);
        }

        /// <summary>
        /// The scan covers only the top level, so files moved into this subfolder are not picked up
        /// again.
        /// </summary>
        private string ErrCsvDir => Config.TargetFolder + @"\ErrCsv";

        private void CsvSendAction()
        {
            Thread.CurrentThread.Name = nameof(CsvAutoUploadSeq);
            if (Config.Enable.Not())
            {
                return;
            }

            // The folders are recreated on each tick in case they were removed after Init.
            Directory.CreateDirectory(Config.TargetFolder);
            Directory.CreateDirectory(ErrCsvDir);

            var files = Config.TargetFolder.ToDir().GetFiles("*.csv", SearchOption.TopDirectoryOnly).ToList();
            if (files.Count <= 0) { return; }
            if (Program.Viewer.Service.IsConnected.Not())
            {
                return;
            }

            // Oldest last-write time first, so schedules reach the server in the order they were
            // written.
            files.Sort((x,y) => x.LastWriteTimeUtc.CompareTo(y.LastWriteTimeUtc));
            // An exception escaping SendToServer, such as a failed delete or move, ends the batch;
            // the remaining files wait for the next tick.
            foreach (var fileInfo in files)
            {
                try
                {
                    SendToServer(fileInfo);
                    if (Work.CancellationPending)
                    {
                        return;
                    }
                }
                catch (Exception e)
                {
                    Program.SetErr(e);
                    return;
                }
            }
        }

        void SendToServer(FileInfo file)
        {
            bool fileComp;
            var processFile = "";
            try
            {
                // The whole read, validate, send and wait sequence runs inside Skin.Retry with a
                // count of 3, so a failure at any step starts again from reading the file.
                Skin.Retry(3, () =>
                {
                    // A stop ends the retries without submitting the file again.
                    if (Work.CancellationPending) Program.ThrowException("Canceled");
                    processFile = file.FullName;
                    Program.AddLog(MethodInfoLiteMixIn.Method<CsvAutoUploadSeq>(this, nameof(SendToServer)), $"FileName={file.Name} Size={file.Length}");
                    
                    var csv = new Csv{Encoding = ProductionScheduleCsv.CsvEncoder, BracketMode = CsvBracketMode.Allow};
                    if (csv.Read(file.FullName).Not())
                    {
                        Program.ThrowException();
                    }

                    // At least two rows are required, and the second row must reach
                    // ValidColumnCount columns; otherwise the file counts as having no data.
                    if (csv.Count < 2 || csv[1].Count < ProductionScheduleCsv.ValidColumnCount)
                    {
                        Program.ThrowException("CSV Data None");
                    }

                    if (csv.Count > AutoUploadCsvRowLimit)
                    {
                        Program.ThrowException($"CsvFile LimitOver Limit={AutoUploadCsvRowLimit}");
                    }
                    
                    // Parsing only validates the file; the server receives the raw file bytes.
                    var data = new ProductionScheduleCsvArgs()
                    {
                        CsvFileName = Path.GetFileName(file.Name),
                        CsvBin = File.ReadAllBytes(file.FullName),
                        ScheduleName = "AutoUpload",
                        IsAutoUpload = true
                    };

                    Skin.Log(MethodInfoLiteMixIn.Method<CsvAutoUploadSeq>(this, nameof(SendToServer)), "AddProductionScheduleCsv", () =>
                    {
                        var id = Program.Viewer.Service.AddProductionScheduleCsv(data);
                        WaitAddCsvRemoteTask(id);
                    });
                });
                // Reached only when the retried sequence returned without an exception.
                fileComp = true;
            }
            catch (Exception e)
            {
                if (Work.CancellationPending)
                {
                    // Stopped while waiting; the file stays in place for a later run.
                    return;
                }
                Program.SetErr(e);
                fileComp = false;
            }

            // An empty path means no attempt started, so the file is neither deleted nor moved.
            if (processFile.IsNullOrEmpty()) { return; }
            // Skin.Retry is called with a count of 5, and each attempt resolves the file again
            // from processFile.
            Skin.Retry(5, () =>
            {
                file = processFile.ToFile();
                if (fileComp)
                {
                    file.Delete();
                }
                else
                {
                    var moveTargetDir = ErrCsvDir;
                    var now = DateTime.Now.ToYYYYMMDD_HHMMSS(true);
                    // The timestamp prefix keeps repeated failures of the same file name apart in
                    // ErrCsv.
                    var moveToFile = moveTargetDir + @"\" + now + "_" + file.Name;
                    file.MoveTo(moveToFile);
                    Program.AddLog(MethodInfoLiteMixIn.Method<CsvAutoUploadSeq>(this, nameof(SendToServer)), $"ErrFileMoveComp={moveToFile}");
                }
            });
        }

        /// <summary>
        /// Polls every 5 seconds; a fault rethrows the server's message, so the caller's retry and
        /// error handling see it like any local failure.
        /// </summary>
        void WaitAddCsvRemoteTask(GalleVio.RemoteTaskId id)
        {
            while (true)
            {
                var taskState = Program.Viewer.Service.GetTaskStateForAddProductionScheduleCsv(id);
                if (taskState.StateMessage.IsNullOrWhiteSpace().Not())
                {
                    Program.AddLog(MethodInfoLiteMixIn.Method<CsvAutoUploadSeq>(this, nameof(WaitAddCsvRemoteTask)), taskState.StateMessage);
                }
                if (taskState.IsFaulted)
                {
                    Err.Common.ThrowException(taskState.ExceptionMessage);
                }

                if (taskState.IsCanceled)
                {
                    Err.Common.SetCancel();
                    return;
                }

                if (taskState.IsCompleted)
                {
                    //成功
                    return;
                }

                // On shutdown the remote task is canceled and an exception is thrown, so the
                // caller leaves the file in place.
                if (Work.CancellationPending)
                {
                    //ペンディングだったらキャンセルして戻る
                    Program.Viewer.Service.CancelRemoteTask(id);
                    Program.ThrowException("Canceled");
                }
                
                Thread.Sleep(5000);
            }
        }

        public void Term()
        {
            // A stop can wait up to one 5-second poll interval plus the running service call
            // before the work ends.
            Work?.CancelAndWait();
        }
    }
}
