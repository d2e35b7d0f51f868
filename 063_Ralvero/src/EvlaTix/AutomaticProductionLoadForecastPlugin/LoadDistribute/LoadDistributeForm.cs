/*
 * Lets the user pick machines and a month span, load a schedule through the shared
 * LoadDistributeSeq, and view it in four views hosted by the selector (monthly, operation rate,
 * load, results graph). Search settings live in _Seq.CurrentConfig; the editor's CtlToConfig,
 * Validate and ConfigToCtl handlers copy the date pickers into that config, validate it, and copy
 * it back before calling Draw, which redraws every view. IsRefreshData is a one-shot flag: it is
 * set after new data arrives and cleared by Draw, so views rebuild only on the next draw.
 * Form_Load must initialise the sequence and wire each view before any search runs.
 */
using Ralvero.Common;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.AutomaticProductionLoadForecastPlugin.LoadDistribute.Controls;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Controls;
using EvlaTix.KMLib.Forms;
using EvlaTix.KMLib.Plugin;
using EvlaTix.KMV;
using EvlaTix.ViewerPluginBase;
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Linq;
using System.Threading.Tasks;
using System.Windows.Forms;

namespace EvlaTix.AutomaticProductionLoadForecastPlugin.LoadDistribute
{
    // 設備生産負荷検討
    internal partial class LoadDistributeForm : MdiChildFormBase
    {
        /// <summary>
        /// Shared state for the form and all four views; the views receive this same instance in
        /// Form_Load.
        /// </summary>
        private readonly LoadDistributeSeq _Seq;

        private string BefoReadDir { get; set; } = "";

        public override string MenuId => ViewerPlugin.LoadDistributeMenuId;

        /// <summary>
        /// Delegates with a null sequence; nearly every handler dereferences _Seq, so a working
        /// form needs the other constructor.
        /// </summary>
        [Obsolete("Use another constructor!!!")]
        public LoadDistributeForm() : this(null)
        {
        }

        public LoadDistributeForm(LoadDistributeSeq seq)
        {
            InitializeComponent();
            // In design mode only the designer layout is built; localisation is skipped and _Seq
            // stays unset.
            if (Program.IsDesignMode)
            {
                return;
            }

            this.ChangeFont();
            Gui.Init(this);

            // Replaces the designer's placeholder texts with strings looked up by number through
            // ResStr.
            tsmExcel.Text = ResStr(6);
            selector.SetListName(monthlyCtrl1, ResStr(7));
            selector.SetListName(operationRateCtrl1, ResStr(8));
            selector.SetListName(loadCtrl1, ResStr(9));
            btnSelectShedule.Text = ResStr(10);
            pnlMcSearch.Text = ResStr(11);
            btnMcSelect.Text = ResStr(12);
            labelSelectedMc.Text = ResStr(13);
            btnOutToExcel.Text = ResStr(14);
            caption3.Text = ResStr(15);
            ConfigTitle = ResStr(16);
            Text = ResStr(17);
            selector.SetListName(resultsGraphCtrl1, ResStr(30));
            btnExcelImport.Text = ResStr(31);
            _Seq = seq;
            selector.ListBackColor = Gui.DarkBackColor;
            selector.ListForeColor = Gui.TextColor;
        }

        /// <summary>
        /// When true, Form_Load calls Search once initialisation has fully succeeded.
        /// </summary>
        public bool DoLoadSearch { get; set; } = false;
        private bool IsRefreshData { get; set; } = false;

        /// <summary>
        /// Builds a new list on every access, always in the same order; used to broadcast calls to
        /// all four views.
        /// </summary>
        private List<ILoadDistributeCtrlBase> Ctrls => new List<ILoadDistributeCtrlBase>() { monthlyCtrl1, operationRateCtrl1, loadCtrl1, resultsGraphCtrl1, };

        private IMachineInfos DbMcs => _Seq.DbMcs;

        private LoadDistributeConfig SearchConfig => _Seq.CurrentConfig;

        /// <summary>
        /// Passes false to SearchSchedule where the button handler passes true; on failure nothing
        /// is redrawn.
        /// </summary>
        public void Search()
        {
            if (!_Seq.SearchSchedule(SearchConfig, false))
            {
                return;
            }

            IsRefreshData = true;
            editor.Update();
        }

