/*
 * Lets the user pick one part number, lists that part's 3D data files in a grid with a check box
 * per row, and saves the ticked files into a chosen folder. Choosing a part fetches
 * DisplayDataList from the viewer service and calls editor.Update(false); the editor's ConfigToCtl
 * handler shows the part number and calls Draw, which rebuilds the grid. Ticking a box rescans the
 * grid into SelectedDlDataList, which drives the download, the close prompt and whether the
 * download button is enabled. The Drawing flag keeps grid edits made by Draw from feeding back
 * into that rescan.
 */
using System;
using System.Collections.Generic;
using System.Drawing;
using System.IO;
using System.Linq;
using System.Windows.Forms;

using Ralvero.Common;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Controls;
using EvlaTix.KMLib.Forms;
using EvlaTix.KMLib.Km3D;
using EvlaTix.ViewerPluginBase;
using GalleVio;
using GalleVio.Enums;
using GalleVio.SqlServerModel;

namespace EvlaTix.Parts3DDatabase.Forms
{
    public partial class DownloadForm : KmDialogBase
    {
        /// <summary>
        /// Destパーツ番号
        /// </summary>
        private string DestPartsNum { get; set; } = "";

        /// <summary>
        /// 表示データリスト
        /// </summary>
        public List<Parts3DData> DisplayDataList { get; set; } = new List<Parts3DData>();

        /// <summary>
        /// パーツ番号絞り込み条件
        /// </summary>
        private CheckedTreeViewFilterConfig PartsNumFilterConfig { get; } = new CheckedTreeViewFilterConfig() { Use = true };

        /// <summary>
        /// パーツ番号リスト
        /// </summary>
        public List<PartsNums> PartsNumList { get; set; } = new List<PartsNums>();
        /// <summary>
        /// 描画中
        /// </summary>
        bool Drawing { get; set; }

        /// <summary>
        /// 選択済ダウンロードデータリスト
        /// </summary>
        public List<Parts3DData> SelectedDlDataList { get; set; } = new List<Parts3DData>();

        /// <summary>
        /// 選択したパーツ番号
        /// </summary>
        public PartsNums SelectedPartsNum { get; set; } = new PartsNums();

        /// <summary>
        /// パーツ番号選択を有効にするか
        /// </summary>
        public bool EnabledPartsNumSelect { get; set; } = true;

        public DownloadForm()
        {
            InitializeComponent();
            ControlMixIn.ChangeFont(this);
            Gui.Init(this);

            // Designer texts are replaced with localized strings numbered 11 to 19; numbers 1 to
            // 10 are used by the messages and progress captions below.
            btnClose.Text = ResStr(11);
            btnDl.Text = ResStr(12);
            btnSelect.Text = ResStr(13);
            label1.Text = ResStr(14);
            caption1.Text = ResStr(15);
            clmIsDl.HeaderText = ResStr(16);
            clmTag.HeaderText = ResStr(17);
            clmFileName.HeaderText = ResStr(18);
            Text = ResStr(19);
        }

        private static string ResStr(int no)
        {
            // Strings are looked up by this form's name plus a number, so each number must exist
            // for DownloadForm.
            return ViewerPlugin.ResStr.Get(nameof(DownloadForm), no);
        }

        private void btnClose_Click(object sender, EventArgs e)
        {
            // With nothing ticked the form closes at once; otherwise the Yes/No prompt must be
            // confirmed.
            if (SelectedDlDataList.Count > 0 && MsgBox.Show(ResStr(1), ResStr(2), MsgBoxButtons.YesNo).IsNotOk())
                return;

            Close();
        }

        private void btnDl_Click(object sender, EventArgs e)
        {
            if (SelectedDlDataList.Count <= 0)
            {
                MsgBox.Show(ResStr(3), ResStr(4));
                return;
            }

            string folder = Utils.SelectFolder2(this, Program.Viewer.DocPath);
            // A null or empty folder ends the download with nothing written.
            if (folder.IsNullOrEmpty())
                return;

            //既にあれば確認
            if (Directory.GetFiles(folder).Any(x => SelectedDlDataList.Any(y => Path.GetFileName(y.FilePath).EqualsIgnoreCase(Path.GetFileName(x)))))
                if (MsgBox.Show(ResStr(5), ResStr(6), MsgBoxButtons.YesNo).IsNotOk())
                    return;

            try
            {
                Skin.Progress(ResStr(7), () =>
                {
                    // One service call fetches all selected paths for the chosen part; each result
                    // is saved under its bare file name, so any folders in its path are dropped.
                    foreach (var r in Program.Viewer.Service.Download3DDataFiles(SelectedPartsNum.PartsNum, SelectedDlDataList.Select(x => x.FilePath).ToList()))
                    {
                        // WriteAllBytes replaces a same-named file, which the case-insensitive
                        // name check above warns about, e.g. a.STEP selected while A.step exists.
                        File.WriteAllBytes(Path.Combine(folder, Path.GetFileName(r.Path)), r.Values);
                    }
                });

                Toast.Show(Program.Viewer.MainForm, ResStr(8));

                // On success the dialog result becomes OK; after an exception it stays unset and
                // the form remains open.
                DialogResult = DialogResult.OK;
                
            }catch(Exception err)
            {
                // The error is logged, then its message is placed into the localized error text.
                Program.SetErr(err);
                Program.ShowErrMsgBox(string.Format(ResStr(9), err.Message));

            }
        }

