/*
 * Exports process supplement files for many machine and start-time pairs into one folder, with no
 * per-file selection, and then reports one result line per pair. The public Output loops over the
 * targets inside a cancellable progress display. The private Output downloads and renames one
 * target through ProcessSupplement and records success or failure in OutputMsgs. The summary box
 * joins those lines.
 */
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Forms;
using GalleVio;
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;

namespace EvlaTix.KMV.ProcessSupplements
{
    public class ProcessSupplementFiles
    {
        /// <summary>
        /// Lines collect across every Output call on the same instance, because nothing clears the
        /// list.
        /// </summary>
        private List<string> OutputMsgs { get; } = new List<string>();

        public void Output(DirectoryInfo dir, List<(MachineInfo MachineInfo, DateTime CutBeginDate)> targets)
        {
            /// 工程補足ファイルの Download() で行っている
            /// プログレス表示と同じものにする。
            var baseMsg = ResStr(6 /* ダウンロードしています */);

            Skin.ExceptionMsg(() =>
            {
                Skin.CancelableProgress(baseMsg, 0, progressArgs =>
                {
                    foreach (var e in targets.AndIndex())
                    {
                        (var item, var index) = e;
                        (var mcInfo, var cutBeginDate) = item;
                        // Cancellation is checked before each target, so the target already in
                        // progress always completes.
                        if (progressArgs.cancellationPending)
                            break;

                        progressArgs.Message = string.Format("{0}\n{1}/{2}",
                                                             baseMsg,
                                                             index,
                                                             targets.Count);
                        Output(dir, mcInfo, cutBeginDate);
                    }
                });
            });

            // Every processed target adds a line, even when it has zero files, so the list is
            // empty only when there were no targets or cancellation came before the first one.
            if (OutputMsgs.Count == 0)
            {
                MsgBox.Show(ResStr(7 /* 工程補足ファイルが 1 つも見つかりませんでした */));
                return;
            }

            /// 出力結果はメッセージボックスで
            /// 表示します。
            new MsgBox
            {
                Message = ResStr(8 /* 以下の出力処理を行いました\n\n{0} */).FormatStr(OutputMsgs.JoinCRLF()),
                Title = Program.Name,
                MessageFont = new System.Drawing.Font(ControlMixIn.ForcedFontName, 12),
            }.Show();
        }

        private void Output(DirectoryInfo dir, MachineInfo mcInfo, DateTime cutBeginDate)
        {
            var result = ResStr(9 /* 成功 */);
            var msg = "";

            // An exception marks only this target as failed and leaves msg empty; the loop goes on
            // with the next target.
            try
            {
                /// 工程補足ファイルを出力。
                var fileCount = Download(dir, mcInfo.McId, mcInfo.MajorType, cutBeginDate, mcInfo.Name);
                msg = ResStr(10 /*{0} 件のファイルが出力されました */).FormatStr(fileCount);
            }
            catch (Exception e)
            {
                /// ダウンロードで出来る工程補足ファイルを
                /// ダウンロードしているので、通常は例外は発生しない。
                Program.SetErr(e);
                result = ResStr(11 /* 失敗 */);
            }

            OutputMsgs.Add("{0}  {1}  {2}  {3}".FormatStr(result,
                                                          mcInfo.Name,
                                                          cutBeginDate.ToYYYYMMDD_HHMMSS(false),
                                                          msg));
        }

        /// <summary>
        /// Follows the same steps as ProcessSupplement.Download without the dialogs or the progress
        /// display, so Type1 machines get all of their files.
        /// </summary>
        private static int Download(DirectoryInfo dir,
                                    string mcId,
                                    MachineMajorType majorType,
                                    DateTime beginDate,
                                    string mcName)
        {
            var files = ProcessSupplement.GetFiles(mcId, beginDate);
            if (files.IsNullOrEmpty())
            {
                return 0;
            }

            Program.Service.ReadFiles(files.ToList(x => x.Path), dir.FullName, true);
            ProcessSupplement.Rename(majorType, beginDate, mcName, dir, files);
            return files.Count;
        }

        /// <summary>
        /// Uses the ProcessSupplement resource section, so numbers 6 to 11 share that table with
        /// the numbers 1 to 5 used there.
        /// </summary>
        private static string ResStr(int no) => Program.ResStr.Get(nameof(ProcessSupplement), no);
    }
}
