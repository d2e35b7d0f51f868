/*
 * Lets the user choose a machine and a search period, lists the process starts found for them, and
 * moves on with the chosen row. SearchConfig holds the machine and the dates, and the editor
 * events copy the dates between it and the two date pickers. Changing the machine empties the grid
 * and the selection, so a row found for the old machine cannot be carried forward. GoForward needs
 * both a machine and a selected row before it hands them to Seq and navigates to the page Seq
 * returns.
 */
using System;
using System.Collections.Generic;
using System.Windows.Forms;
using Ralvero.Common.UI;
using Ralvero.Common.Data;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Controls;
using GalleVio;
using Ralvero.Common;
using GalleVio.AzureDb;

    namespace EvlaTix.KMVL.ChipFragmentationPrgs.Ctrls
    {
        /// <summary>
        /// ミリング切粉算出対象選択コントロール
        /// </summary>
        public partial class McSelectCtrlForChip : StepCtrlBase
        {
            /// <summary>
            /// ワーク品番+プログラム番号+対象期間の画面設定情報
            /// </summary>
            protected ProcessSearchConfig SearchConfig { get; } = new ProcessSearchConfig();

            /// <summary>
            /// コンストラクタ
            /// </summary>
            public McSelectCtrlForChip()
            {
                InitializeComponent();
                // The layout is built even in design mode; the setup below, which calls into the
                // running program, is skipped there.
                if (Program.IsDesignMode) return;

                Gui.Init(this);
                ControlMixIn.ChangeFont(this);
                this.RefreshTabIndex();

                // このコントロールの表示文字列。
                CtrlDetailMsg = ResStr(1);

                // Column headers, button, label and caption texts from the designer are replaced
                // by numbered resource strings looked up through ResStr.
                clmStartDate.HeaderText = ResStr(4);
                clmPartsNum.HeaderText = ResStr(5);
                clmPartsName.HeaderText = ResStr(6);
                clmProcessName.HeaderText = ResStr(7);
                clmMainPg.HeaderText = ResStr(8);
                btnSearchProcessList.Text = ResStr(9);
                label3.Text = ResStr(10);
                label2.Text = ResStr(11);
                caption2.Text = ResStr(12);
                btnSelectMc.Text = ResStr(13);
                caption1.Text = ResStr(14);
            }

            #region プロパティ

            /// <summary>
            /// ステップ番号
            /// </summary>
            public override int StepNo { get { return 1; } }

            /// <summary>
            /// 前へボタンが使用可能？（最初のステップなので前へボタンはない）
            /// </summary>
            public override bool CanUsePrevButton { get { return false; } }

            /// <summary>
            /// 次へボタンが使用可能？
            /// </summary>
            public override bool CanUseNextButton { get { return true; } }

            /// <summary>
            /// 工程一覧を描画中？
            /// </summary>
            public bool ProcessListDrawing { get; set; }

            /// <summary>
            /// Holds the Tag of the selected grid row; it is null when no row is selected and after
            /// the list is redrawn or cleared.
            /// </summary>
            ProcessStart selectedProcessStart;
            /// <summary>
            /// 工程一覧上で選択された行の工程開始
            /// </summary>
            protected ProcessStart SelectedProcessStart
            {
                get { return selectedProcessStart; }
                set { selectedProcessStart = value; }
            }
            #endregion

            #region メソッド

            /// <summary>
            /// 画面の次へ
            /// </summary>
            public override void GoForward()
            {
                try
                {
                    // Both a machine and a selected process start are required; if either is
                    // missing a message is shown and the page stays.
                    if (SearchConfig.McInfo == null || SelectedProcessStart == null)
                    {
                        MsgBox.Show(ResStr(2));
                        return;
                    }
                    
                    // CheckPrgNonShare runs on the result that SetCutResult leaves as current; an
                    // exception from either reaches the catch and shows an error box instead of
                    // navigating.
                    Skin.Progress(ResStr(3), () => {
                        Seq.SetCutResult(SelectedProcessStart.StartDate, SearchConfig.McInfo);
                        Seq.CurrentResult.CheckPrgNonShare();
                    });
                    
                    // When Seq returns no page, nothing is navigated and this control stays shown.
                    var nextPage = Seq.GetNextPageAfterSelectMc(this.SearchConfig);
                    if (nextPage != null) NavigationFrame.Navigate(nextPage);
                }
                catch (Exception ex) { Program.ShowErrMsgBox(ex); }
            }

            /// <summary>
            /// 画面初期化時に呼ばれる
            /// </summary>
            public override void Init()
            {
                editor.Update(false);
            }


            /// <summary>
            /// コントロールを描画する
            /// </summary>
            protected override void DrawInner()
            {
                // With no machine chosen the label becomes empty instead of keeping the designer
                // placeholder.
                lblMcInfo.Text =
                       this.SearchConfig.McInfo?.ToDisplayString()
                    ?? "";
            }

            #endregion
            #region イベントハンドラ

            private void btnSearchProcessList_Click(object sender, EventArgs e)
            {
                var result = Seq.SearchProcessStart(SearchConfig);

                // The nothing-found message appears only when a machine is set; otherwise the
                // result goes straight to the grid.
                if (SearchConfig.McInfo != null && result.IsNullOrEmpty())
                {
                    MsgBox.Show(ResStr(15), ResStr(16));
                    return;
                }
                DrawProcessList(result);
            }

            private void btnSelectMc_Click(object sender, EventArgs e)
            {
                // The picker opens with the current machine preselected; a null choice leaves the
                // machine, list and selection unchanged.
                var mi = Seq.GetValidMcInfos().SelectItem<MachineInfo>(
                          this, SearchConfig.McInfo);
                if (mi == null) return;

                // The check runs before any state is changed, so if it throws, the old machine,
                // list and selection all stay.
                Seq.CheckSelectedMcIsOk(mi);

                // The old list belongs to the old machine, so it and the selection are dropped
                // before the new machine is stored.
                ClearProcessList();

                this.SearchConfig.McInfo = mi;
                editor.Update(false);
            }

            void ClearProcessList()
            {
                dgvProcessList.RowCount = 0;
                SelectedProcessStart = null;
            }

            /// <summary>
            /// Attached to the Validated event of both date pickers, so a date change is passed on
            /// through the editor once the picker has been left.
            /// </summary>
            private void ctrl_Change(object sender, EventArgs e)
            {
                editor.Update();
            }            
            
            /// <summary>
            /// 工程一覧ダブルクリック
            /// </summary>
            private void dgvProcessList_MouseDoubleClick(object sender, MouseEventArgs e)
            {
                // Without a selected row a double-click does nothing; with one it acts like the
                // next button.
                if (SelectedProcessStart == null) return;
                GoForward();
            }
            

            /// <summary>
            /// 工程一覧上で選択された行が変わったとき
            /// </summary>
            private void dgvProcessList_SelectionChanged(object sender, EventArgs e)
            {
                // Skipped while DrawProcessList fills and sorts the grid, since those changes
                // would fire this handler on a half-built list; DrawProcessList sets the selection
                // itself.
                if (ProcessListDrawing) return;
                
                if (dgvProcessList.SelectedRows.Count <= 0)
                {
                    SelectedProcessStart = null;
                }
                else
                {
                    var row = dgvProcessList.SelectedRows[0];
                    // The Tag was set to the row's ProcessStart by DrawProcessList, so it still
                    // matches after sorting.
                    SelectedProcessStart = row.TagOrDefault<ProcessStart>();
                }

            }

            #endregion
            #region 各メソッド

            /// <summary>
            /// 工程一覧を表示する
            /// </summary>
            /// <param name="starts"></param>
            void DrawProcessList(List<ProcessStart> starts)
            {
                // The flag is cleared in finally so a failure while filling cannot leave selection
                // tracking switched off.
                ProcessListDrawing = true;
                try {
                    // Rows are filled by index in list order, and each row's Tag keeps its
                    // ProcessStart. For example, three starts give RowCount 3, with rows 0 to 2
                    // tagged with starts[0] to starts[2].
                    dgvProcessList.RowCount = starts.Count;
                    for (int i = 0; i < dgvProcessList.RowCount; i++)
                    {
                        var ps = starts[i];
                        dgvProcessList[clmStartDate, i].Value = ps.StartDate;
                        dgvProcessList[clmPartsNum, i].Value = ps.WorkPartsNo;
                        dgvProcessList[clmPartsName, i].Value = ps.WorkPartsName;
                        dgvProcessList[clmProcessName, i].Value = ps.ProcessName;
                        dgvProcessList[clmMainPg, i].Value = ps.MainPrgNo;
                        dgvProcessList.Rows[i].Tag = ps;
                    }
                    // A sort order already set on the grid is applied again to the new rows; an
                    // empty grid or no sort order skips it.
                    if (dgvProcessList.RowCount > 0 &&
                           dgvProcessList.SortOrder != SortOrder.None)
                    {
                        dgvProcessList.Sort();
                    }
                    // Nothing stays selected after a redraw, so the user must pick a row again
                    // before going forward.
                    dgvProcessList.ClearSelection();
                    SelectedProcessStart = null;
                    dgvProcessList.AutoResizeRows(
                        DataGridViewAutoSizeRowsMode.AllCells);
                } finally {
                    ProcessListDrawing = false;
                }
            }

            #endregion

            #region UI Layer Functions

            private void editor_ConfigToCtl(object sender, EventArgs e)
            {
                // Config values are written to the pickers first, then Draw refreshes the rest of
                // the control.
                dtpStart.Value = this.SearchConfig.StartDate;
                dtpEnd.Value = this.SearchConfig.EndDate;
                this.Draw();
            }

            private void editor_CtlToConfig(object sender, EventArgs e)
            {
                // Copies the picker dates back, so a following search or validation uses what is
                // on screen.
                this.SearchConfig.StartDate = dtpStart.Value;
                this.SearchConfig.EndDate = dtpEnd.Value;
            }

            private void editor_Validate(object sender, EventArgs e)
            {
                // Checking the search condition is left to SearchConfig.Validate.
                SearchConfig.Validate();
            }
            #endregion

            /// <summary>
            /// 外部からの呼び出し時に、必要な検索条件を設定する
            /// </summary>
            /// <param name="openConfig"></param>
            public void SetConfig(ChipFragmentCondition openConfig)
            {
                // Only the machine and the period are copied; the grid and the selection are left
                // as they are.
                this.SearchConfig.McInfo = openConfig.McInfo;
                this.SearchConfig.StartDate = openConfig.SearchStart;
                this.SearchConfig.EndDate = openConfig.SearchEnd;
            }


            #region 文字列リソース

            static string ResStr(int no)
            {
                // Strings are looked up under this control's class name and the given number.
                return Program.ResStr.Get(nameof(McSelectCtrlForChip), no);
            }

            #endregion


        }
    }
