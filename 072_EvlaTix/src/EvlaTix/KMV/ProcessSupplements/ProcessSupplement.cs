/*
 * Finds, downloads and renames the process supplement files that the server keeps for one machine
 * and one start date-time. GetFiles lists them sorted by path. Download lets the user pick files
 * on Type1 machines and choose a target folder, then reads the files from the server inside a
 * progress display and calls Rename. Rename prefixes each saved file with the machine name and the
 * start date and time.
 */
using Ralvero.Common;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib.Forms;
using EvlaTix.KMV.OperationRates;
using GalleVio;
using GalleVio.SqlServerModel;
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;

namespace EvlaTix.KMV.ProcessSupplements
{
    internal static class ProcessSupplement
    {
        public static List<ServerFileInfo> GetFiles(string mcId, DateTime beginDate) =>
            Program.Service.SearchFileInfos(RemoteFolders.McProcessSupplement(mcId, beginDate), false, false)
                .OrderBy(x => x.Path)
                .ToList();

        /// <summary>
        /// Runs the full server search only to test whether any result exists.
        /// </summary>
        public static bool GetExist(string mcId, DateTime beginDate) => GetFiles(mcId, beginDate).Any();

        /// <summary>
        /// Returns 0 when nothing is found, the selection dialog is cancelled or no folder is
        /// chosen. Otherwise it returns the number of files chosen, not a count of files actually
        /// written.
        /// </summary>
        public static int Download(string mcId,
                                   MachineMajorType majorType,
                                   DateTime beginDate,
                                   string mcName)
        {
            var files = GetFiles(mcId, beginDate);
            if (files.IsNullOrEmpty())
            {
                MsgBox.Show(ResStr(1 /* 該当する開始日時の工程補足ファイルが見つかりませんでした。*/));
                return 0;
            }

            if (majorType.IsProcessSupplementType1())
            {
                /// *---------------------------------------------------*
                /// | ダイアログを表示し、
                /// | ダウンロードする工程補足ファイルを
                /// | 選択出来ます。
                /// *---------------------------------------------------*
                var form = new KmListSelectForm<ServerFileInfo>
                {
                    Message = ResStr(2),
                    MultiSelect = true,
                    Values = files,
                }.Also(x => x.SetSelectedValues(files));
                // Every file starts out selected, so pressing OK without changes downloads them
                // all; the list shows file names rather than full paths.
                form.ValueNameSelector = x => x.Name;

                form.ShowDialogAndDispose();
                if (form.DialogResult.IsNotOk())
                {
                    return 0;
                }
                files = form.GetSelectedValues();
            }

            var dir = Program.DocPath.ToDir();
            // The folder dialog starts at the documents path; null means the user cancelled.
            dir = dir.SelectDir(Program.MainForm);
            if (dir == null)
            {
                return 0;
            }

            Skin.Async(() =>
            {
                Skin.Progress(ResStr(3 /* ダウンロードしています。*/), () =>
                {
                    Program.Service.ReadFiles(files.ToList(x => x.Path), dir.FullName, true);
                    Rename(majorType, beginDate, mcName, dir, files);

                    Toast.Show(ResStr(4 /* ダウンロード完了しました*/));
                });
            });
            return files.Count;
        }

        public static void Rename(MachineMajorType majorType,
                                  DateTime beginDate,
                                  string mcName,
                                  DirectoryInfo dir,
                                  List<ServerFileInfo> files)
        {
            // The single-zip case applies only to Type2 machines with exactly one file ending in
            // .zip, in any letter case. The zip's own name is then replaced by the resource
            // pattern.
            var isZip = majorType.IsProcessSupplementType2() &&
                        files.Count == 1 &&
                        files.First().Name.EndsWithIgnoreCase(".zip");

            foreach (var fileName in files.ToList(x => x.Name))
            {
                FileInfo file = dir.GetFile(fileName);
                // Files that did not arrive in the folder are skipped rather than raising an
                // error.
                if (file.Exists.Not())
                {
                    continue;
                }

                if (isZip)
                {
                    file.Rename(ResStr(5 /* {設備名}_{開始日付}_{開始時刻}.zip */).FormatStr(mcName.ToValidFileName(),
                                                                                           beginDate.ToYYYYMMDD(true),
                                                                                           beginDate.ToHHMMSSFFF(true)));
                }
                else
                {
                    // Other files keep their name behind a prefix: a file a.csv from machine M1
                    // becomes M1_<date>_<time>_a.csv, with the machine name made valid for use in
                    // file names.
                    file.Rename(mcName.ToValidFileName() + "_" +
                                beginDate.ToYYYYMMDD(true) + "_" +
                                beginDate.ToHHMMSSFFF(true) + "_" +
                                fileName);
                }
            }
        }

        private static string ResStr(int no) => Program.ResStr.Get(nameof(ProcessSupplement), no);
    }
}
