/*
 * Shows the state and outcome of one project's object-detection learning job, fetched from the web
 * service, and lets the user cancel it or save a trained model file. On load and on each timer
 * tick, RefreshResult fetches the result under a progress display, replaces Result, redraws
 * everything through Draw, and keeps the timer running only while the state is Learning. Draw
 * turns the state into a page title and shows at most one of three areas: the model panel, the
 * error text or the learning progress panel. The cancel and download handlers call the service for
 * ProjectId; cancelling then refreshes the view.
 */
namespace EvlaTix.ObjectAiLearnPlugin {
    using System;
    using System.Data;
    using System.Diagnostics;
    using System.Linq;
    using System.Windows.Forms;
    using Ralvero.Common;
    using Ralvero.Common.Data;
    using Ralvero.Common.UI;
    using EvlaTix.KMLib;
    using EvlaTix.KMLib.Controls;
    using EvlaTix.KMLib.Forms;
    using EvlaTix.KMV.Controls;
    using EvlaTix.ViewerPluginBase;
    using Ralvero.Valvario.KMC.Plugin;
    using GalleVio.ServiceArgses;
    using GalleVio.SqlServerModel;
    using Path = System.IO.Path;

    partial class ResultForm : MdiChildFormBase, INameAndValuesGetMethod {

        /// <summary>
        /// IsEmpty depends only on Result.ProjectId, and GetInfoStr returns empty text while that
        /// ID is null or empty.
        /// </summary>
        public bool IsEmpty { get { return Result.ProjectId.IsNullOrEmpty(); } }
        private IWebService Service { get { return Program.Viewer.Service; } }
        /// <summary>
        /// In design mode the constructor returns before the assignment at its end, so _projectId
        /// keeps its empty initial value there.
        /// </summary>
        public string ProjectId { get { return _projectId; } } readonly string _projectId = "";
        public ObjectAiLearnResult Result { get; set; } = new ObjectAiLearnResult();

        [Obsolete("Use another constructor!!!")]
        public ResultForm() : this(null) { }

        public ResultForm(string projectId) {
            InitializeComponent();
            // In design mode, Gui.Init, the font and tab-order changes and all ResStr lookups are
            // skipped, leaving the designer's placeholder texts.
            if (Program.IsDesignMode) {
                return;
            }
            Gui.Init(this);
            ControlMixIn.ChangeFont(this);
            ControlMixIn.RefreshTabIndex(this);
            checkablePanel1.Text = ResStr(11);
            linerPanel3.Header.Text = ResStr(12);
            btnDlOnnx.Text = ResStr(13);
            linerPanel2.Header.Text = ResStr(14);
            btnDlPth.Text = ResStr(15);
            linerPanel11.Header.Text = ResStr(16);
            linerPanel13.Header.Text = ResStr(17);
            linerPanel10.Header.Text = ResStr(18);
            linerPanel6.Header.Text = ResStr(19);
            lblMsg.Text = ResStr(20);
            btnCancel.Text = ResStr(21);
            this.Text = ResStr(22);
            linerPanel9.Header.Text = ResStr(23);
            colName.HeaderText = ResStr(24);
            this._projectId = projectId;
        }

        public static void Show(string projectId) {
            Program.Viewer.AddChildForm(new ResultForm(projectId));
        }

        public override string MenuId { get { return ViewerPlugin.MenuId; } }

        public void Draw() {
            Program.AddLog(this.Method(nameof(Draw)),
                new { Result.ProjectId, Result.ProjectName,
                    Result.LearnCond.EpochNum, Result.EpochProgress,
                    Result.State, Result.Error.FullMessage, Result.Error.StackTrace }.GetDump());

            lblInfo.Text = GetInfoStr();

            // Any state not listed here, including a new enum value, gets an empty title.
            lblPageTitle.Text = Result.State switch {
                ObjectAiLearnState.Learning => ResStr(1),
                ObjectAiLearnState.Compete => ResStr(2),
                ObjectAiLearnState.Error => ResStr(3),
                ObjectAiLearnState.Cancel => ResStr(4),
                ObjectAiLearnState.Cancelling => ResStr(5),
                _ => "",
            };

            txtErrMsg.Text = Result.Error.FullMessage;

            // Maximum is set before Value so the clamp uses the new bound; for example, with
            // EpochNum 50 and EpochProgress 60 the bar shows 50, and a negative progress shows 0.
            prgBar.Maximum = Result.LearnCond.EpochNum;
            prgBar.Value = Result.EpochProgress.ToBetween(0, prgBar.Maximum);

            lblEpochProgress.Text = $"Epoch {Result.EpochProgress} / {Result.LearnCond.EpochNum}";

            lblProjectName.Text = Result.ProjectName;
            lblModel.Text = Result.LearnCond.Model.Name();
            lblBeginDate.Text = InfoStrings.DateStr(Result.BeginDate);
            lblCompleteDate.Text = InfoStrings.DateStr(Result.CompleteDate);

            // Each tag gets one row, and its AP and AR are looked up by the tag's name in the
            // last-value maps.
            dgvDetail.RefreshRows(Result.LearnCond.Tags, (row, tag) => {
                row.Cell(colName).Value = tag.Name;
                row.Cell(colAp).Value = GetApArStr(Result.Detail.LastAps.ValueOrDefault(tag.Name));
                row.Cell(colAr).Value = GetApArStr(Result.Detail.LastArs.ValueOrDefault(tag.Name));
            });
            dgvDetail.ResizeAutoHeight();

            // Cancel and Cancelling show none of the three areas, only the title and info text.
            pnlModel.Visible = Result.State == ObjectAiLearnState.Compete;
            txtErrMsg.Visible = Result.State == ObjectAiLearnState.Error;
            pnlLearning.Visible = Result.State == ObjectAiLearnState.Learning;
        }

