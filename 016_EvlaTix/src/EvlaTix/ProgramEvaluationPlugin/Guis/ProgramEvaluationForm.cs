/*
 * Lets the user choose a machine, a date range, a start process and one process run, then
 * evaluates the program through Seq and shows a total score, per-category scores, a horizontal bar
 * chart and a per-item grid. Search settings live in Seq.SearchConfig. The editor events call the
 * Flow property, which copies values between that config and the controls in either direction.
 * RefreshProcessEnds fills ProcessEnds and sets ProcessEndChanged, so the next ConfigToCtl
 * rebuilds the run list from it. Draw only reads Seq.Result and Seq.RevaluationResult, so it must
 * follow Seq.RefreshResult to show fresh scores.
 */
using EvlaTix.KMLib;
using EvlaTix.KMLib.Controls;
using EvlaTix.KMLib.Forms;
using EvlaTix.KMLib.Mc;
using EvlaTix.KMLib.ShareConfigs;
using EvlaTix.KMV;
using EvlaTix.KMV.Controls;
using EvlaTix.ViewerPluginBase;
using Ralvero.Common;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using GalleVio;
using GalleVio.AzureDb;
using GalleVio.AzureDb.SearchConditions;
using GalleVio.ProgramEvaluations;
using GalleVio.ProgramEvaluations.Configs;
using Steema.TeeChart;
using Steema.TeeChart.Styles;
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using static EvlaTix.ViewerPluginBase.Program;

namespace EvlaTix.ProgramEvaluationPlugin.Guis
{
    /// <summary>
    /// プログラム評価画面
    /// </summary>
    internal partial class ProgramEvaluationForm : MdiChildFormBase
    {
        /// <summary>
        /// Holds the search config and both result sets; it is assigned once, in the constructor.
        /// </summary>
        private ProgramEvaluationSeq Seq { get; }
        /// <summary>
        /// Kept newest-first by RefreshProcessEnds; row i of processEndsCtrl shows ProcessEnds[i],
        /// so row indexes from that control are used directly as indexes into this list.
        /// </summary>
        private List<ProcessEnd> ProcessEnds { get; set; } = [];

        public ProgramEvaluationForm(ProgramEvaluationSeq seq)
        {
            InitializeComponent();
            // In the designer the constructor stops after building the controls, so Seq stays null
            // and no resource text is loaded.
            if (IsDesignMode)
            {
                return;
            }
            Gui.Init(this);
            ControlMixIn.ChangeFont(this);
            ControlMixIn.RefreshTabIndex(this);

            //UIテキスト --------------------------------------------------
            btnRevaluationDisplayEnable.Text = ResStr(8);
            btnExcelOut.Text = ResStr(9);
            btnConfirmUtilization.Text = ResStr(10);
            btnProgramEval.Text = ResStr(11);
            processEndsCtrl.Text = ResStr(12);
            btnProcessList.Text = ResStr(13);
            clmCat.HeaderText = ResStr(14);
            clmName.HeaderText = ResStr(15);
            clmKey.HeaderText = ResStr(16);
            clmX.HeaderText = ResStr(18);
            mcSelectCtrl.Text = ResStr(19);
            dateRangeCtrl.Text = ResStr(20);
            checkablePanel1.Text = ResStr(21);
            this.Text = ResStr(22);
            clmScore.HeaderText = ResStr(23);

            //初期化
            Seq = seq;
            // Category headers use the same Name() text that the grid's category column and the
            // chart's bar labels use.
            lpTotalScore.Header.Text = TotalScoreText;
            lpCycleTimeScore.Header.Text = ProgramEvaluationCategory.CycleTime.Name();
            lpPrgScore.Header.Text = ProgramEvaluationCategory.Program.Name();
            lpFeatureScore.Header.Text = ProgramEvaluationCategory.Feature.Name();
            lpCommentScore.Header.Text = ProgramEvaluationCategory.Comment.Name();
            // Overrides the designer's multi-selection setting; CtlToConfig reads only the first
            // selected run in any case.
            processEndsCtrl.IsSingleSelection = true;
            // Replaces the designer's plain yellow with a blend of yellow and black for the star
            // text.
            lblTotalScoreStars.ForeColor = ColorMixIn.Blend(Color.Yellow, Color.Black, 0.125);
        }

