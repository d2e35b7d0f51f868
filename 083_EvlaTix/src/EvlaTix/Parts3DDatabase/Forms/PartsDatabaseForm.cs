/*
 * Lets the user browse part numbers, list the 3D data files registered under the selected one,
 * preview a file in the Eyeshot viewport, and upload, edit, delete, download, bulk-register or
 * export that data through Program.Viewer.Service. UpdatePartsNumList loads the part numbers,
 * attributes and materials, and DrawPartsList turns them into the left-hand grid grouped by
 * attribute. Picking a part row sets SelectedPartsNumData and calls Draw, which refreshes the
 * labels, refetches the file list in DrawDataList and calls Draw3DPreview, which downloads a file
 * once and caches it in PreviewFileList. The Drawing flag keeps Draw from re-entering itself when
 * rewriting grid rows raises SelectionChanged.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Drawing;
using System.Linq;
using System.Threading.Tasks;
using System.Windows.Forms;

using Ionic.Zip;

using devDept.Eyeshot;
using devDept.Graphics;

using GalleVio;
using GalleVio.AzureDb.SearchConditions;
using GalleVio.Enums;
using GalleVio.ServiceArgses;
using GalleVio.SqlServerModel;

using Ralvero.Common;
using Ralvero.Common.Data;
using Ralvero.Common.UI;

using EvlaTix.KMLib;
using EvlaTix.KMLib.Controls;
using EvlaTix.KMLib.Forms;
using EvlaTix.KMLib.Km3D;
using EvlaTix.KMLib.Plugin;
using EvlaTix.ViewerPluginBase;

using EvlaTix.Parts3DDatabase.Forms;

#pragma warning disable IDE0011

namespace EvlaTix.Parts3DDatabase.Forms
{
    public partial class PartsDatabaseForm : MdiChildFormBase
    {
        /// <summary>
        /// Creates the collections before any handler runs, hides the viewport's origin symbol and
        /// grid, and replaces the designer captions with resource strings looked up by number.
        /// </summary>
        public PartsDatabaseForm()
        {
            InitializeComponent();

            ControlMixIn.ChangeFont(this);
            KMLib.Controls.Gui.Init(this);

            // These must exist before Load, because Load calls DrawPartsList before
            // UpdatePartsNumList has replaced AllNumList; with the empty list the first pass
            // produces zero rows.
            AllNumList = new List<PartsNums>();
            Datas = new List<Parts3DData>();
            Parts3DDataList = new Dictionary<string, List<Parts3DData>>();

            vpl3.OriginSymbol.Visible = false;
            vpl3.Grid.Visible = false;

            btnDelete.Text = ResStr(12);
            toolTip.SetToolTip(btnDelete, ResStr(13));
            btnEdit.Text = ResStr(14);
            toolTip.SetToolTip(btnEdit, ResStr(15));
            btnDownload.Text = ResStr(16);
            toolTip.SetToolTip(btnDownload, ResStr(17));
            btnUp.Text = ResStr(18);
            toolTip.SetToolTip(btnUp, ResStr(19));

            label2.Text = ResStr(20);
            label1.Text = ResStr(21);

            toolTip.SetToolTip(txtFilter, ResStr(22));
            clmTag.HeaderText = ResStr(23);
            clmName.HeaderText = ResStr(24);
            clmMcTags.HeaderText = ResStr(25);

            ConfigTitle = ResStr(26);
            Text = ResStr(27);
            btnExcel.Text = ResStr(28);
            clmProcess.HeaderText = ResStr(39);
            btnProcessEnd.Text = ResStr(40);
            toolTip.SetToolTip(btnProcessEnd, ResStr(40));
            btnProcessStart.Text = ResStr(41);
            toolTip.SetToolTip(btnProcessStart, ResStr(41));

            btnBulkRegistration.Text = ResStr(42);

            tsmiProcessStart.Text = ResStr(43);
            tsmiProcessEnd.Text = ResStr(44);
            btnEditPartsInfo.Text = ResStr(57);
            label6.Text = ResStr(58);
            label4.Text = ResStr(59);
            btnPartsInfoImport.Text = ResStr(60);
            // Stays hidden until DrawDataList finds a selected part number that has no files.
            lblNoData.Visible = false;
        }

        public override string MenuId => ViewerPlugin.MenuId;
        /// <summary>
        /// Replaced wholesale by UpdatePartsNumList and kept sorted by PartsNum with ordinal
        /// comparison.
        /// </summary>
        private List<PartsNums> AllNumList { get; set; }
        private List<Parts3DData> Datas { get; }
        /// <summary>
        /// Set for the whole run of Draw, so a nested Draw triggered by a SelectionChanged event
        /// raised while rows are rewritten returns at once.
        /// </summary>
        private bool Drawing { get; set; }
        /// <summary>
        /// Sorted file lists keyed by part number; DrawDataList overwrites the entry on every call
        /// and btnDownload_Click copies it.
        /// </summary>
        private Dictionary<string, List<Parts3DData>> Parts3DDataList { get; }
        /// <summary>
        /// Handle to the marquee progress window from Draw3DPreview; it is cancelled when a new
        /// preview starts, when a download throws, and when the viewport raises WorkCompleted or
        /// WorkFailed.
        /// </summary>
        private AsyncWork ProgressAsync { get; set; }

        #region ファイルプレビュー用

        /// <summary>
        /// Pairs a part number with a file path; as a struct it gets field-by-field value equality,
        /// so two keys with the same pair find the same PreviewFileList entry.
        /// </summary>
        private struct PartsFilePairKey
        {
            public string PartsNum { get; }
            public string FileName { get; }
            public PartsFilePairKey(string partsNum, string fileName)
            {
                FileName = fileName;
                PartsNum = partsNum;
            }
        }

        /// <summary>
        /// Null means no file is selected, and Draw then hides the preview panel.
        /// </summary>
        private PartsFilePairKey? SelectedFileName { get; set; } = null;

        /// <summary>
        /// Downloaded entity sources, added once per key by Draw3DPreview and disposed in
        /// PartsDatabaseForm_FormClosed.
        /// </summary>
        private Dictionary<PartsFilePairKey, Parts3DEntitySource> PreviewFileList { get; } =
            new Dictionary<PartsFilePairKey, Parts3DEntitySource>();

        #endregion ファイルプレビュー用

        /// <summary>
        /// Null until a part row is picked; ReselectPartsNum sets it back to null when the part is
        /// no longer in the filtered list.
        /// </summary>
        private PartsNums SelectedPartsNumData { get; set; } = null;

        /// <summary>
        /// The empty string stands for "no part selected", and callers test it with IsNullOrEmpty.
        /// </summary>
        private string SelectedPartsNum => SelectedPartsNumData?.PartsNum ?? "";

        #region フィルター

        private string FilterStr { get; set; } = "";

        /// <summary>
        /// Matching strips every character that is not an ASCII letter or digit from both sides and
        /// compares upper-cased substrings. For example, filter "ab-12" becomes "AB12" and part
        /// "xab-12-3" becomes "XAB123", which contains it. A filter of only punctuation reduces to
        /// "" and matches every part.
        /// </summary>
        private IEnumerable<PartsNums> FilteredNumList
        {
            get
            {
                if (FilterStr.IsNullOrEmpty())
                {
                    return AllNumList;
                }

                string filterStrRep = FilterStr.ReplaceByRegex("[^A-Za-z\\d]", "");
                return AllNumList.Where(x => x.PartsNum.ReplaceByRegex("[^A-Za-z\\d]", "").ToUpper().Contains(filterStrRep.ToUpper()))
                                 .Select(x => x);
            }
        }

        private Dictionary<string, List<PartsNums>> GroupFilteredNumList
        {
            get
            {
                Dictionary<string, List<PartsNums>> dic = new Dictionary<string, List<PartsNums>>();

                foreach (PartsNums item in FilteredNumList)
                {
                    // Own-company part numbers go under the empty key, which gets no header row;
                    // the rest are grouped by attribute name, with a resource string standing in
                    // when the name is empty.
                    string key = item.MyPartsNum ? "" : item.AttName.IsNullOrEmpty() ? ResStr(46) : item.AttName;
                    if (!dic.ContainsKey(key))
                    {
                        dic.Add(key, new List<PartsNums>());
                    }
                    dic[key].Add(item);
                }
                return dic;
            }
        }

        #endregion フィルター

        #region 表示

        /// <summary>
        /// A pseudo-attribute with ID 0 and IsMyAttribute set, built anew on each read;
        /// UpdatePartsNumList puts it first in AllAttributeList so it can be chosen in bulk
        /// registration.
        /// </summary>
        private DataAttributeInfo MyCompanyDataInfo =>
            new DataAttributeInfo()
            {
                Name = ResStr(50),
                CreateCompany = "",
                CreateAddress = "",
                CreateUser = "",
                ID = 0,
                IsMyAttribute = true
            };

        /// <summary>
        /// Null until UpdatePartsNumList has run once.
        /// </summary>
        private List<DataAttributeInfo> AllAttributeList { get; set; }

        /// <summary>
        /// Flow: pick a folder, stop if it holds no files, choose an attribute, confirm the file
        /// count, then run the registration and finish by redrawing, reporting the successes and
        /// offering an Excel report of the results.
        /// </summary>
        private void btnBulkRegistration_Click(object sender, EventArgs e)
        {
            string dir = Utils.SelectFolder2(this, "");
            if (dir.IsNullOrWhiteSpace())
            {
                return;
            }

            BulkRegisterService service = new BulkRegisterService(dir);
            // Stopping here also keeps FilesCount above zero for the percentage division below.
            if (service.FilesCount < 1)
            {
                _ = MsgBox.Show(ResStr(30).FormatStr(), ResStr(31));
                return;
            }

            KmSelectForm<DataAttributeInfo> attForm = new KmSelectForm<DataAttributeInfo>();
            attForm.SetItems(AllAttributeList, x => x.Name);
            attForm.Message = ResStr(49);

            if (attForm.ShowDialogAndDispose().IsNotOk())
            {
                return;
            }
            DataAttributeInfo selectAtt = attForm.SelectedValue;

            if (MsgBox.Show(ResStr(32).FormatStr(service.FilesCount), ResStr(33), MsgBoxButtons.OKCancel).IsCancel())
            {
                return;
            }
            List<BulkRegisterResultCollection> results = new List<BulkRegisterResultCollection>();

            Skin.CancelableProgress(ResStr(34), args =>
            {
                args.BarStyle = ProgressFormBarStyle.Blocks;

                string message = ResStr(34);
                // The worker assigns the captured results list only when Register returns; the
                // polling loop ends after that.
                Task task = Task.Run(() => results = service.Register(selectAtt));
                while (!task.IsCompleted)
                {
                    // Cancelling only sets a flag on the service, and the loop keeps polling until
                    // Register returns, so whatever was registered up to that point is still
                    // reported.
                    if (args.CancellationPending)
                    {
                        message = ResStr(45);
                        service.CancelRequest = true;
                    }
                    args.Message = $"{message} {service.FinishedFilesCount} / {service.FilesCount}";
                    // Example: 3 of 12 files finished gives 3 / 12 * 100 = 25.
                    args.Value = (double)service.FinishedFilesCount / service.FilesCount * 100.0;
                    System.Threading.Thread.Sleep(100);
                }
            });

            Draw();

            // Counts the result collections that have at least one success.
            _ = MsgBox.Show(ResStr(35).FormatStr(results.Count(x => x.HasSuccess)), ResStr(36));
            WriteToBulkRegistrationExcel(results);
        }

        private void btnDelete_Click(object sender, EventArgs e)
        {
            if (dgvDataList.SelectedRows.Count <= 0)
            {
                return;
            }

            // DrawDataList stores each row's Parts3DData in its Tag.
            Parts3DData data = dgvDataList.SelectedRows[0].TagOrDefault<Parts3DData>();

            if (MsgBox.Show(ResStr(8).FormatStr(data.FilePath), ResStr(9), MsgBoxButtons.OKCancel).IsNotOk())
            {
                return;
            }

            // After the delete, the file key is cleared so the preview hides, and Draw refetches
            // the list from the service.
            Skin.Progress(ResStr(10), () =>
                Program.Viewer.Service.DeleteParts3DData(
                    new List<Parts3DData>() { data }));

            SelectedFileName = null;
            Draw();
        }

        /// <summary>
        /// Opens DownloadForm with every part number but with part selection locked, and when a
        /// part is selected passes a copy of its cached file list.
        /// </summary>
        private void btnDownload_Click(object sender, EventArgs e)
        {
            // With no rows Any is false, so the error also appears when nothing is listed; the
            // message names Parts3DInfo.WorkExt.
            if (!dgvDataList.Rows.ToList().Any(x => Parts3DInfo.CanDownload((x.Tag as Parts3DData).FilePath)))
            {
                Program.ShowErrMsgBox(ResStr(61).FormatStr(Parts3DInfo.WorkExt));
                return;
            }

            DownloadForm form = new DownloadForm()
            {
                PartsNumList = AllNumList.ToList(),
                EnabledPartsNumSelect = false,
            };
            if (!SelectedPartsNum.IsNullOrEmpty())
            {
                form.SelectedPartsNum = SelectedPartsNumData;
                // The entry was written by DrawDataList during the Draw that followed the part
                // selection.
                form.DisplayDataList = new List<Parts3DData>(Parts3DDataList[SelectedPartsNum]);
            }

            _ = form.ShowDialogAndDispose();
        }

        /// <summary>
        /// Opens UploadForm in edit mode, filled from the selected row's file, tags and process,
        /// then sends the edited record; a file path is passed only when the form reports the file
        /// changed.
        /// </summary>
        private void btnEdit_Click(object sender, System.EventArgs e)
        {
            if (dgvDataList.SelectedRows.Count <= 0)
            {
                return;
            }

            Parts3DData editBaseData = dgvDataList.SelectedRows[0].Tag as Parts3DData;

            UploadForm uploadForm = CreateUploadForm();
            uploadForm.IsEditMode = true;
            uploadForm.UploadFile = editBaseData.FilePath;
            uploadForm.SelectedPartsNums = new List<PartsNums>() { SelectedPartsNumData };
            uploadForm.SelectedMcIds = new List<string>(editBaseData.GetMachineTagList());
            uploadForm.SelectedProcessName = editBaseData.ProcessTag;
            uploadForm.FileTag = editBaseData.NumTag;

            DialogResult r = uploadForm.ShowDialogAndDispose();
            Parts3DData editData = uploadForm.Upload3DDatas.First();
            // The edited record keeps the row's No.
            editData.No = editBaseData.No;

            if (r.IsNotOk())
            {
                return;
            }
            ////更新前提として、機器タグは一つ

            List<string> mcTagList = editData.MachineTagList;

            // Example: tags ["M1", "M2"] become ["M1"].
            if (mcTagList.Count >= 2)
            {
                editData.MachineTagList = new List<string> { mcTagList.FirstOrDefault() };
            }

            Skin.Progress(ResStr(11), () =>
                Program.Viewer.Service.EditParts3DDatas(
                    editData, uploadForm.FileChanged ? uploadForm.UploadFile : null));

            Draw();
        }

        /// <summary>
        /// Shows the edit dialog with the material list; on OK sends the new name and material for
        /// this part number, reloads the part list and reselects so the labels show the new values.
        /// </summary>
        private void btnEditPartsInfo_Click(object sender, EventArgs e)
        {
            (bool isOk, PartsNums editedInfo) = PartsInfoEditForm.Show(this, SelectedPartsNumData, WorkMaterials);

            if (!isOk)
            {
                return;
            }

            UpdatePartsNumInfoArgs args = new UpdatePartsNumInfoArgs()
            {
                TargetNums = editedInfo,
                PartsName = editedInfo.PartsName,
                Material = editedInfo.PartsMaterial
            };

            Skin.Progress(ResStr(51), () =>
                Program.Viewer.Service.UpdatePartsNumInfo(new List<UpdatePartsNumInfoArgs>() { args }));

            UpdatePartsNumList();
            ReselectPartsNum();
        }

        /// <summary>
        /// Path of the last imported workbook, offered as the start location next time; it is set
        /// only after a successful import.
        /// </summary>
        private string DestImportPath { get; set; } = "";
        private List<WorkMaterial> WorkMaterials { get; set; } = new List<WorkMaterial>();

        /// <summary>
        /// Child controls stay disabled until the finally block. Two awaited background steps run:
        /// the Excel file is parsed against AllNumList into update arguments, then those arguments
        /// are sent to the service. An empty parse result shows a message and stops, and any
        /// exception is shown in an error box.
        /// </summary>
        private async void btnPartsInfoImport_Click(object sender, System.EventArgs e)
        {
            try {
                SetChildControlsEnabled(false);
                // Despite its name, this holds the selected .xlsx file path.
                string dir = Utils.SelectReadFile(this, "xlsx", DestImportPath, true);
                if (dir.IsNullOrEmpty())
                {
                    return;
                }

                List<UpdatePartsNumInfoArgs> updateList = await Skin.Async(() => 
                    Skin.Progress(ResStr(52), () => 
                        PartsInfoExcelSeq.ImportExcel(dir, AllNumList)));

                if (updateList.IsNullOrEmpty())
                {
                    MsgBox.Show(ResStr(53));
                    return;
                }

                await Skin.Async(delegate
                {
                    Skin.Progress(ResStr(54), () =>
                        Program.Viewer.Service.UpdatePartsNumInfo(updateList));
                });
                MsgBox.Show(ResStr(55));

                DestImportPath = dir;
                UpdatePartsNumList();
                ReselectPartsNum();
            } catch (Exception ex) {
                Program.ShowErrMsgBox(ex);
            } finally {
                SetChildControlsEnabled(true);
            }
        }

        private void btnProcessEnd_Click(object sender, EventArgs e)
        {
            ShowProcessEnd();
        }

        private void btnProcessStart_Click(object sender, EventArgs e)
        {
            ShowProcessStart();
        }

        /// <summary>
        /// Preselects the current part number, if any, in the upload dialog; an OK with an empty
        /// list returns without calling the service.
        /// </summary>
        private void btnUp_Click(object sender, EventArgs e)
        {
            UploadForm uploadForm = CreateUploadForm();
            if (!SelectedPartsNum.IsNullOrEmpty())
            {
                uploadForm.SelectedPartsNums.Add(SelectedPartsNumData);
            }

            if (uploadForm.ShowDialogAndDispose().IsNotOk())
            {
                return;
            }

            List<Parts3DData> uploadData = uploadForm.Upload3DDatas;

            if (uploadData.Count <= 0)
            {
                return;
            }

            try
            {
                Skin.Progress(ResStr(1), () =>
                    Program.Viewer.Service.AddParts3DDatas(uploadData, uploadForm.UploadFile));

                Draw();
                ToastShow(ResStr(2));
            }
            catch (Exception ex)
            {
                // The error is logged, then shown with its message inserted into a resource
                // string.
                Program.SetErr(ex);
                Program.ShowErrMsgBox(ResStr(3).FormatStr(ex.Message));
            }
        }

        private void buttonExcel_Click(object sender, EventArgs e)
        {
            WriteToExcel();
        }

        private void chkClipEnabled_CheckedChanged(object sender, EventArgs e)
        {
            SetClipEnabled();
        }

        private void cmsCell_Opened(object sender, EventArgs e)
        {
        }

        /// <summary>
        /// Hands the form the lazily loaded machine list and the current AllNumList reference; the
        /// first call runs the DbManager machine query.
        /// </summary>
        private UploadForm CreateUploadForm()
        {
            return new UploadForm()
            {
                CurrentMcList = _allMcs.Value,
                AllNumList = AllNumList
            };
        }

        /// <summary>
        /// An empty selection only clears the file key and does not redraw; a row without a
        /// Parts3DData tag is ignored; otherwise the part and file pair becomes the preview key.
        /// </summary>
        private void dgvDataList_SelectionChanged(object sender, EventArgs e)
        {
            if (dgvDataList.SelectedRows.Count <= 0)
            {
                SelectedFileName = null;
                return;
            }

            Parts3DData data = dgvDataList.SelectedRows[0].TagOrDefault<Parts3DData>();

            if (data == null)
            {
                return;
            }

            SelectedFileName = new PartsFilePairKey(data.PartsNum, data.FilePath);

            //ダブルバッファの削除対策
            if (!data.FilePath.IsNullOrEmpty() && Parts3DInfo.IsStepFile(data.FilePath))
            {
                // The form is repainted synchronously before Draw begins loading the STEP preview.
                Refresh();
            }

            Draw();
        }

        /// <summary>
        /// Group header rows carry a null Tag and are ignored, so clicking one keeps the previous
        /// part. Picking the same object again does nothing; otherwise the file key is cleared and
        /// Draw runs.
        /// </summary>
        private void dgvPartsNames_SelectionChanged(object sender, EventArgs e)
        {
            if (dgvPartsNames.SelectedCells.Count < 1)
            {
                return;
            }
            if (dgvPartsNames.SelectedCells[0].RowIndex < 0)
            {
                return;
            }
            PartsNums nums = dgvPartsNames.Rows[dgvPartsNames.SelectedCells[0].RowIndex].TagOrDefault<PartsNums>();

            if (nums == null)
            {
                return;
            }

            PartsNums partsNumData = nums;
            if (partsNumData == SelectedPartsNumData)
            {
                return;
            }

            SelectedPartsNumData = partsNumData;
            SelectedFileName = null;
            Draw();
        }

        /// <summary>
        /// Central refresh. The order is: labels, edit buttons, the file list, the process buttons,
        /// then the preview. Errors are shown in a box rather than thrown, and the re-entrancy flag
        /// is reset in finally.
        /// </summary>
        private void Draw()
        {
            if (Drawing)
            {
                return;
            }

            Drawing = true;
            try
            {
                pnlPartsInfo.BackColor = Gui.DarkBackColor;
                pnl3DPreview.Visible = SelectedFileName.HasValue;

                lblPartsNum.Text = SelectedPartsNum;         

                lblMate.Text = SelectedPartsNumData?.PartsMaterial ?? "";
                lblPartsName.Text = SelectedPartsNumData?.PartsName ?? "";

                btnEditPartsInfo.Visible = !SelectedPartsNum.IsNullOrEmpty();

                // Read before DrawDataList runs, so it reflects the row selection as it was when
                // Draw started.
                bool enableChangeData = dgvDataList.SelectedRows.Count > 0;
                btnDelete.Enabled = enableChangeData;
                btnEdit.Enabled = enableChangeData;

                DrawDataList();

                btnProcessEnd.Enabled = !SelectedPartsNum.IsNullOrEmpty();
                btnProcessStart.Enabled = !SelectedPartsNum.IsNullOrEmpty();

                Draw3DPreview();
            }
            catch (Exception ex)
            {
                Program.ShowErrMsgBox(ex);
            }
            finally
            {
                Drawing = false;
            }
        }

        /// <summary>
        /// Invalid file types clear the viewport. Otherwise the method downloads the file the first
        /// time the key is seen, converts it to an entity source in a temp path and caches it. OBJ
        /// files are drawn with their material and texture streams and other types by file type.
        /// The progress window is closed by the viewport's completion handlers, or here when the
        /// download fails, in which case the exception goes on to Draw's catch.
        /// </summary>
        private void Draw3DPreview()
        {
            if (SelectedFileName == null)
            {
                return;
            }

            if (!Parts3D.IsValidFile(SelectedFileName.Value.FileName))
            {
                vpl3.ClearDrawData();
                return;
            }

            // Closes any progress window left by an earlier preview before showing a new topmost
            // borderless one.
            ProgressAsync?.Cancel();

            ProgressAsync = ProgressForm.ShowAsync(frm =>
            {
                frm.Message = ResStr(4);
                frm.TopMost = true;
                frm.ChangeToBorderlessStyle();
                frm.BarStyle = ProgressFormBarStyle.Marquee;
            });

            try
            {
                if (!PreviewFileList.ContainsKey(SelectedFileName.Value))
                {
                    List<ServerFileReadData2> newData = Program.Viewer.Service.Download3DDataFiles(SelectedFileName.Value.PartsNum, new List<string>() { SelectedFileName.Value.FileName });
                    // Only one file name is requested, so only the first result is used.
                    ServerFileReadData2 file = newData[0];

                    string tempPath = Parts3D.Temp3DFilePath(file.File.Extension).FullName;

                    Parts3DEntitySource src = Parts3DInfo.FileToEntitySource(file, tempPath);

                    PreviewFileList.Add(SelectedFileName.Value, src);
                }
            }
            catch
            {
                ProgressAsync?.Cancel();
                throw;
            }

            Parts3DEntitySource source = PreviewFileList[SelectedFileName.Value];

            //テクスチャー付きの場合
            if (source.FileType == FileType.Obj)
            {
                vpl3.Draw3DObjFileWithTexture(source.ObjStream, source.MaterialStream, source.TextureStreams);
            }
            else
            {
                vpl3.Draw3DFile(source.ObjStream, source.FileType);
            }

            // Reset on every preview; when the box was checked, unchecking it raises
            // CheckedChanged, which turns clipping off through SetClipEnabled.
            chkClipEnabled.Checked = false;
        }
        #endregion

        #region グリッドビュー

        /// <summary>
        /// Does nothing without a part number, leaving the previous rows in place; otherwise
        /// refetches the part's files from the service on every call, even when Draw came from a
        /// file selection.
        /// </summary>
        private void DrawDataList()
        {
            if (SelectedPartsNum.IsNullOrEmpty())
            {
                return;
            }

            Skin.Progress(ResStr(5), () =>
            {
                Parts3DDataList[SelectedPartsNum] = 
                    Program.Viewer.Service.Get3DPartsDataListWithAttribute(SelectedPartsNum, SelectedPartsNumData.DataAttributeList);

                Parts3DDataList[SelectedPartsNum].Sort();
            });

            List<Parts3DData> dataList = Parts3DDataList[SelectedPartsNum];

            bool hasData = dataList.Count > 0;
            // Rows are rebuilt only when the count changes or the first row belongs to another
            // part. Example: part A with 3 files, select row 2, Draw runs again with 3 rows of A,
            // so RowCount and the selection are left alone and the preview continues.
            bool renewRow = dgvDataList.RowCount != dataList.Count;

            // The first row's Tag still holds data from the previous fill.
            string savePartsNum = dgvDataList.Rows.Count > 0 ? (dgvDataList.Rows[0].Tag as Parts3DData).PartsNum : "";

            if (savePartsNum != SelectedPartsNum)
            {
                renewRow = true;
            }

            if (renewRow)
            {
                dgvDataList.RowCount = dataList.Count;
            }

            for (int i = 0; i < dataList.Count; i++)
            {
                Parts3DData data = dataList[i];
                dgvDataList["clmTag", i].AsText().Value = Parts3DDataTagTypeMixin.Name(data.NumTag);
                dgvDataList["clmName", i].AsText().Value = data.FilePath;

                string mcTag = data.GetMachineTagList().FirstOrDefault();

                string mcName = "";

                if (!mcTag.IsNullOrEmpty())
                {
                    // The machine name comes from the first machine tag; an id not found in the
                    // machine list shows as empty.
                    mcName = _allMcs.Value.FirstOrDefault(y => y.McId == mcTag)?.Name ?? "";
                }

                dgvDataList["clmMcTags", i].AsText().Value = mcName;
                dgvDataList[clmProcess, i].AsText().Value = data.ProcessTag ?? "";

                dgvDataList.Rows[i].Tag = data;
            }

            if (renewRow)
            {
                dgvDataList.ClearSelection();
            }
            dgvDataList.ResizeAutoHeight();

            lblNoData.Visible = !hasData;
        }
        #endregion

        #region ツリー
        /// <summary>
        /// Builds one header row for each non-empty group key plus one row for each part. Example:
        /// 2 own-company parts under "" and 3 parts under group "X" give 1 + 5 = 6 rows. Headers
        /// get a background blended 20% toward white, no Tag and no context menu; part rows get
        /// their PartsNums Tag and the cmsCell menu.
        /// </summary>
        private void DrawPartsList()
        {
            Dictionary<string, List<PartsNums>> groupedFilteredNumList = GroupFilteredNumList;

            int filteredNumNameCount = groupedFilteredNumList.Sum(x => x.Value.Count);

            dgvPartsNames.RowCount = Math.Max(groupedFilteredNumList.Count(x => !x.Key.IsNullOrEmpty()) + filteredNumNameCount, 0);

            int i = 0;

            foreach (string key in groupedFilteredNumList.Keys.OrderBy().ToList())
            {
                if (!key.IsNullOrEmpty())
                {
                    dgvPartsNames["clmPartsName", i].AsText().Value = key;

                    dgvPartsNames["clmPartsName", i].Style.Alignment = DataGridViewContentAlignment.MiddleLeft;
                    dgvPartsNames["clmPartsName", i].Style.SetBackColors(ColorMixIn.Blend(dgvPartsNames.DefaultCellStyle.BackColor, Color.White, 0.2));

                    dgvPartsNames.Rows[i].Tag = null;
                    dgvPartsNames.Rows[i].ContextMenuStrip = null;

                    i++;
                }

                foreach (PartsNums item in groupedFilteredNumList[key])
                {
                    dgvPartsNames["clmPartsName", i].AsText().Value = ResStr(47).FormatStr(item.PartsNum);

                    dgvPartsNames["clmPartsName", i].Style.Alignment = DataGridViewContentAlignment.MiddleLeft;

                    dgvPartsNames.Rows[i].ContextMenuStrip = cmsCell;

                    dgvPartsNames.Rows[i].Tag = item;
                    dgvPartsNames["clmPartsName", i].Style.SetBackColors(Color.Empty);

                    i++;
                }
            }

            ResizeDgv();
        }

        /// <summary>
        /// Clears the three labels before the part list is reloaded.
        /// </summary>
        private void Init()
        {
            lblPartsNum.Text = "";
            lblPartsName.Text = "";
            lblMate.Text = "";
            UpdatePartsNumList();
        }

        /// <summary>
        /// Disposes every cached preview source when the form closes.
        /// </summary>
        private void PartsDatabaseForm_FormClosed(object sender, FormClosedEventArgs e)
        {
            foreach (Parts3DEntitySource i in PreviewFileList.Values)
            {
                i.Dispose();
            }
        }

        /// <summary>
        /// The first DrawPartsList runs on the still-empty list; Init then loads the data and posts
        /// a second DrawPartsList, and Draw with no selection only sets labels and hides the
        /// preview.
        /// </summary>
        private void PartsDatabaseForm_Load(object sender, EventArgs e)
        {
            DrawPartsList();
            Init();
            Draw();
        }

        private void pnlPartsList_Resize(object sender, EventArgs e)
        {
            ResizeDgv();
        }

        /// <summary>
        /// After a reload, swaps the stale selected object for the one with the same PartsNum
        /// (case-sensitive Equals) in FilteredNumList, or null if it is filtered out, then clears
        /// the file key and redraws.
        /// </summary>
        private void ReselectPartsNum()
        {
            if (SelectedPartsNumData == null)
            {
                return;
            }
            PartsNums befoSelectNum = SelectedPartsNumData;

            SelectedPartsNumData = FilteredNumList.FirstOrDefault(x => x.PartsNum.Equals(befoSelectNum.PartsNum));

            SelectedFileName = null;

            Draw();
        }

        /// <summary>
        /// Fits row heights to their content, then sizes the grid against the panel height.
        /// </summary>
        private void ResizeDgv()
        {
            dgvPartsNames.AutoResizeRows(DataGridViewAutoSizeRowsMode.AllCells);
            dgvPartsNames.ResizeAutoHeight(pnlPartsList.Size.Height);
        }
        #endregion

        /// <summary>
        /// Looks up a localized string by this form's name and a number.
        /// </summary>
        private static string ResStr(int no)
        {
            return ViewerPlugin.ResStr.Get(nameof(PartsDatabaseForm), no);
        }

        private void SetClipEnabled()
        {
            vpl3.ClipEnable(chkClipEnabled.Checked);
            vpl3.Refresh();
        }

        #region 工程完了、開始履歴表示

        /// <summary>
        /// Finds the part number case-insensitively. The search window defaults to the last month
        /// up to now; when machine info exists, it starts one month before the earliest UpdateDate
        /// and is limited to the distinct machine ids. The selected part number is always used as a
        /// filter.
        /// </summary>
        private void ShowProcessEnd()
        {
            PartsNums targetNums = AllNumList.FirstOrDefault(x => x.PartsNum.EqualsIgnoreCase(SelectedPartsNum));
            if (targetNums == null)
            {
                return;
            }

            ProcessEndSearchCondition searchCond = new ProcessEndSearchCondition();

            List<PartsNumMcInfo> mcInfoList = targetNums.McInfoList;

            searchCond.FromDate = DateTime.Now.AddMonths(-1);
            searchCond.ToDate = DateTime.Now;
            searchCond.SortColumn = "StartDate";

            if (mcInfoList.Count > 0)
            {
                DateTime minDate = mcInfoList.Min(x => x.UpdateDate);

                searchCond.FromDate = minDate.AddMonths(-1);

                List<string> mcIds = mcInfoList.Select(x => x.McId).Distinct().ToList();
                searchCond.SelectedMcIdList = mcIds;
                searchCond.McIdFilterEnabled = true;
            }

            searchCond.WorkPartsNoFilterEnabled = true;
            searchCond.SelectedWorkPartsNoList = new List<string>() { SelectedPartsNum };

            Program.Viewer.ShowProcessEndHistoryForm(searchCond);
        }

        /// <summary>
        /// Same search rules as ShowProcessEnd, built as a process-start condition and shown in the
        /// start-history form.
        /// </summary>
        private void ShowProcessStart()
        {
            PartsNums targetNums = AllNumList.FirstOrDefault(x => x.PartsNum.EqualsIgnoreCase(SelectedPartsNum));
            if (targetNums == null)
            {
                return;
            }

            ProcessStartSearchCondition searchCond = new ProcessStartSearchCondition();

            List<PartsNumMcInfo> mcInfoList = targetNums.McInfoList;

            searchCond.FromDate = DateTime.Now.AddMonths(-1);
            searchCond.ToDate = DateTime.Now;
            searchCond.SortColumn = "StartDate";

            if (mcInfoList.Count > 0)
            {
                DateTime minDate = mcInfoList.Min(x => x.UpdateDate);

                searchCond.FromDate = minDate.AddMonths(-1);

                List<string> mcIds = mcInfoList.Select(x => x.McId).Distinct().ToList();
                searchCond.SelectedMcIdList = mcIds;
                searchCond.McIdFilterEnabled = true;
            }

            searchCond.WorkPartsNoFilterEnabled = true;
            searchCond.SelectedWorkPartsNoList = new List<string>() { SelectedPartsNum };

            Program.Viewer.ShowProcessStartHistoryForm(searchCond);
        }
        #endregion

        private void ToastShow(string msg)
        {
            Ralvero.Common.UI.Toast.Show(this, msg);
        }

        private void tsmiProcessEnd_Click(object sender, EventArgs e)
        {
            ShowProcessEnd();
        }

        private void tsmiProcessStart_Click(object sender, EventArgs e)
        {
            ShowProcessStart();
        }

        /// <summary>
        /// SelectionChanged is detached while the rows are rewritten, so refiltering does not
        /// change the selected part, and it is reattached in finally even if DrawPartsList throws.
        /// </summary>
        private void txtFilter_TextChanged(object sender, EventArgs e)
        {
            Skin.Progress(ResStr(7), () =>
            {
                FilterStr = txtFilter.Text;
                try
                {
                    dgvPartsNames.SelectionChanged -= dgvPartsNames_SelectionChanged;
                    DrawPartsList();
                }
                finally
                {
                    dgvPartsNames.SelectionChanged += dgvPartsNames_SelectionChanged;
                }
            });
        }

        /// <summary>
        /// Loads the part numbers, attributes and materials on a background task and blocks with
        /// Wait until it is done. The grid rebuild is posted with BeginInvoke and runs only after
        /// the current handler returns, so callers that reselect right away see the new AllNumList
        /// while the old grid rows are still shown.
        /// </summary>
        private void UpdatePartsNumList()
        {
            Skin.Async(() =>
            {
                Skin.Progress(ResStr(48), () =>
                {
                    AllNumList = Program.Viewer.Service.GetPartsNumList();
                    AllNumList.Sort((x, y) => string.Compare(x.PartsNum, y.PartsNum, StringComparison.Ordinal));

                    AllAttributeList = Program.Viewer.Service.GetDataAttributeInfos();
                    AllAttributeList.Insert(0, MyCompanyDataInfo);

                    WorkMaterials = Program.Viewer.DbManager.GetWorkMaterialList(false);
                });
            }).Wait();

            BeginInvoke(new System.Action(DrawPartsList));
        }

        #region プレビュー

        /// <summary>
        /// Queried from DbManager on first access, then reused for the life of the form.
        /// </summary>
        private readonly Lazy<List<MachineInfo>> _allMcs = new Lazy<List<MachineInfo>>(() =>
    Program.Viewer.DbManager.GetMcList(false, true, false, false));

        /// <summary>
        /// The viewport has finished loading the model, so the controls are re-enabled and the
        /// progress window closed.
        /// </summary>
        private void vpl3_WorkCompleted(object sender, WorkCompletedEventArgs e)
        {
            SetChildControlsEnabled(true);
            ProgressAsync?.Cancel();
        }

        private void vpl3_WorkFailed(object sender, WorkFailedEventArgs e)
        {
            SetChildControlsEnabled(true);
            ProgressAsync?.Cancel();
        }

        /// <summary>
        /// Asks for a file to write to. If the dialog leaves FileInfo null, a confirmation follows:
        /// OK abandons the report and Cancel asks again through a recursive call. Write errors are
        /// logged and shown.
        /// </summary>
        private void WriteToBulkRegistrationExcel(IList<BulkRegisterResultCollection> results)
        {
            BulkRegisterExcel bulkRegisterExcel = new BulkRegisterExcel(results);

            bool SetWriteFile()
            {
                bulkRegisterExcel.SetWriteFileWithDialog(this);
                if (bulkRegisterExcel.FileInfo == null)
                {
                    if (MsgBox.Show(ResStr(37), ResStr(38), MsgBoxButtons.OKCancel).IsOk())
                    {
                        return false;
                    }
                    return SetWriteFile();
                }

                return true;
            }

            if (!SetWriteFile())
            {
                return;
            }

            try
            {
                bulkRegisterExcel.Write(this);
            }
            catch (Exception ex)
            {
                Program.SetErr(ex);
                Program.ShowErrMsgBox(ex.Message);
                return;
            }
        }

        /// <summary>
        /// Fetches the 3D data for every part number in AllNumList and writes it, together with the
        /// part list, through Parts3DExcel; errors are logged and shown.
        /// </summary>
        private void WriteToExcel()
        {
            try
            {
                List<Parts3DData> allParts3Ds = new List<Parts3DData>();
                Skin.Progress(ResStr(56), () =>
                {
                    List<string> partsNums = AllNumList.Select(x => x.PartsNum).ToList();

                    allParts3Ds = Program.Viewer.Service.Get3DPartsDataListByPartsNums(partsNums);
                });

                Parts3DExcel p3DExcel = new Parts3DExcel(AllNumList, allParts3Ds);
                p3DExcel.Write(this);
            }
            catch (Exception ex)
            {
                Program.SetErr(ex);
                Program.ShowErrMsgBox(ex.Message);
                return;
            }
        }

        #endregion プレビュー
    }
}