        private void btnSelect_Click(object sender, EventArgs e)
        {
            var form = new KmListSelectForm<PartsNums>()
            {
                MultiSelect = false,
                CanEmptySelection = false,
            };
            // The filter from the previous opening is restored, and it is copied back below even
            // when the user cancels, so it persists between openings.
            form.SetFilter(PartsNumFilterConfig);
            form.Values = PartsNumList;
            // A part is preselected only once one has been chosen.
            if (SelectedPartsNum.PartsNum.IsNullOrEmpty().Not())
                form.SelectedValue = SelectedPartsNum;
            form.Size = new Size(400, 600);
            form.SortOrder = SortOrder.Ascending;

            var isOk = form.ShowDialogAndDispose(this).IsOk();
            if (isOk)
                SelectedPartsNum = form.SelectedValue;

            PartsNumFilterConfig.CopyFrom(form.GetFilter());

            if (isOk.Not())
                return;

            Skin.Progress(ResStr(10), () =>
            {
                return DisplayDataList = Program.Viewer.Service.Get3DPartsDataListWithAttribute(SelectedPartsNum.PartsNum, SelectedPartsNum.DataAttributeList);
            });

            editor.Update(false);
        }

        private void dgvDataList_CellValueChanged(object sender, DataGridViewCellEventArgs e)
        {
            // Ignores the changes Draw makes itself while resetting the check boxes.
            if (Drawing)
                return;

            //ダウンロード以外のセル
            if (e.RowIndex < 0 || e.ColumnIndex != clmIsDl.Index)
                return;

            // The list is rebuilt from every row, not just the changed cell; Draw gives each check
            // cell a false value, so the cast finds a bool in every row.
            SelectedDlDataList.Clear();
            for(int i = 0; i < dgvDataList.RowCount; i++)
            {
                if ((bool)dgvDataList[clmIsDl, i].Value)
                    SelectedDlDataList.Add(dgvDataList.Rows[i].TagOrDefault<Parts3DData>());
            }

            // The part number has not changed, so Draw skips the rebuild and only its finally
            // block runs, enabling btnDl when at least one row is ticked.
            Draw();
        }

        private void DownloadForm_Load(object sender, EventArgs e)
        {
            txtSelectPartsNum.ForeColor = Gui.TextColor;
            editor.Update(false);
        }

        private void Draw()
        {
            if (Drawing)
                return;
            // Setting the flag before any grid edit makes the cell-change handler return early
            // during the rebuild.
            Drawing = true;

            try
            {
                // The grid is rebuilt only when the part number differs from the one last drawn,
                // so ticks survive other redraws; after part X is drawn, DestPartsNum is X and
                // later calls return here.
                if (DestPartsNum == SelectedPartsNum.PartsNum)
                    return;

                SelectedDlDataList.Clear();
                dgvDataList.Rows.Clear();
                dgvDataList.RowCount = DisplayDataList.Count;
                for (int i = 0; i < DisplayDataList.Count; i++)
                {
                    var r = DisplayDataList[i];

                    dgvDataList.Rows[i].Tag = r;
                    dgvDataList[clmIsDl, i].AsCheck().Value = false;
                    dgvDataList[clmTag, i].Value = Parts3DDataTagTypeMixin.Name(r.NumTag);
                    dgvDataList[clmFileName, i].Value = r.FilePath;

                    //取得不可なら取得不可色にする
                    if (Parts3DInfo.CanDownload(r.FilePath).Not())
                    {
                        // Rows whose file cannot be downloaded become read-only and grey, so their
                        // box stays false and they never enter SelectedDlDataList.
                        dgvDataList.Rows[i].ReadOnly = true;
                        dgvDataList.Rows[i].DefaultCellStyle.ForeColor = Color.DimGray;
                        dgvDataList.Rows[i].DefaultCellStyle.SelectionForeColor = Color.DimGray;
                    }
                }

                DestPartsNum = SelectedPartsNum.PartsNum;
            }
            finally
            {
                // The finally block also runs after the early return, keeping button states
                // current on every call.
                btnSelect.Visible = EnabledPartsNumSelect;
                btnDl.Enabled = SelectedDlDataList.Any();
                Drawing = false;
            }
        }

        /// <summary>
        /// Loading the form and choosing a part both call editor.Update(false); this handler copies
        /// the part number into the read-only box and redraws.
        /// </summary>
        private void editor_ConfigToCtl(object sender, EventArgs e)
        {
            txtSelectPartsNum.Text = SelectedPartsNum.PartsNum;
            Draw();
        }

        private void editor_CtlToConfig(object sender, EventArgs e)
        {
        }
    }
}