        public override string MenuId => ViewerPlugin.MenuId;//特定画面なので固定

        //総合
        private string TotalScoreText => ResStr(1);

        /// <summary>
        /// Separator placed between an original value and its revaluation value in the labels and
        /// the score column.
        /// </summary>
        private string ArrowSymbol => ResStr(2); //△用

        /// <summary>
        /// Copies the config only and does not refresh the controls; ProgramEvaluationForm_Load
        /// reads Seq.SearchConfig, so a copy made before the form loads is what appears on open.
        /// </summary>
        internal void SetConfigFromShare(ProgramEvaluationShareConfig config)
        {
            Seq.SearchConfig.CopyFrom(config.SearchConfig);
        }

        private void ProgramEvaluationForm_Load(object sender, EventArgs e)
        {
            //初期化
            GraphInit();

            //対象設備 --------------------------------------------------

            mcSelectCtrl.GetMcInfosFunc = () => Seq.Mcs; //遅延が生じるので最初に設定しておく

            //対象期間 --------------------------------------------------

            //初期化
            List<int> targetEndIndexes = [];

            //対象工程 --------------------------------------------------

            //初期化
            if (Seq.SearchConfig.ProcessBeginDate.IsDefault().Not()) //開始工程日時が有効な場合
            {
                // Fetches the runs for the restored search settings so the saved start date can be
                // looked up among them.
                RefreshProcessEnds(); //工程日時一覧を取得
                // Milliseconds are dropped on both sides, so a stored 10:00:00.500 matches a run
                // starting at 10:00:00.000. If no run matches, v is int.MinValue, which the check
                // loop at the end never meets, so no row is checked.
                int v = ProcessEnds.Indexes().FirstOrDefault(x => ProcessEnds[x].StartDate.WithoutMsec() == Seq.SearchConfig.ProcessBeginDate.WithoutMsec(), int.MinValue); //対象工程の工程日時インデックスを取得
                targetEndIndexes.Add(v); //対象工程の工程日時インデックスを保存
                // Makes the editor.Update below fill processEndsCtrl; SetChecks at the end depends
                // on ItemCount from that fill.
                ProcessEndChanged = true;
                // Recomputes the result for the restored run so the first Draw shows scores
                // instead of an empty result.
                Seq.RefreshResult(); //結果を更新
            }

            //表示初期化
            editor.Update(false); //画面に反映
            Draw(); //再描画

            //全体 --------------------------------------------------

            //工程日時一覧の選択状態を反映
            List<bool> vs = Enumerable.Range(0, processEndsCtrl.ItemCount).Select(i => targetEndIndexes.Contains(i)).ToList(); //各行がtargetEndIndexesに含まれているかの配列を作成
            processEndsCtrl.SetChecks(vs); //各行にセット
        }

