/*
 * Holds the state behind the machine documents window: the selected machine, its photo, its
 * document list and the machines the user may see. Show loads the machine lists and opens the
 * form, and setting Mc reloads the photo and document list through RefreshByMc. Delete, Open and
 * Add call the viewer service on a background task, and Delete and Add then refresh and redraw the
 * form. FullAccessMcIds is filled by Show and decides in RefreshByMc whether a machine's own photo
 * is fetched.
 */
using System;
using System.Collections.Concurrent;
using System.IO;
using System.Windows.Forms;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Drawing;
using System.Linq;
using System.Runtime.CompilerServices;
using Ralvero.Common;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib;
using EvlaTix.ViewerPluginBase;
using GalleVio;
using GalleVio.McDocuments;
using GalleVio.SqlServerModel;

namespace EvlaTix.McDocumentPlugin
{
    using Res = ViewerPlugin.ResStr;
    public class McDocumentSeq
    {
        private McDocumentForm Form { get; }

        /// <summary>
        /// Mc is still null here, so RefreshByMc only resets McImage and Infos to empty before the
        /// form that reads them is built.
        /// </summary>
        public McDocumentSeq()
        {
            RefreshByMc();
            Form = new McDocumentForm(this);
        }

        /// <summary>選択中の機械。</summary>
        private MachineInfo _Mc;
        /// <summary>選択中の機械。</summary>
        public MachineInfo Mc
        {
            get { return _Mc; }
            // RefreshByMc is handed to Property.Set as the callback, so choosing a machine reloads
            // its photo and documents.
            set { Property.Set(ref _Mc, value, RefreshByMc); }
        }

        /// <summary>選択中の機械の写真。</summary>
        public Bitmap McImage { get; set; }

        /// <summary>実行権限を持つ機械。</summary>
        public List<MachineInfo> Mcs { get; private set; } = new List<MachineInfo>();

        /// <summary>閲覧権限を持つ機械。</summary>
        public List<string> FullAccessMcIds { get; private set; } = new List<string>();

        /// <summary>指定のシリアルを含む機械のみが対象となる。</summary>
        public string SerialNoFilter { get; set; } = "";

        /// <summary>選択中の機械の書類一覧。</summary>
        public ReadOnlyCollection<McDocumentInfo> Infos { get; private set; } = new List<McDocumentInfo>().AsReadOnly();

        /// <summary>
        /// The folder the file picker opens in, starting at the desktop and moved by Add to the
        /// last folder used.
        /// </summary>
        private DirectoryInfo PrevDir { get; set; } = Environment.SpecialFolder.Desktop.Dir();

        /// <summary>
        /// Synchronized locks on this instance, because RefreshByMc runs both from the Mc setter
        /// and from background tasks in Delete and Add.
        /// </summary>
        [MethodImpl(MethodImplOptions.Synchronized)]
        private void RefreshByMc()
        {
            if (Mc == null)
            {
                McImage = null;
                Infos = new List<McDocumentInfo>().AsReadOnly();
                return;
            }
            // Only machines in FullAccessMcIds try their stored photo, and a null result falls
            // back to the image of the machine's major type.
            this.McImage = FullAccessMcIds.Contains(this.Mc.McId)
                ? new McImage().GetImage(Mc.McId, false) ?? Mc.MajorType.Image()
                : Mc.MajorType.Image();
            this.Infos = Program.Viewer.Service.GetMcDocumentInfos(this.Mc.McId).AsReadOnly();
        }

        public void Show()
        {
            (List<MachineInfo>, List<string>) t = Program.Viewer.DbManager.GetAllMcInfosAndFullAccessMcIds(true, false);
            // These lists must be loaded before the form is shown, since RefreshByMc checks
            // FullAccessMcIds.
            this.Mcs = t.Item1;
            this.FullAccessMcIds = t.Item2;
            Program.Viewer.AddChildForm(Form);
        }

        public void Delete(McDocumentInfo info)
        {
            // Only the document's creator may delete it, compared with the login ID without regard
            // to case.
            if (Program.Viewer.LoginId.EqualsIgnoreCase(info.CreaterId).Not())
            {
                Program.ShowErrMsgBox(ResStr(1), MsgBoxButtons.OK);
                return;
            }
            if (MsgBox.Show(string.Format(ResStr(2), info.Title), Program.Name, MsgBoxButtons.OKCancel, MessageBoxIcon.Warning).IsCancel())
            {
                return;
            }
            Skin.Async(() =>
            {
                Program.Viewer.Service.RemoveMcDocument(info.Id);
                // The list is reloaded after removal so the form stops showing the deleted
                // document.
                RefreshByMc();
                Form.Draw();
            });
        }

        public void Open(McDocumentInfo info)
        {
            Skin.Async(() =>
            {
                Skin.Progress(ResStr(3), () =>
                {
                    // ToUniqueName gives a new name when Title.pdf already exists in the download
                    // folder, so an earlier copy is not overwritten.
                    FileInfo file = DownloadDir.GetFile(info.Title + "." + Ext).ToUniqueName();
                    List<byte> bytes = Program.Viewer.Service.GetMcDocument(info.Id);
                    // A failed write is ignored, and the file is still handed to the opener.
                    Skin.ExceptionIgnore(() => file.WriteAllBytes(bytes));
                    // Mono cannot shell-execute a document: off Windows it goes to the desktop's opener.
                    if (Environment.OSVersion.Platform == PlatformID.Unix)
                        System.Diagnostics.Process.Start("xdg-open", "\"" + file.FullName + "\"");
                    else
                        System.Diagnostics.Process.Start(file.FullName);
                });
            });
        }

        public void Add(McDocumentType type, IWin32Window owner)
        {
            // The picker suggests document.pdf in PrevDir, filters on Ext and allows several files
            // to be chosen.
            IList<FileInfo> files = PrevDir.GetFile("document." + Ext).SelectReadFiles(owner, Ext, true);

            if (files.IsNullOrEmpty()) { return; }

            this.PrevDir = files.First().Directory;
            // The machine ID is read before the background task starts, so every chosen file goes
            // to the machine selected now.
            string mcId = this.Mc.McId;
            Skin.Async(() =>
            {
                Skin.CancelableProgress(ResStr(4), (args) =>
                {
                    foreach (var x in files)
                    {
                        Program.Viewer.Service.AddMcDocument(mcId, x, type, Program.Viewer.Config.App.PersonalName);
                        // Cancellation is checked only after each upload, so the file being sent
                        // always finishes, and the refresh below still runs.
                        if (args.CancellationPending) { return; }
                    }
                });
                RefreshByMc();
                Form.Draw();
            });
        }

        /// <summary>
        /// The one extension used both for the picker filter and for downloaded file names.
        /// </summary>
        public string Ext => "pdf";

        private static DirectoryInfo DownloadDir
        {
            get
            {
                DirectoryInfo r = Program.Viewer.DocPath.ToDir().GetDirectory("MachineDocuments");
                // Create does nothing when the folder already exists, so each read makes sure the
                // folder is there.
                r.Create();
                return r;
            }
        }

        /// <summary>
        /// Looks up the numbered message kept under this class's name.
        /// </summary>
        private static string ResStr(int no) => Res.Get(nameof(McDocumentSeq), no);
    }
}
