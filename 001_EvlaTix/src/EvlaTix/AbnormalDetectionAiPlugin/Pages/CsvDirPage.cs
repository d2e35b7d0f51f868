using System.IO;
using System.Windows.Forms;
using EvlaTix.KMLib.Controls;
using Ralvero.Common.Data;
using Ralvero.Common;
using Ralvero.Common.UI;
using EvlaTix.ViewerPluginBase;

namespace EvlaTix.AbnormalDetectionAiPlugin.Pages
{
    /// <summary>
    /// The CSV source's files: the folder of OK files, the folder of NG files (each file one learning item) and the file whose
    /// first row names the columns
    /// </summary>
    internal class CsvDirPage : LearningPageBase
    {
        readonly Label lblOkDir = new Label { Name = "lblOkDir", Dock = DockStyle.Top, Height = 30 };
        readonly Label lblNgDir = new Label { Name = "lblNgDir", Dock = DockStyle.Top, Height = 30 };
        readonly Label lblLabelFile = new Label { Name = "lblLabelFile", Dock = DockStyle.Top, Height = 30 };

        public CsvDirPage()
        {
            AddRow(lblLabelFile, ResStr(3), "btnLabelFile", () =>
            {
                var path = Utils.SelectReadFile(this, "csv", SearchConfig.CsvLabelFile?.FullName ?? "", true);
                if (path.IsNotEmpty()) { SearchConfig.CsvLabelFile = new FileInfo(path); }
            });
            AddRow(lblNgDir, ResStr(2), "btnNgDir", () => SearchConfig.NgCsvDir = SelectDir(SearchConfig.NgCsvDir));
            AddRow(lblOkDir, ResStr(1), "btnOkDir", () => SearchConfig.OkCsvDir = SelectDir(SearchConfig.OkCsvDir));
            Gui.Init(this);
        }

        void AddRow(Label label, string text, string buttonName, System.Action select)
        {
            var button = new KmButton { Name = buttonName, Text = text, Dock = DockStyle.Top, Height = 30 };
            button.Click += (s, e) => Skin.ExceptionMsg(() => { select(); OnCtlChange(false); });
            pnlMain.Controls.Add(label);
            pnlMain.Controls.Add(button);
        }

        DirectoryInfo SelectDir(DirectoryInfo dir)
        {
            using var dialog = new FolderBrowserDialog { SelectedPath = dir?.FullName ?? "" };
            return dialog.ShowDialog(this) == DialogResult.OK ? new DirectoryInfo(dialog.SelectedPath) : dir;
        }

        public override bool CanUseNextButton => true;

        protected override EditorFlow<LearningSeq> Flow
        {
            get
            {
                var flow = new EditorFlow<LearningSeq>(Seq);
                flow.Add(() =>
                {
                    lblOkDir.Text = SearchConfig.OkCsvDir?.FullName ?? "";
                    lblNgDir.Text = SearchConfig.NgCsvDir?.FullName ?? "";
                    lblLabelFile.Text = SearchConfig.CsvLabelFile?.FullName ?? "";
                });
                return flow;
            }
        }

        /// <summary>Both folders must be chosen; the files are then read as the learning items</summary>
        public override void GoForward()
        {
            if (SearchConfig.OkCsvDir == null || SearchConfig.NgCsvDir == null) { Program.ThrowException(ResStr(4)); }
            Seq.RefreshResult();
            NavigateNext();
        }

        private static string ResStr(int no) => ViewerPlugin.ResStr.Get(nameof(CsvDirPage), no);
    }
}