        /// <summary>
        /// ConfigとCtlの同期
        /// </summary>
        private EditorFlow<ProgramEvaluationSearchConfig> Flow
        {
            get
            {
                // A new EditorFlow is built on every access, so each editor event works against
                // the current Seq.SearchConfig and ProcessEnds. No flow state carries over between
                // calls.
                EditorFlow<ProgramEvaluationSearchConfig> flow = new EditorFlow<ProgramEvaluationSearchConfig>(Seq.SearchConfig);

                //対象設備
                flow.AddConfigToCtl(() =>
                {
                    mcSelectCtrl.McInfo = Seq.SearchConfig.Mc;
                });
                flow.AddCtlToConfig(() =>
                {
                    Seq.SearchConfig.Mc = mcSelectCtrl.McInfo;
                });

                //対象期間
                flow.AddConfigToCtl(() =>
                {
                    dateRangeCtrl.SetValue(Seq.SearchConfig.BeginDate, Seq.SearchConfig.EndDate);
                });
                flow.AddCtlToConfig(() =>
                {
                    // The control's Min and Max are the chosen begin and end of the period.
                    Seq.SearchConfig.BeginDate = dateRangeCtrl.Min;
                    Seq.SearchConfig.EndDate = dateRangeCtrl.Max;
                });

                //対象工程
                flow.AddConfigToCtl(() =>
                {
                    PipeProcessInfo v = Seq.SearchConfig.Process;
                    string s = v.ToStr();
                    // An empty program name that converts to the invalid-program text means no
                    // start process is set, so the label is left blank.
                    if (v.PrgName.Equals("") && s.Equals(McPrgCode.InvalidPrgName))
                    {
                        s = "";//開始工程未設定の場合
                    }
                    lblProcess.Text = s; //対象工程
                });
                // The process is only changed by btnProcessList_Click, so the label is never read
                // back.
                flow.AddCtlToConfig(() =>
                {
                    //対象工程設定ボタン経由で設定
                });

                //工程日時一覧 （編集不可 ⇒ 再利用できるようにフェッチ可能にしている）
                flow.AddConfigToCtl(() =>
                {
                    // The list is rebuilt only after a fetch. Ordinary editor updates leave the
                    // rows as they are.
                    if (ProcessEndChanged)
                    {
                        List<string> vs = ProcessEnds.Select(x =>
                        {
                            // A run with a default EndDate is shown by its start time alone.
                            return x.EndDate != default
                                ? string.Format(ResStr(3), x.StartDate.ToYYMMDD_HHMMSS(), x.EndDate.ToYYMMDD_HHMMSS()) //終了日時が有効な場合
                                : x.StartDate.ToYYMMDD_HHMMSS(); //開始日時のみ（終了日時が無い設備がある）
                        }).ToList();
                        processEndsCtrl.SetItems(vs);//工程日時一覧
                        ProcessEndChanged = false;
                    }
                });
                flow.AddCtlToConfig(() =>
                {
                    // Selected row indexes map one-to-one onto ProcessEnds because the rows were
                    // built from it in order.
                    List<ProcessEnd> vs = processEndsCtrl.SelectedIndexes.Select(x => ProcessEnds[x]).ToList();//工程日時一覧
                    //選択状態の工程データを変数に反映
                    ProgramEvaluationSearchConfig v = Seq.SearchConfig;
                    // Only the first selection is stored. With no selection the date becomes
                    // default, which ProgramEvaluationForm_Load treats as "no run".
                    v.ProcessBeginDate = vs.Any() ? vs.First().StartDate : default;
                });

                return flow;
            }
        }

        /// <summary>
        /// Shared by the machine and date controls; any change pushes the edit through the editor.
        /// </summary>
        private void ctrl_Change(object sender, EventArgs e)
        {
            editor.Update();
        }

        private void editor_ConfigToCtl(object sender, EventArgs e)
        {
            Flow.ConfigToCtl();
        }

        private void editor_CtlToConfig(object sender, EventArgs e)
        {
            Flow.CtlToConfig();
        }

        private void editor_Validate(object sender, EventArgs e)
        {
            Seq.SearchConfig.Validate();
        }

        /// <summary>
        /// ボタンクリック（開始工程名）
        /// </summary>
        private void btnProcessList_Click(object sender, EventArgs e)
        {
            //工程一覧取得
            ProcessEndSearchCondition cond = Seq.CreateSearchCondition();
            // Skin.Progress runs the search behind a progress message and returns the list.
            List<PipeProcessInfo> list = Skin.Progress(ResStr(4), () =>
            {
                return Viewer.Service.SearchDwhProcessList(cond);
            });
            // Ordinal comparison, so "B10" sorts before "B2" because '1' is lower than '2'.
            list.Sort((x, y) => string.Compare(x.ProcessKey, y.ProcessKey, StringComparison.Ordinal)); //工程略名順でソート

            //工程選択
            KmSelectForm<PipeProcessInfo> dlg = new KmSelectForm<PipeProcessInfo>();
            dlg.SetItems(list, (PipeProcessInfo x) => x.ProcessKey);
            // Cancelling or closing the dialog leaves the search config unchanged.
            if (dlg.ShowDialogAndDispose().Equals(DialogResult.OK).Not()) //DialogResult.OK 以外はreturn
            {
                return;
            }

            //選択結果を反映
            PipeProcessInfo selectedValue = dlg.SelectedValue;

            //開始工程更新
            Seq.SearchConfig.Process = new PipeProcessInfo(selectedValue); //開始工程
            // Refreshes lblProcess from the config; the run list is not refetched until the get
            // button is pressed.
            editor.Update(false);
        }

        /// <summary>
        /// 工程日時一覧が変更されたらtrue
        /// </summary>
        private bool ProcessEndChanged { get; set; }

