/*
 * Fetches machine photos and image judge files through Program.Service, then saves them, bundles
 * them into a zip, or opens them. GetPhotoFile makes one service call under a progress display and
 * reports a missing photo before any save dialog opens. ExportPhotoFiles writes each distinct
 * photo, with its drive recorder file, plus judge files into a timestamped temp folder, zips that
 * folder, and deletes it. ShowPhoto writes into the Photo temp folder and opens the file. Every
 * file write goes through CombineInside, which rejects names that resolve outside the target
 * folder.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using Ralvero.Common;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Forms;
using EvlaTix.KMV.Columns;
using EvlaTix.KMV.DataSources;
using GalleVio.ServiceArgses;
using Ionic.Zip;

namespace EvlaTix.KMV.HistoryDataSearches
{
    internal static class HistoryDataPhotoSeq
    {
        /// <summary>
        /// Runs once, before the class is first used, and clears the Photo temp folder that
        /// ShowPhoto writes into.
        /// </summary>
        static HistoryDataPhotoSeq()
        {
            TempDir.Clear();
        }

        /// <summary>
        ///     1つの写真ファイルをダウンロードする(保存ダイアログが開く)
        /// </summary>
        /// <param name="condition"></param>
        public static void DownloadPhotoFile(bool isDriveRecorder, IPhotoColumns condition)
        {
            var photo = GetPhotoFile(isDriveRecorder, condition);
            // The extension without its dot is used as the dialog filter; for example, "a.jpg"
            // gives "jpg".
            var detail = Path.GetExtension(photo.FileName).Trim('.');
            var defFilePath = App.DocPath + "\\" + photo.FileName;
            var file =
                KmSaveFileDialog.ShowAndOpen(Program.MainForm, new List<string> { detail }, defFilePath);
            // An empty result means the save dialog was closed without a path.
            if (file.IsNullOrWhiteSpace())
            {
                return;
            }

            file.ToFile().WriteAllBytes(photo.Bytes);
            Toast.Show(ResStr(3));
        }

        private static GetPhotoFileResult GetPhotoFile(bool isDriveRecorder, IPhotoColumns condition)
        {
            if (condition == null)
            {
                // A null condition is routed to Program.ThrowCancel before any service call is
                // made.
                Program.ThrowCancel();
            }

            // Skin.Progress runs the service call while a progress message is shown and returns
            // the call's result.
            var photo = Skin.Progress(ResStr(1), () =>
            {
                var args = new GetPhotoFileArgs
                {
                    McId = condition.McId,
                    PhotoId = condition.PhotoId,
                    IsDriveRecorder = isDriveRecorder
                };
                return Program.Service.GetPhotoFile(args);
            });
            if (photo.Exist.Not())
            {
                Program.ThrowException(ResStr(2));
            }
            return photo;
        }

        /// <summary>
        ///     複数の写真ファイルを一括でダウンロードする(保存ダイアログが開く)
        /// </summary>
        /// <param name="conditions"></param>
        public static void ExportPhotoFiles(IList<IPhotoColumns> conditions)
        {
            // An empty list only shows a message; no dialog opens and no temp folder is made.
            if (conditions.Any().Not())
            {
                MsgBox.Show(ResStr(4), ResStr(5));
                return;
            }

            var now = DateTime.Now;
            // The date-time stamp is used for both the default zip name and the temp subfolder
            // name.
            var detail = now.ToYYYYMMDD(true) + "_" + now.ToHHMMSS(true);
            const string ext = "zip";
            // Resource 6 is a format string filled with the document path, the stamp and "zip".
            var defFilePath = ResStr(6).FormatStr(App.DocPath, detail, ext);
            var filePath =
                KmSaveFileDialog.ShowAndOpen(Program.MainForm, new List<string> { ext }, defFilePath);
            if (filePath.IsNullOrWhiteSpace())
            {
                return;
            }

            // The per-export folder sits under the app temp folder at Photo\<stamp>. This is
            // inside the same Photo folder that the static constructor clears.
            var tempDir = Path.Combine(App.TempDir, "Photo", detail);
            try
            {
                var msg = ResStr(7);
                Skin.CancelableProgress(msg,
                                        (progress) =>
                                        {
                                            Directory.CreateDirectory(tempDir);
                                            // Rows are deduplicated by PhotoId, so a photo shared
                                            // by several rows is downloaded once. Judge files are
                                            // still exported for every ImageJudgeColumns row.
                                            var photoIds = new HashSet<string>();
                                            foreach (var (condition, i) in conditions.AndIndex())
                                            {
                                                progress.Message = $"{msg}{i + 1}/{conditions.Count}";
                                                // Cancellation is checked once per row, before that
                                                // row's downloads. The exception it throws is caught
                                                // below.
                                                ThrowCancel(progress.CancellationPending);
                                                if (photoIds.Contains(condition.PhotoId).Not())
                                                {
                                                    ExportOne(condition, false, tempDir);
                                                    // Drive recorder rows fetch both the normal photo
                                                    // and the drive recorder file.
                                                    if (condition.IsDriveRecorder)
                                                    {
                                                        ExportOne(condition, true, tempDir);
                                                    }
                                                }
                                                if (condition is ImageJudgeColumns imageJudgeCondition)
                                                {
                                                    ExportJudgeFiles(imageJudgeCondition, tempDir);
                                                }
                                                photoIds.Add(condition.PhotoId);
                                            }

                                            progress.Message = ResStr(8);
                                            // Any file already at the chosen path is deleted
                                            // before the archive is saved.
                                            if (File.Exists(filePath))
                                            {
                                                File.Delete(filePath);
                                            }
                                            using (var zip = new ZipFile())
                                            {
                                                // Shift-JIS is used only for entry names that need
                                                // it. Files that fail to be read are skipped instead
                                                // of stopping the zip.
                                                zip.AlternateEncoding = SJis.Encoding;
                                                zip.AlternateEncodingUsage = ZipOption.AsNecessary;
                                                zip.ZipErrorAction = ZipErrorAction.Skip;
                                                // Adds the temp folder's files at the root of the
                                                // archive.
                                                zip.AddDirectory(tempDir);
                                                zip.Save(filePath);
                                            }
                                        });
                Toast.Show(ResStr(9));
            }
            catch (OperationCanceledException)
            {
                MsgBox.Show(ResStr(10));
            }
            catch (Exception e)
            {
                MsgBox.Show(ResStr(11).FormatStr(e.Message), ResStr(12));
            }
            finally
            {
                Directory.Delete(tempDir, true);
            }
        }


        /// <summary>
        /// Runs inside the cancelable progress worker without its own progress display. A photo the
        /// service reports as missing is skipped without an error.
        /// </summary>
        internal static void ExportOne(IPhotoColumns condition, bool IsDriveRecorder, string dir)
        {
            var args = new GetPhotoFileArgs
            {
                McId = condition.McId,
                PhotoId = condition.PhotoId,
                IsDriveRecorder = IsDriveRecorder
            };
            var res = Program.Service.GetPhotoFile(args);
            if (res.Exist)
            {
                File.WriteAllBytes(CombineInside(dir, res.FileName), res.Bytes);
            }
        }

        /// <summary>
        /// Each judge file is prefixed with the file-name-safe equipment name; for example,
        /// equipment "CamA" and item "x.png" give "CamA_x.png".
        /// </summary>
        internal static void ExportJudgeFiles(ImageJudgeColumns condition, string dir)
        {
            var args = new GetImageJudgeFilesArgs
            {
                McId = condition.McId,
                PhotoId = condition.PhotoId,
                ImageJudgeId = condition.Id
            };
            var res = Program.Service.GetImageJudgeFiles(args);
            foreach (var item in res.Items)
            {
                File.WriteAllBytes(CombineInside(dir, condition.EquipmentName.ToValidFileName() + "_" + item.FileName), item.Bytes);
            }
        }

        /// <summary>
        /// Turns the progress dialog's cancel flag into an exception, which ends the export loop.
        /// </summary>
        internal static void ThrowCancel(bool cancellationPending)
        {
            if (cancellationPending)
            {
                throw new OperationCanceledException();
            }
        }

        public static void ShowPhoto(bool isDriveRecorder, IPhotoColumns condition)
        {
            var photo = GetPhotoFile(isDriveRecorder, condition);

            // The file goes into the Photo temp folder. Its directory is created if missing, and
            // the path is then passed to Process.Start.
            var file = new FileInfo(CombineInside(TempDir.FullName, photo.FileName)).ToUniqueName();
            file.Directory?.Create();
            file.WriteAllBytes(photo.Bytes);

            System.Diagnostics.Process.Start(file.FullName);
        }

        /// <summary>
        /// AI判定データのファイルをダウンロードする(保存ダイアログが開く)
        /// </summary>
        /// <param name="condition"></param>
        public static void DownloadJudgeFiles(IPhotoColumns condition)
        {
            // ImageJudgeId is set only when the row is ImageJudgeColumns; otherwise only the
            // machine and photo are sent.
            if (condition == null) Program.ThrowCancel();

            var res = Skin.Progress(ResStr(1), () =>
            {
                var args = new GetImageJudgeFilesArgs
                {
                    McId = condition.McId,
                    PhotoId = condition.PhotoId
                };
                if (condition is ImageJudgeColumns imageJudgeCondition)
                {
                    args.ImageJudgeId = imageJudgeCondition.Id;
                }
                return Program.Service.GetImageJudgeFiles(args);
            });
            // A null or empty item list is reported through Program.ThrowException before the
            // folder picker opens.
            if (res.Items.IsNullOrEmpty())
            {
                Program.ThrowException(ResStr(2));
            }

            // The folder picker starts at the document path. A closed dialog is routed to a cancel
            // through IfNullThenCancel.
            var dir = Program.DocPath.ToDir()
                                      .SelectDir(Program.MainForm)
                                      .IfNullThenCancel();

            foreach (var item in res.Items)
            {
                // Each item's path is resolved inside the chosen folder, and any subfolder in the
                // name is created.
                var file = new FileInfo(CombineInside(dir!.FullName, item.FileName));
                file.Directory?.Create();
                file.WriteAllBytes(item.Bytes);
            }

            Toast.Show(ResStr(3));
        }

        /// <summary>
        /// 代表写真の一時保存用フォルダ
        /// </summary>
        private static DirectoryInfo TempDir => App.TempDir.ToDir().GetDirectory("Photo");

        /// <summary>
        /// For dir "C:\T" and name "a.jpg", this gives "C:\T\a.jpg". A name of "..\x.jpg" resolves
        /// to "C:\x.jpg", fails the prefix check and throws. The trailing separator keeps
        /// "C:\T2\..." from passing as inside "C:\T". The comparison ignores case.
        /// </summary>
        private static string CombineInside(string dir, string name)
        {
            var baseDir = Path.GetFullPath(dir).TrimEnd(Path.DirectorySeparatorChar, Path.AltDirectorySeparatorChar)
                          + Path.DirectorySeparatorChar;
            var full = Path.GetFullPath(Path.Combine(baseDir, name));
            if (!full.StartsWith(baseDir, StringComparison.OrdinalIgnoreCase))
            {
                throw new InvalidDataException(name);
            }
            return full;
        }

        /// <summary>
        /// Looks up resource strings by number under the "HistoryDataPhotoSeq" section.
        /// </summary>
        private static string ResStr(int no) =>
            Program.ResStr.Get("HistoryDataPhotoSeq", no);
    }
}
