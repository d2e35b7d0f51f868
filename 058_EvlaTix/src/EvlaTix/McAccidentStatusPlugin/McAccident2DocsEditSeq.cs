/*
 * Keeps a pending edit of one accident record's documents, separate from the saved list. Files
 * picked from disk go into EditInfo.AddDocs, and their disk files are kept in LocalFileInfos under
 * the file Id; deletions go into EditInfo.DelDocs. After each change, RefreshDispDocs rebuilds
 * DispDocs from the saved Info.Docs with the edit applied, and redraws the form if one is open.
 * Before the edit is sent, GetReadLocalFiles loads the bytes of added files. Open shows a file,
 * first downloading it from the service into a folder under the viewer's document path when no
 * local copy is known.
 */
using Ralvero.Common.Data;
using Ralvero.Common;
using Ralvero.Common.UI;
using EvlaTix.ViewerPluginBase;
using GalleVio.McAccidentStatus2;
using GalleVio.ServiceArgses;
using GalleVio.SqlServerModel;
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Windows.Forms;

namespace EvlaTix.McAccidentStatusPlugin
{
    public class McAccident2DocsEditSeq
    {
        public McAccident2DocsEditInfo EditInfo
        {
            get;
        } = new McAccident2DocsEditInfo();
        McAccident2Info Info
        {
            get;
            set;
        } = new McAccident2Info();
        public McAccident2DocsInfo DispDocs
        {
            get;
        } = new McAccident2DocsInfo();
        /// <summary>
        /// Built anew on every read. Files in DispDocs are grouped under the three listed types,
        /// and files of any other type are left out. Each of the three keys is present even when
        /// its list is empty.
        /// </summary>
        public Dictionary<McAccident2DocumentType, List<McAccident2FileInfo>> DispDocsDict
        {
            get
            {
                return new List<McAccident2DocumentType>()
            {
                McAccident2DocumentType.RequestDoc,
                McAccident2DocumentType.Images,
                McAccident2DocumentType.StatusDoc,
            }
                .ToDictionary(x => x, x => DispDocs.Files.Where(info => info.Type == x).ToList());
            }
        }
        /// <summary>
        /// Maps a file Id to a file on disk: the chosen source file for added documents, or the
        /// downloaded copy for opened ones.
        /// </summary>
        public Dictionary<string, FileInfo> LocalFileInfos
        {
            get;
        } = new Dictionary<string, FileInfo>();
        /// <summary>
        /// Starts at the desktop and then follows the folder of the first file picked, so the next
        /// dialog opens there.
        /// </summary>
        DirectoryInfo PrevDir
        {
            get;
            set;
        } = SpecialFolderMixIn.Dir(Environment.SpecialFolder.Desktop);
        public void Init(McAccident2Info info)
        {
            this.Info = info;
            RefreshDispDocs();
        }
        /// <summary>
        /// Form is set only for the dialog's lifetime so RefreshDispDocs can redraw it. The finally
        /// block clears it even when the dialog throws.
        /// </summary>
        public bool ShowForm(IWin32Window owner)
        {
            Form = new McAccident2DocumentForm(this);
            try
            {
                return Form.ShowDialogAndDispose(owner).IsOk();
            }
            finally
            {
                Form = null;
            }
        }
        McAccident2DocumentForm Form
        {
            get;
            set;
        }
        List<string> Exts
        {
            get
            {
                return "pdf,doc,docx,xls,xlsx,xlsm,txt,jpg,bmp,png,tiff,jpeg".Split(',').ToList();
            }
        }
        string DownloadDirName
        {
            get
            {
                return "BrokenFix";
            }
        }
        public void SetEditInfo(McAccident2DocsEditInfo info)
        {
            EditInfo.CopyFrom(info);
            RefreshDispDocs();
        }
        public void Add(IWin32Window owner, McAccident2DocumentType type)
        {
            var files = PrevDir.SelectReadFiles(owner, Exts, true);
            if (files.IsNullOrEmpty())
            {
                return;
            }
            PrevDir = files.First().Directory;
            // The limit counts the whole selection against the current list before anything is
            // added. For example, with 2 files of a type, 3 picked and a maximum of 4, 5 > 4
            // throws and nothing is added.
            if (DispDocsDict[type].Count + files.Count > type.MaxCount())
            {
                Program.ThrowException(
                    StringMixIn.FormatStr(
                    ResStr(1)/*最大{0}件まで登録できます。*/,
                    type.MaxCount()));
            }
            foreach (var info in files)
            {
                var fileInfo = CreateFileInfo(type, info);
                var same = DispDocsDict[type]
                    .Select(x => x.Title)
                    .Contains(fileInfo.Title);
                // A picked file whose name matches a listed file of the same type needs
                // confirmation. Cancelling skips only that file, and the rest of the selection
                // continues.
                if (same &&
                    MsgBox.Show(
                        StringMixIn.FormatStr(
                        ResStr(2)/*「{0}」というファイルを上書きしますか？*/,
                        fileInfo.Title),
                        Program.Name,
                        MsgBoxButtons.OKCancel,
                        MessageBoxIcon.Warning).IsOk().Not())
                {
                    continue;
                }
                EditInfo.AddDocs.Add(fileInfo);
                // ローカルファイル情報を登録
                LocalFileInfos.Add(fileInfo.Id, info);
            }
            RefreshDispDocs();
        }
        /// <summary>
        /// The title is taken from the disk file's name and the time is set to now. Id is not set
        /// here, so it comes from McAccident2FileInfo itself.
        /// </summary>
        McAccident2FileInfo CreateFileInfo(McAccident2DocumentType type, FileInfo info)
        {
            return new McAccident2FileInfo()
            {
                Type = type,
                Title = info.Name,
                CreatedDate = DateTime.Now,
            };
        }
        /// <summary>
        /// Any pending add or earlier delete with the same Id is removed before the delete is
        /// recorded, so deleting twice leaves one DelDocs entry. A file that was added and then
        /// deleted still gets a DelDocs entry.
        /// </summary>
        public void Delete(McAccident2FileInfo info)
        {
            EditInfo.AddDocs.Remove(EditInfo.AddDocs.Find(x => x.Id == info.Id));
            EditInfo.DelDocs.Remove(EditInfo.DelDocs.Find(x => x.Id == info.Id));
            EditInfo.DelDocs.Add(info);
            // ローカルファイル情報を削除
            LocalFileInfos.Remove(info.Id);
            RefreshDispDocs();
        }
        /// <summary>
        /// Reads the saved Info.Docs, which Delete does not change, so looping over it while
        /// deleting is fine.
        /// </summary>
        public void DeleteMailAttachFiles()
        {
            foreach (var info in Info.Docs.MailAttachFiles)
            {
                Delete(info);
            }
        }
        void RefreshDispDocs()
        {
            // The saved documents are the base, and the pending edit is applied on top each time,
            // so the edit lists alone describe every change.
            DispDocs.CopyFrom(Info.Docs);
            List<McAccident2FileInfo> add;
            List<McAccident2FileInfo> del;
            DispDocs.ApplyEdit(EditInfo, out add, out del);
            Form?.Draw();
        }
        /// <summary>
        /// AddDocsのファイルにローカルファイル情報があるかどうかをチェックし
        /// ない場合はAddDocsから削除
        /// ある場合はバイトデータを取得
        /// </summary>
        public void GetReadLocalFiles()
        {
            // Loops over a copy because entries without a local file are removed from AddDocs
            // inside the loop.
            foreach (var file in EditInfo.AddDocs.ToList())
            {
                FileInfo localFile;
                if (LocalFileInfos.TryGetValue(file.Id, out localFile).Not())
                {
                    EditInfo.AddDocs.Remove(file);
                    continue;
                }
                file.DataBytes = localFile.ReadAllBytes();
            }
        }
        /// <summary>
        /// ビューアー側でファイルを開くメソッド
        /// </summary>
        public void Open(McAccident2FileInfo info)
        {
            // Runs in the background. When no local file is known, the document is fetched from
            // the service and written to a unique name in the download folder; a null title
            // becomes an empty name.
            Skin.Async(() =>
            {
                FileInfo file;
                if (LocalFileInfos.TryGetValue(info.Id, out file).Not())
                {
                    Skin.Progress(ResStr(3), () =>
                    {
                        file = DownloadDir.GetFile(info.Title ?? "").ToUniqueName();
                        // サーバーから保存ファイルを取得
                        var result = Program.Viewer.Service.GetMcAccident2Document(
                            new GetMcAccident2DocumentArgs()
                            {
                                AccidentId = Info.Id,
                                File = info,
                            });
                        // A write failure is ignored, so the file stays unregistered and the
                        // existence check below reports the error.
                        Skin.ExceptionIgnore(() =>
                        {
                            // 保存ファイルに書き込み
                            file.WriteAllBytes(result.DataBytes);
                            // ローカルファイル情報を登録
                            LocalFileInfos[info.Id] = file;
                        });
                    });
                }
                // Refresh updates the cached Exists value, which also catches a local source file
                // deleted since it was added.
                file.Refresh();
                if (file.Exists.Not())
                {
                    // Dropping the stale entry makes the next Open download the file again.
                    LocalFileInfos.Remove(info.Id);
                    Program.ShowErrMsgBox(ResStr(4)/*ファイルを開けませんでした。*/);
                    return;
                }
                // Opens the file with the program associated with its type.
                System.Diagnostics.Process.Start(file.FullName);
            });
        }
        DirectoryInfo DownloadDir
        {
            get
            {
                // Create is called on every access; it has no effect when the folder already
                // exists.
                var dir = Program.Viewer.DocPath.ToDir().GetDirectory(DownloadDirName);
                dir.Create();
                return dir;
            }
        }
        /// <summary>
        /// Looks up a message by this class's name and a number.
        /// </summary>
        static string ResStr(int no)
        {
            return ViewerPlugin.ResStr.Get(nameof(McAccident2DocsEditSeq), no);
        }
    }

}