        private void btnExcelImport_Click(object sender, EventArgs e)
        {
            Ctrls.ForEach(x => x.DataDgv?.ClearSelection()); // まぎらわしいので

            // Import needs a searched schedule with at least one value to merge into.
            if (!_Seq.DataSearched || _Seq.CurrentScheduleData.Values.Count <= 0)
            {
                MsgBox.Show(ResStr(26));
                return;
            }

            var filePath = Utils.SelectReadFile(this, "xlsx", Program.Viewer.DocPath + "\\", true);
            // A cancelled file dialog returns an empty path and ends the import.
            if (filePath.IsNullOrEmpty())
            {
                return;
            }

            try
            {
                // Rows are read only for the machines currently in the config, merged into the
                // sequence, then redrawn with IsRefreshData set; the toast is reached only if this
                // call returns without throwing.
                Skin.Progress(ResStr(27), () =>
                {
                    var mcIds = _Seq.CurrentConfig.McIds.ToList();
                    var loadDataExcel = new LoadDataExcel();
                    var importedData = loadDataExcel.Read(filePath, mcIds);
                    _Seq.MergeExcelData(importedData);
                    IsRefreshData = true;
                    editor.Update(false);
                });

                Toast.Show(ResStr(28));
            }
            catch (Exception ex)
            {
                Program.ShowErrMsgBox(ex);
            }
        }

        private void btnMcSelect_Click(object sender, EventArgs e)
        {
            // The dialog opens with the current machines preselected; an empty result leaves the
            // previous list unchanged rather than clearing it.
            var selectedItems = DbMcs.SelectItems(this, DbMcs.GetItemsFromId(SearchConfig.McIds));
            if (selectedItems.Count <= 0)
            {
                return;
            }

            // The list is replaced in place so the config object itself stays the same.
            SearchConfig.McIds.Clear();
            SearchConfig.McIds.AddRange(selectedItems.Select(x => x.McId));

            editor.Update();
        }

        private void btnOutToExcel_Click(object sender, EventArgs e)
        {
            if (!_Seq.DataSearched || _Seq.CurrentScheduleData.Values.Count <= 0)
            {
                MsgBox.Show(ResStr(1));
                return;
            }

            ClearDgvSelection();

            dbPnl.Execute(() =>
            {
                try
                {
                    //===========================================
                    // エクセルに出力するデータの準備
                    //===========================================
                    var list = new Dictionary<string, DataGridViewEx>();
                    // Only views visible in the selector's list are exported, keyed by list name,
                    // so two views sharing a name would make Add throw; ExcelOutPreProc runs even
                    // for views without a grid.
                    foreach (var item in selector.ListVisibleControls)
                    {
                        var viewer = item as ILoadDistributeCtrlBase;
                        var listName = selector.GetListName(item);
                        var dgv = viewer.DataDgv;
                        if (dgv != null)
                        {
                            list.Add(listName, dgv);
                        }

                        viewer.ExcelOutPreProc();
                    }

                    //===========================================
                    // エクセルに出力
                    //===========================================
                    var fi = (Program.Viewer.DocPath + "\\" + Text.ReplaceCRLF("") + "_" + DateTime.Now.ToYYMMDD(true) + "_" + DateTime.Now.ToHHMMSS(true) + ".xlsx").ToFile();
                    // The file name is the window title with line breaks removed plus date and
                    // time stamps, placed under DocPath.
                    var excel = new DataGridViewToExcel()
                    {
                        CellBackColorSupport = true,
                        CellForeColorSupport = true,
                        CellLineSupport = true,
                        CanShowProgress = true,
                    };

                    // An empty workbook name means the write was cancelled; the finally block
                    // still runs.
                    var wbName = excel.SelectAndWrites(list, fi);
                    if (wbName.IsNullOrEmpty())
                    {
                        return;
                    }

                    //===========================================
                    // エクセルに出力し終わったら
                    //===========================================
                    foreach (var item in Ctrls)
                    {
                        // Sheet actions are applied to every view, including ones that were not
                        // exported.
                        var ctrl = item as Control;
                        var listName = selector.GetListName(ctrl);
                        item.EXCELSheetAction(listName, wbName);
                    }

                    Toast.Show(ResStr(2));
                }
                finally
                {
                    // Each view's post-export step runs whether the export finished, was cancelled
                    // or threw.
                    Ctrls.ForEach(x => x.ExcelOutAfterProc());
                }
            });
        }