        /// <summary>
        /// 工程日時の更新
        /// </summary>
        private void RefreshProcessEnds()
        {
            //工程終了点一覧取得
            List<ProcessEnd> list = new List<ProcessEnd>();
            // The lambda assigns the outer list, so the fetched runs are still available after the
            // progress call returns.
            Skin.Progress(ResStr(5), () =>
            {
                return list = Seq.SearchTargetProcesses(); //工程終了点一覧保存
            });
            ProcessEnds = list;
            // Descending by start: a 10:00 run comes before a 09:00 run.
            ProcessEnds.Sort((x, y) => y.StartDate.CompareTo(x.StartDate)); //開始日時で新しい順にソート
        }

        /// <summary>
        /// ボタンクリック（工程日時更新）
        /// </summary>
        private void processEndsCtrl_GetButtonClick(object sender, EventArgs e)
        {
            RefreshProcessEnds();

            //再表示
            ProcessEndChanged = true;
            // ProcessEndChanged makes this update rebuild the list rows from the new ProcessEnds.
            editor.Update(false); //画面に反映
        }

        /// <summary>
        /// 工程日時を開く
        /// </summary>
        private void processEndsCtrl_ItemTextDoubleClick(object sender, DataGridViewCellEventArgs e)
        {
            // RowIndex addresses ProcessEnds directly; this opens the cut result screen for the
            // selected machine at that run's start.
            ProcessEnd x = ProcessEnds[e.RowIndex];
            Viewer.ShowCutResultForm(Seq.SearchConfig.Mc, x.StartDate);
        }

        private void GraphInit()
        {
            // A placeholder series is added before any real series exists; DrawGraph later clears
            // all series.
            graph.AddDummySeries(); //ダミーのSeriesを追加（壊れ対策）
            graph.YAxis.AutomaticMinimum = false;
            graph.XAxis.AutomaticMinimum = false;
            graph.Panel.MarginLeft = 40; //凡例ではなくAxis.Titleをつかって表示するので広げておく
            graph.Panel.MarginRight = 40; //凡例ではなくAxis.Titleをつかって表示するので広げておく
            graph.XAxis.AutomaticMaximum = false;
            // The score axis is capped at 100, while its minimum is left automatic by the line
            // after the next one.
            graph.XAxis.Maximum = 100;
            graph.XAxis.AutomaticMinimum = true;
            graph.XAxis.Increment = 1;
            graph.XAxis.StartPosition = 0;
            graph.XAxis.EndPosition = 95;

            graph.YAxis.Automatic = true;
            // Inverting Y puts index 0, the total, at the top, with the categories below it in
            // GetAll order.
            graph.YAxis.Inverted = true;
            graph.YAxis.StartPosition = 10;
            graph.YAxis.EndPosition = 90;
        }