        private string GetInfoStr() {
            if (IsEmpty) {
                return "";
            }

            var items = InfoStrings.CreateResult(Result);
            // Each item becomes its key followed by its value on the next line, indented by three
            // spaces; for example, key "A" and value "B" give "A\n   B", and items are joined by
            // newlines.
            var value = items.Select(x => x.Key + "\n" + "   " + x.Value).JoinStr("\n");

            return value;
        }

        /// <summary>
        /// Formats to three decimals, for example 0.81234 gives "0.812"; exactly 0 gives an empty
        /// cell.
        /// </summary>
        private string GetApArStr(double value) { return (value != 0) ? value.ToString("0.000") : ""; }

        private void ResultForm_Load(object sender, EventArgs e) {
            RefreshResult();
        }

        private void tmrRefresh_Tick(object sender, EventArgs e) {
            RefreshResult();
        }

        public KeyValueList<string, string> GetNameAndValues() {
            return Result.GetNameAndValues();
        }

        private void RefreshResult() {
            Skin.Progress(ResStr(6), () => {
                var data = Service.GetObjectAiLearnResults(new() {
                    ProjectIds = new() { ProjectId },
                });
                // If the service returns no result, the previous Result is kept instead of being
                // replaced by null.
                Result = data.FirstOrDefault(Result);
            });

            Draw();

            // This overrides the designer's 1000 ms interval, so polling runs every 10 seconds and
            // stops once the state leaves Learning.
            tmrRefresh.Interval = 10.Sec().TotalMilliseconds.ToInt();
            tmrRefresh.Enabled = Result.State == ObjectAiLearnState.Learning;
        }

        private void btnCancel_Click(object sender, EventArgs e) {
            MsgBox.Show(ResStr(7), Program.Name, MsgBoxButtons.OKCancel, MessageBoxIcon.Warning).IfNotOkThenCancel();
            Skin.Progress(ResStr(8), () => {
                Service.CancelObjectAiLearning(ProjectId);
            });
            // Refreshing right after the cancel request shows the new state and sets the timer
            // again.
            RefreshResult();
        }

        private void btnDlPth_Click(object sender, EventArgs e) {
            DownloadModelFile(ObjectAiLearnModelFileType.Pth);
        }

        private void btnDlOnnx_Click(object sender, EventArgs e) {
            DownloadModelFile(ObjectAiLearnModelFileType.Onnx);
        }

        private void DownloadModelFile(ObjectAiLearnModelFileType type) {
            // The default name is built from the project name, the completion date and time, and
            // the extension for the chosen type, inside the viewer's DocPath.
            var file = Path.Combine(Program.Viewer.DocPath, Result.ProjectName + "_" + Result.CompleteDate.ToYYMMDD(true) + "_" + Result.CompleteDate.ToHHMMSS(true) + type.FileExt()).ToFile();
            file = file.SelectWriteFileAndOpen(this, file.Extension);
            // A null file from the save dialog is passed to Program.ThrowCancel instead of
            // continuing to the download.
            if (file == null) {
                Program.ThrowCancel();
            }
            Skin.Progress(ResStr(9), () => {
                var data = Skin.Log(this.Method(nameof(DownloadModelFile)), $"download:{new { type }.GetDump()}", () => {
                    return Service.ReadObjectAiLearnModelFile(new() {
                        FileType = type,
                        ProjectId = ProjectId,
                    });
                });
                Program.AddLog(this.Method(nameof(DownloadModelFile)), $"info:{new { data.FileName, data.Bytes.Length, data.Exist }.GetDump()}");
                // When the service reports that the model file does not exist, Program.ThrowCancel
                // is called before anything is written.
                if (!data.Exist) {
                    Program.ThrowCancel();
                }
                Skin.Log(this.Method(nameof(DownloadModelFile)), $"write:{new { file.FullName }.GetDump()}", () => {
                    file.WriteAllBytes(data.Bytes);
                });
                Toast.Show(ResStr(10));
            });
        }

        /// <summary>
        /// Numbers are looked up in the plugin's string table under this form's name.
        /// </summary>
        private static string ResStr(int no) { return ViewerPlugin.ResStr.Get(nameof(ResultForm), no); }
    }
}
