/*
 * Opens, attaches or detaches the spec PDF for one spare part. Open prefers a file it already
 * knows about and only downloads when nothing is registered. Register and Delete change the part's
 * file id and name together with this object's state, so the two stay in step.
 */
using System;
using System.Collections.Generic;
using System.Diagnostics;
using System.IO;
using System.Windows.Forms;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.ViewerPluginBase;
using GalleVio.ServiceArgses;
using GalleVio.AzureDb;

namespace EvlaTix.ManageSpareParts
{
    public class EditablePartsSpecPdfSeq
    {
        private FileInfo SpecPdfFile { get; set; }
        public bool IsRegistered { get; private set; } = false;
        /// <summary>
        /// SpecPdfFile also holds downloaded copies. Only a file picked through Register is exposed
        /// here; otherwise this returns null.
        /// </summary>
        public FileInfo RegisteredSpecPdfFile => IsRegistered ? SpecPdfFile : null;

        private static DirectoryInfo DownloadDir
        {
            get
            {
                // DirectoryInfo.Create does nothing if the folder already exists, so every access
                // can safely make sure it is there.
                var dir = Program.Viewer.DocPath.ToDir().GetDirectory("ManageSpareParts");
                dir.Create();
                return dir;
            }
        }

        public void Open(ExpendablePartsInfo item, Action drawAct) => Skin.Async(() =>
        {
            // FileInfo caches Exists. Without Refresh, a file deleted since the last check would
            // still look present.
            SpecPdfFile?.Refresh();
            if(SpecPdfFile?.Exists ?? false) { StartFile(SpecPdfFile); return; }
            // A registered file that is gone from disk is unregistered and the part's file id and
            // name are cleared, and nothing is opened.
            if(IsRegistered)
            {
                Delete(item);
                Program.ShowErrMsgBox(ResStr(1), MsgBoxButtons.Ok);
                drawAct();
                return;
            }
            Skin.Progress(ResStr(2), () =>
            {
                // A null file name becomes "", and the download target is chosen before any bytes
                // are fetched.
                SpecPdfFile = DownloadDir.GetFile(item.SpecPdfFileName ?? "").ToUniqueName();
                var bytes = DownloadSpecPdf(item);
                Skin.ExceptionIgnore(() => SpecPdfFile.WriteAllBytes(bytes));
            });
            // This runs after the progress step returns, so it opens the path chosen there.
            StartFile(SpecPdfFile);
        });

        public void Register(IWin32Window owner, ExpendablePartsInfo item)
        {
            var file = PrevDir.SelectReadFile(owner, "pdf");
            if(file == null) { return; }
            PrevDir = file.Directory;
            // Picking a file with the same name as the part's current spec asks for confirmation;
            // declining leaves everything unchanged.
            if(file.Name == item.SpecPdfFileName)
            {
                var ret = MsgBox.Show(ResStr(3), ResStr(4), MsgBoxButtons.YesNo);
                if(ret.IsOk().Not()) { return; }
            }
            IsRegistered = true;
            SpecPdfFile = file;
            // The id is cleared so the part no longer refers to its stored file, and the name now
            // follows the local file.
            item.SpecPdfFileId = "";
            item.SpecPdfFileName = file.Name;
        }

        public void Delete(ExpendablePartsInfo item)
        {
            IsRegistered = false;
            SpecPdfFile = null;
            item.SpecPdfFileId = "";
            item.SpecPdfFileName = "";
        }

        private static string ResStr(int no) => ViewerPlugin.ResStr.Get(nameof(EditablePartsSpecPdfSeq), no);

        /// <summary>
        /// This starts at the Desktop and then moves to the folder of each picked file, so the next
        /// dialog opens there.
        /// </summary>
        private DirectoryInfo PrevDir { get; set; } = SpecialFolderMixIn.Dir(Environment.SpecialFolder.Desktop);
        internal static void StartFile(FileInfo @file) => Skin.ExceptionResult(() => Process.Start(@file.FullName));
        internal static List<byte> DownloadSpecPdf(ExpendablePartsInfo item) => Program.Viewer.Service.GetExpendablePartsSpecPdfFile(new GetExpendablePartsSpecPdfFileArgs{ExpendableId = item.Id, FileId = item.SpecPdfFileId});
    }
}