        private void Draw()
        {
            //機能活用確認ボタン
            pnlTool.Enabled = Seq.Result.Valid;
            // The feature-check button appears only when at least one Feature-category item has a
            // Feature object attached.
            btnConfirmUtilization.Visible = Seq.Result.ItemPears.Any(x => x.Item2.Category == ProgramEvaluationCategory.Feature && x.Item2.Feature != null); //非機能は複数あるがこの時点での個数は不明なので機能でのみ代用

            //主処理
            pnlMain.Visible = Seq.Result.Valid;
            // Each tuple pairs a result item with its config item and a number; the whole tuple
            // goes to GetScoreAndAllocStr.
            List<(ProgramEvaluationResultItem item,ProgramEvaluationConfigItem et,double)> temp = Seq.Result.GetItemsAndEtc();
            // Setting RowCount first resizes the grid, so rows from an earlier, longer result
            // disappear.
            dgv.RowCount = temp.Count;
            temp.ForEach((index, pair) =>
            {
                dgv[clmCat, index].Value = pair.et.Category.Name();
                dgv[clmName, index].Value = pair.et.Summary.Current;
                dgv[clmKey, index].Value = pair.et.Keywords.Select(x=>x.Current).JoinStr(Environment.NewLine);
                dgv[clmScore, index].Value = ProgramEvaluationSeq.GetScoreAndAllocStr(pair);
                DataGridViewCell cell = dgv[clmX, index];
                // Detail is cut to 1000 characters. A null Detail gives an empty cell, plus the
                // weight when developer debug is on.
                cell.Value = pair.item.Detail?.Left(1000) + (Viewer.Config.DeveloperDebug ? $"\nWeight={pair.et.Weight}" : "");
            });

            //再評価値表示
            if (btnRevaluationDisplayEnable.Checked)
            {
                // Revaluation scores are appended by index, so row i combines the i-th item of
                // both results.
                Seq.RevaluationResult.GetItemsAndEtc().ForEach((index, pair) =>
                {
                    dgv[clmScore, index].Value += $" {ArrowSymbol} " + ProgramEvaluationSeq.GetScoreAndAllocStr(pair); //「点数 △ 再評価点数」の形式
                });
            }

            // Links each category to its score label; a category without an entry gets no label
            // text.
            Dictionary<ProgramEvaluationCategory, Label> categoryAndLabel = new Dictionary<ProgramEvaluationCategory, Label>()
            {
                [ProgramEvaluationCategory.CycleTime] = lblCycleTimeScore,
                [ProgramEvaluationCategory.Program] = lblPrgScore,
                [ProgramEvaluationCategory.Feature] = lblFeatureScore,
                [ProgramEvaluationCategory.Comment] = lblCommentScore,
            };
            lblTotalScore.Text = $"{Seq.Result.TotalScore}";
            lblTotalScoreStars.Text = ProgramEvaluationSeq.GetStars(Seq.Result);
            foreach (ProgramEvaluationCategory x in ProgramEvaluationCategoryMixIn.GetAll())
            {
                int v = Seq.Result.GetCategoryScore(x);
                if (categoryAndLabel.ContainsKey(x).Not())
                {
                    continue;
                }
                categoryAndLabel[x].Text = $"{v}";
            }
            if (btnRevaluationDisplayEnable.Checked)
            {
                // Gives labels such as "85 <arrow> 90", with the original value first and the
                // revaluation value after it.
                lblTotalScore.Text += $" {ArrowSymbol} {Seq.RevaluationResult.TotalScore}";
                lblTotalScoreStars.Text += $" {ArrowSymbol} {ProgramEvaluationSeq.GetStars(Seq.RevaluationResult)}";
                foreach (ProgramEvaluationCategory x in ProgramEvaluationCategoryMixIn.GetAll())
                {
                    int v = Seq.RevaluationResult.GetCategoryScore(x);
                    if (categoryAndLabel.ContainsKey(x).Not())
                    {
                        continue;
                    }
                    categoryAndLabel[x].Text += $" {ArrowSymbol} {v}";
                }
            }

            //グラフ表示
            DrawGraph();
        }