        private void btnUpdate_Click(object sender, EventArgs e)
        {
            ClearDgvSelection();

            // A search needs at least one selected machine.
            if (SearchConfig.McIds.Count <= 0)
            {
                MsgBox.Show(ResStr(3));
                return;
            }

            if (!_Seq.SearchSchedule(SearchConfig, true))
            {
                return;
            }

            // Set before the redraw so every view rebuilds from the new schedule.
            IsRefreshData = true;

            Skin.Progress(ResStr(29), () =>
            {
                editor.Update();
            });
        }

        private void ClearDgvSelection()
        {
            //++++++++++++++++
            // DGVフォーカスをクリアしたらCtrlの更新処理が走る対応ために DGVフォーカスをクリア作業だけを別処理にしました。
            //++++++++++++++++
            Ctrls.ForEach(x => x.DataDgv?.ClearSelection()); // まぎらわしいので
            _ = Task.Delay(10);
        }

        private void ctl_Changed(object sender, EventArgs e)
        {
            editor.Update();
        }

        #region Editor event

        private void Draw()
        {
            // Shows the machine count and current schedule name using formatted resource strings.
            labelSelectedMc.Text = string.Format(ResStr(4), SearchConfig.McIds.Count);
            lblCurrentSchedule.Text = string.Format(ResStr(5), _Seq.CurrentScheduleName);

            // Each view gets the same flag, then it is cleared so later redraws reuse existing
            // data.
            Ctrls.ForEach(x => x.Draw(IsRefreshData));
            IsRefreshData = false;

            // The grid area stays hidden until a search has produced data.
            pnlGrid.Visible = _Seq.DataSearched;
        }

        private void editor_ConfigToCtl(object sender, EventArgs e)
        {
            // Config to controls; setting the pickers can raise ValueChanged, which calls
            // editor.Update again.
            dtpStart.Value = SearchConfig.SpanStart;
            dtpEnd.Value = SearchConfig.SpanEnd;

            Draw();
        }

        private void editor_CtlToConfig(object sender, EventArgs e)
        {
            // Controls to config; only the span is edited here, machines are set by the selection
            // dialog.
            SearchConfig.SpanStart = dtpStart.Value;
            SearchConfig.SpanEnd = dtpEnd.Value;
        }

        private void editor_Validate(object sender, EventArgs e)
        {
            SearchConfig.Validate();
        }

        private void Form_FormClosed(object sender, FormClosedEventArgs e)
        {
            _Seq.FormClosed();
        }

        /// <summary>
        /// Child controls are disabled while the sequence initialises and the views are wired; they
        /// are re-enabled even if initialisation throws.
        /// </summary>
        private async void Form_Load(object sender, EventArgs e)
        {
            pnlGrid.Visible = false;

            SetChildControlsEnabled(false);
            var initialized = false;
            try
            {
                await Skin.Async(() =>
                {
                    _Seq.Init();
                    SearchConfig.Validate();
                });

                Ctrls.ForEach(x =>
                {
                    // Each view gets the sequence before Init so Init can read it, and its changes
                    // are routed back into a full editor update.
                    x.Seq = _Seq;
                    x.CtrlChange += SubCtrl_CtrlChange;
                    x.Init();
                });

                editor.Update(false);
                // Stays false if any step above throws, which suppresses the automatic search.
                initialized = true;
            }
            finally
            {
                SetChildControlsEnabled(true);
                // A requested search runs only after initialisation has completed.
                if (initialized && DoLoadSearch)
                {
                    Search();
                }
            }
        }

        private static string ResStr(int no)
        {
            // Strings are keyed by this class name plus the number.
            return ViewerPlugin.ResStr.Get(nameof(LoadDistributeForm), no);
        }

        private void selector_SelectionChanged(object sender, EventArgs e)
        {
            // 選択したコントロールにちゃんと状態がのるように更新
            var ctrl = selector.SelectedControl as ILoadDistributeCtrlBase;
            if (ctrl == null)
            {
                return;
            }

            // Refreshes only the newly shown view, passing false so its data is not rebuilt.
            ctrl.EditorUpdate(false);
            ctrl.Draw(false);
        }

        private void SubCtrl_CtrlChange(object sender, EventArgs e)
        {
            editor.Update();
        }

        #endregion Editor event
    }
}
