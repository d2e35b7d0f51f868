/*
 * Exports cut results to Excel files, one per machine, path and cut date target, inside a
 * cancelable progress dialog, then shows a summary of each target's outcome. The public Write
 * creates one template with 1000 rows per file before the loop. For each target, GetData reads the
 * cut result file and the per-target Write builds the file name. The innermost Write then turns
 * the interval into a TimeSpan and calls CutResultExcel. IgnoreDeleteTemplate stays raised for the
 * whole loop and is lowered in finally before DeleteTemplateExcel runs. Each target that reaches
 * the per-target Write adds one summary line to outPutMsgs.
 */
using Color = System.Drawing.Color;
using DialogResult = System.Windows.Forms.DialogResult;

using System;
using System.Collections.Generic;
using System.Drawing;

using GalleVio.SqlServerModel;

using Ralvero.Common;
using Ralvero.Common.Data;
using Ralvero.Common.UI;

namespace EvlaTix.KMV
{
    using KMLib;
    using KMLib.Work;
    using KMLib.Operation;

    static class CutResultExcels
    {
        /// <summary>
        /// Returns false after a toast when no summary line was collected, for example when targets
        /// is empty. Otherwise it shows every line in a message box and returns true, even if some
        /// targets failed.
        /// </summary>
        public static bool Write(string path, double interval, List<(MachineInfo mcInfo, int pathIndex, DateTime cutDate)> targets)
        {
            List<string> outPutMsgs = new List<string>();
            string baseMsg = ResStr(24);
            Skin.ExceptionMsg(() =>
            {
                Skin.CancelableProgress(baseMsg, 0, (progressArgs) =>
                {
                    CutResultExcel.CreateTemplateExcel(true, 1000);    // 1000行／ファイル出力する
                    try
                    {
                        CutResultExcel.IgnoreDeleteTemplate = true;
                        foreach (var (c, i) in targets.AndIndex())
                        {
                            // Cancellation is checked before each target is read. A cancel
                            // therefore stops at the next target, and a target already being
                            // written still records its own line.
                            if (progressArgs.cancellationPending) break;
                            var (_, err, cutResult, operations) = GetData(c);
                            progressArgs.Message = $"{baseMsg}\n{i}/{targets.Count}";
                            Write(c, err, cutResult, operations, path, interval, outPutMsgs, progressArgs);
                        }
                    }
                    finally
                    {
                        CutResultExcel.IgnoreDeleteTemplate = false;
                    }
                    CutResultExcel.DeleteTemplateExcel();
                });
            });
            if (outPutMsgs.Count == 0)
            {
                Toast.Show(ResStr(25));
                return false;
            }
            MsgBox msgBox = new MsgBox();
            msgBox.Message = StringMixIn.FormatStr(ResStr(26), outPutMsgs.JoinStr("\n"));
            msgBox.Title = ResStr(27);
            msgBox.MessageFont = new Font(ControlMixIn.ForcedFontName, 12);
            msgBox.Show();
            return true;
        }

        /// <summary>
        /// Reads the target's file for its cut date into a new CutResult, checking the machine ID
        /// and path. If ReadAll fails, it returns err as true with an empty Operations, and
        /// GetOperations is not called.
        /// </summary>
        private static (
            (MachineInfo mcInfo, int pathIndex, DateTime cutDate) target,
            bool err,
            CutResult cutResult,
            Operations operations
            ) GetData(
            (MachineInfo mcInfo, int pathIndex, DateTime cutDate) target)
        {
            CutResult cutResult = new CutResult(target.mcInfo);
            Operations operations;
            using (var cutResultFileReader = new KMLib.Work.CutResultFileReader(target.cutDate))
            {
                if (cutResultFileReader.ReadAll(cutResult, target.mcInfo.McId, checkPath: true).Not())
                {
                    return (target, true, cutResult, new Operations());
                }
            }
            operations = cutResult.GetOperations();
            return (target, false, cutResult, operations);
        }

        private static void Write(
            (MachineInfo mcInfo, int pathIndex, DateTime cutDate) target,
            bool err,
            CutResult cutResult, Operations operations,
            string path, double interval, List<string> outPutMsgs, ICancellationPending cancel)
        {
            try
            {
                // A read error skips writing, but the finally block still records a summary line
                // with the error state.
                if (err) return;
                // The name joins the begin date and time, the first two characters of McId, the
                // machine name and a one-based path number, so pathIndex 0 gives "Path1".
                string fileName = $"CutResult_{cutResult.BeginDate.ToYYYYMMDD(true)}{cutResult.BeginDate.ToHHMMSS(true)}_mc_{target.mcInfo.McId.Left(2)}_{target.mcInfo.Name}_Path{target.pathIndex + 1}";
                err = Write(cutResult, path, fileName, interval, operations, target.pathIndex, target.mcInfo, cancel).Not();
            }
            catch (Exception ex)
            {
                // Exceptions are caught per target and recorded as an error, so the remaining
                // targets are still processed.
                Program.SetErr(ex);
                err = true;
            }
            finally
            {
                string state = err ? ResStr(29) : ResStr(30);
                // Cancellation overrides both the error and the success state in the summary line.
                if (cancel.CancellationPending) state = ResStr(53);
                // Line breaks in ProcessStr are replaced with ":" so each target stays on one line
                // of the joined message.
                outPutMsgs.Add(StringMixIn.FormatStr(ResStr(28), state, target.cutDate.ToYYYYMMDD_HHMMSS(false), cutResult.ProcessStr.Replace("\n", ":"), target.mcInfo.Name));
            }
        }

        private static bool Write(
            CutResult cutResult,
            string savePath,
            string fileName,
            double interval,
            Operations operations,
            int pathIndex,
            MachineInfo mcInfo,
            ICancellationPending cancel
            )
        {
            // Splits the seconds value into whole seconds and milliseconds, so 1.5 gives sec 1 and
            // msec 500, a TimeSpan of 1.5 s.
            int sec = (int)interval;
            int msec = (int)((interval * 1000.0) % 1000);
            // MtType is static and is set from this machine's focus type before every write, so
            // each file uses its own machine's type.
            CutResultExcel.MtType = mcInfo.FocusType.StrToMtType();
            return CutResultExcel.Write(savePath, fileName, cutResult, new TimeSpan(0, 0, 0, sec, msec), operations, false, pathIndex, info: mcInfo, cancel: cancel, args: null);
        }

        static string ResStr(int no) => Program.ResStr.Get("TimeChartView", no);
    }
}