        private void DrawGraph()
        {
            // All series are removed first, so redrawing never stacks bars from an earlier draw.
            graph.Series.Clear();
            AddHorizBarSeries(graph, Seq.Result, Color.Aqua, Color.Yellow);
            if (btnRevaluationDisplayEnable.Checked)
            {
                // Passing Seq.Result as resultDiff makes the green bars show only the gain stacked
                // on the original bars.
                AddHorizBarSeries(graph, Seq.RevaluationResult, Color.Green, Color.Green, Seq.Result);
            }
            graph.Refresh();
        }
        /// <summary>
        /// Row 0 holds the total and the following rows hold each category. Two series are used so
        /// the total and the categories can have different colours; each series carries zeros in
        /// the other series' rows. With resultDiff, each value becomes max(value - diff, 0): a
        /// revaluation total of 90 over 85 adds a 5-wide bar so the stack ends at 90, and a lower
        /// revaluation adds nothing.
        /// </summary>
        private void AddHorizBarSeries(TChartEx g, ProgramEvaluationResult result, Color totalColor, Color categColor, ProgramEvaluationResult resultDiff = null)
        {
            //指定値一覧
            List<ProgramEvaluationCategory> categs = ProgramEvaluationCategoryMixIn.GetAll();
            List<string> labels = new List<string>();
            List<int> xs = new List<int>();
            labels.Add(TotalScoreText);
            xs.Add(result.TotalScore);
            labels.AddRange(categs.Select(x => x.Name()));
            xs.AddRange(categs.Select(x => result.GetCategoryScore(x)));

            if (resultDiff != null)
            {
                List<int> xsDiff = new List<int>();
                xsDiff.Add(resultDiff.TotalScore);
                xsDiff.AddRange(categs.Select(x => resultDiff.GetCategoryScore(x)));
                xs.Indexes().ToList().ForEach(i => xs[i] = Math.Max(xs[i] - xsDiff[i], 0));
            }

            // Total only; the category rows are zero here so only the total colour shows on row 0.
            List<(string, int)> totalValues = xs.Indexes().Select(i => (i == 0) ? (labels[i], xs[i]) : ("", 0)).ToList(); //0番目の合計のみ
            List<(string, int)> categValues = xs.Indexes().Select(i => (i != 0) ? (labels[i], xs[i]) : ("", 0)).ToList(); //0番目の合計以外

            //Horizontal Bar chart
            HorizBar total = g.AddHorizBarSeries(totalValues.Select(x => x.Item2).ToList(), totalValues.Indexes().ToList(), totalValues.Select(x => x.Item1).ToList(), totalColor.ChangeA(127));
            // Stacking lets a later series with the same row index extend these bars instead of
            // overlapping them.
            total.MultiBar = MultiBars.Stacked;
            total.Marks.Visible = false;
            total.AutoMarkPosition = false;
            total.BarHeightPercent = 60;
            total.SideMargins = false;
            total.Pen.Color = totalColor;

            HorizBar categ = g.AddHorizBarSeries(categValues.Select(x => x.Item2).ToList(), categValues.Indexes().ToList(), categValues.Select(x => x.Item1).ToList(), categColor.ChangeA(127));
            categ.MultiBar = MultiBars.Stacked;
            categ.Marks.Visible = false;
            categ.AutoMarkPosition = false;
            categ.BarHeightPercent = 60;
            categ.SideMargins = false;
            categ.Pen.Color = categColor;
        }

        private void outputShortcutFileCtrl_Click(object sender, EventArgs e)
        {
            // editor.Update(true) runs first so edits still in the controls reach Seq.SearchConfig
            // before it is copied.
            ProgramEvaluationShareConfig config = new ProgramEvaluationShareConfig();
            //画面更新
            editor.Update(true);

            //画面表示項目をセット
            config.SearchConfig.CopyFrom(Seq.SearchConfig);

            //情報をセット
            if (ShareFileMngLib.OutputShareConfig(config).Not())
            {
                // Shown when writing the share file reports failure.
                Program.ShowErrMsgBox();
            }
        }

        private void btnExcelOut_Click(object sender, EventArgs e)
        {
            // Without a valid result, ThrowException stops the handler before any Excel output.
            if (Seq.Result.Valid.Not())
            {
                ThrowException(ResStr(6));
            }
            // The revaluation flag is passed so the workbook matches what the screen shows.
            new ProgramEvaluationExcel(Seq, btnRevaluationDisplayEnable.Checked).Output(this);
            Toast.Show(ResStr(7));
        }

        /// <summary>
        /// テーブル表示
        /// </summary>
        private void btnConfirmUtilization_Click(object sender, EventArgs e)
        {
            Seq.ShowConfirmUtilization();
            // Redraws so the screen reflects Seq's state after ShowConfirmUtilization returns.
            Draw();
        }
        /// <summary>
        /// 再評価値も表示する
        /// </summary>
        private void btnRevaluationDisplayEnable_CheckedChanged(object sender, EventArgs e)
        {
            // Draw reads the checkbox, so toggling it adds or removes the revaluation values and
            // the green bars.
            Draw();
        }
        /// <summary>
        ///  「プログラム評価」ボタン
        /// </summary>
        /// <remarks>ここから再評価</remarks>
        private void btnProgramEval_Click(object sender, EventArgs e)
        {
            // Order matters: controls are first pushed into the config, the result is then
            // recomputed from it, and only then drawn.
            Skin.Log(this.Method(), "", () =>
            {
                editor.Update(true);
                Seq.RefreshResult();
                Draw();
            });
        }
        /// <summary>
        /// Text is looked up by this form's name and a number, so each number above refers to one
        /// entry for this form.
        /// </summary>
        private static string ResStr(int no)
        {
            return ViewerPlugin.ResStr.Get(nameof(ProgramEvaluationForm), no);
        }
    }
}
