/*
 * Lets the user choose a consideration date range and equipment, searches
 * improvement-consideration history through the Seq object, and shows the result as a graph above
 * a table. Control values and the shared search condition (Seq.Config.SearchCondition) are kept in
 * step by the editor: CtlToConfig copies controls into the condition, ConfigToCtl copies back, and
 * Validate repairs the condition. Load wires the equipment list and initialises the child controls
 * with Seq, Shown runs the first search, and the update button searches again. SearchAndDraw
 * marshals onto the UI thread, runs the search, draws, and shows or hides the content panel.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;
using EvlaTix.KaizenConsiderHistoryPlugin.Ctrls;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Controls;
using EvlaTix.KMLib.Forms;
using EvlaTix.ViewerPluginBase;
using EvlaTix.KMV.Controls;
using Ralvero.Common;
using Ralvero.Common.Data;
using Ralvero.Common.UI;

namespace EvlaTix.KaizenConsiderHistoryPlugin.Forms
{
    /// <summary>
    /// 改善検討履歴画面。
    /// </summary>
    public partial class KaizenConsiderHistoryForm : MdiChildFormBase
    {
        /// <summary>
        /// 改善検討履歴処理。
        /// </summary>
        private KaizenConsiderHistorySeq Seq { get; }

        /// <summary>
        /// 画面設定。
        /// </summary>
        private Config Config { get => Seq.Config; }

        /// <summary>
        /// 改善検討履歴検索条件。
        /// </summary>
        private GalleVio.AzureDb.SearchConditions.KaizenConsiderResultSearchCondition Condition { get => Config.SearchCondition; }


        /// <summary>
        /// コンストラクタ。
        /// </summary>
        public KaizenConsiderHistoryForm() : base()
        {
            InitializeComponent();

            // In design mode the constructor stops here, so Gui setup and resource text lookups
            // run only at runtime.
            if (Program.IsDesignMode)
            {
                return;
            }

            Gui.Init(this);

            ControlMixIn.ChangeFont(this);
            ControlMixIn.RefreshTabIndex(this);

            // The designer's placeholder texts are replaced by this form's resource strings,
            // chosen by number through ResStr.
            btnUpdate.Text = ResStr(5);
            ctrlDateRange.Text = ResStr(6);
            ctrlMcSelect.Text = ResStr(7);
            btnOutputExcel.Text = ResStr(8);
            btnColumnVisibleConfig.Text = ResStr(9);
            btnReset.Text = ResStr(10);
            ConfigTitle = ResStr(11);
            Text = ResStr(12);
        }

        /// <summary>
        /// 改善検討履歴処理付きのコンストラクタ。
        /// </summary>
        /// <param name="seq">改善検討履歴処理</param>
        public KaizenConsiderHistoryForm(KaizenConsiderHistorySeq seq) : this()
        {
            // Seq is set only after this() has run, so the parameterless constructor must not
            // touch Seq, Config or Condition; without this constructor Seq stays null and Load
            // would fail.
            Seq = seq;
        }

        /// <summary>
        /// メニューIDを取得する。
        /// </summary>
        public override string MenuId
        {
            get
            {
                return ViewerPlugin.MenuId;
            }
        }

        /// <summary>
        /// 画面ロード時の処理。
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void KaizenConsiderHistoryForm_Load(object sender, EventArgs e)
        {
            // 非表示時の処理
            pnlContent.Visible = false;

            // The equipment selector fetches its candidates lazily from Seq.AccesableMcs rather
            // than receiving a fixed list.
            ctrlMcSelect.GetMcInfosFunc = () => Seq.AccesableMcs;
            // The previously selected equipment goes through ValidateMcInfos, and only the
            // resulting McIds are stored in the condition.
            Condition.SelectedMcIdList = ctrlMcSelect.ValidateMcInfos(Seq.SelectedMcs).ToList(x => x.McId);

            // ResetColumns runs after Init because the table is given Seq first.
            ctrlHistoryTable.Init(Seq);
            ctrlHistoryTable.ResetColumns();

            ctrlHistoryGraph.Init(Seq);

            // Passing false pushes the condition out to the controls instead of reading the
            // controls back over it.
            editor.Update(false);
        }

        /// <summary>
        /// 画面表示時の処理。
        /// </summary>
        /// <param name="sender">発生事象。</param>
        /// <param name="e">発生事象の状態。</param>
        private void KaizenConsiderHistoryForm_Shown(object sender, EventArgs e)
        {
            // Refresh paints the form before the search starts.
            Refresh();
            SearchAndDraw(true);
        }

        /// <summary>
        /// コントロールに変化があった場合の処理
        /// </summary>
        /// <param name="sender">イベントハンドラ。</param>
        /// <param name="e">引数。</param>
        private void ctrl_Change(object sender, ConfigCtlChangeEventArgs e)
        {
            // The change event itself decides whether the control values are written back into the
            // condition.
            editor.Update(e.DoCtlToConfig);
        }

        /// <summary>
        /// 設定情報の変更時に表示内容を変更する。
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void editor_ConfigToCtl(object sender, EventArgs e)
        {
            // The range control's Min and Max hold the selected from and to dates of the
            // condition.
            ctrlDateRange.Min = Condition.ConsideredFromDate;
            ctrlDateRange.Max = Condition.ConsideredToDate;

            // Equipment is shown from Seq.SelectedMcs, not rebuilt from
            // Condition.SelectedMcIdList.
            ctrlMcSelect.McInfos = Seq.SelectedMcs;
        }

        /// <summary>
        /// コントロールの内容を設定情報に反映する。
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void editor_CtlToConfig(object sender, EventArgs e)
        {
            Condition.ConsideredFromDate = ctrlDateRange.Min;
            Condition.ConsideredToDate = ctrlDateRange.Max;
            Condition.SelectedMcIdList = ctrlMcSelect.McInfos.ToList(x => x.McId);
        }

        /// <summary>
        /// 設定情報に不足している箇所がある場合は補い、整合性がとれていない場合は修正する
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void editor_Validate(object sender, EventArgs e)
        {
            // Condition.Validate fills in missing values and corrects inconsistent ones.
            Condition.Validate();
        }

        #region 検索条件に関するイベント

        /// <summary>
        /// リセットボタンを押したときの処理。
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void btnReset_Click(object sender, EventArgs e)
        {
            // Cancelling the confirmation leaves the condition and controls unchanged.
            if (!(MsgBox.Show(ResStr(1), ResStr(2), MsgBoxButtons.OkCancel).IsOk()))
            {
                return;
            }

            // The condition is reinitialised with an empty list, and editor.Update(false) then
            // pushes the cleared values to the controls.
            Condition.InitForHistory(new List<string>());
            editor.Update(false);
        }

        /// <summary>
        /// 更新ボタンを押したときの処理。
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void btnUpdate_Click(object sender, EventArgs e)
        {
            // Update() with no argument copies the controls into Condition, so the emptiness check
            // below sees what is on screen.
            editor.Update(); // CtlをConditionに反映させる
            // With no equipment selected, a warning is shown and no search runs.
            if (!(Condition.SelectedMcIdList.Any()))
            {
                MsgBox.Show(ResStr(3), ResStr(4), MsgBoxButtons.Ok, MessageBoxIcon.Warning);
                return;
            }

            SearchAndDraw(true);
        }
        #endregion 検索条件に関するイベント

        #region 表に関する処理

        /// <summary>
        /// 検索を実施し、描画を行う。
        /// </summary>
        /// <param name="cancelable">キャンセル可能か。デフォルトは <see langword="false"/> 。</param>
        public void SearchAndDraw(bool cancelable = false)
        {
            this.BeginInvokeIfRequired(() =>
            {
                try
                {
                    // The condition is pushed to the controls again before searching.
                    editor.Update(false);

                    // If the search reports false, the method returns before drawing, and the
                    // content panel's visibility stays as it was.
                    if (!Seq.SearchHistoryAndPrepareDisplayData(cancelable))
                    {
                        return;
                    }
                    var done = Draw(cancelable);

                    // The graph height is set only when the panel was hidden before, so later
                    // searches keep the split the user dragged. For example, with a 643 px panel
                    // and a 10 px splitter, the graph gets (643 - 10) / 2 = 316 px.
                    var origin = pnlContent.Visible;
                    pnlContent.Visible = done;
                    if (origin)
                    {
                        return;
                    }
                    ctrlHistoryGraph.Height = (pnlContent.Height - splitterContent.Height) / 2;
                }
                catch (Exception ex)
                {
                    // Errors are recorded and shown in a message box rather than propagated out of
                    // the posted delegate.
                    Program.SetErr(ex);
                    Program.ShowErrMsgBox(ex, MsgBoxButtons.Ok);
                }

            });
        }

        /// <summary>
        /// 描画を行う。
        /// </summary>
        /// <param name="cancelable">キャンセル可能か。</param>
        /// <returns>途中で処理がキャンセルされた場合は <see langword="false"/> を、それ以外は <see langword="true"/> を返します。</returns>
        private bool Draw(bool cancelable = false)
        {
            // Without cancellation, both controls draw directly with null progress args and no
            // progress dialog.
            if (!cancelable)
            {
                ctrlHistoryTable.Draw(null);
                ctrlHistoryGraph.Draw(null);
                return true;
            }

            var done = false;
            Skin.ExceptionResult(() =>
            {
                // The progress dialog uses resource string 3 as its text.
                Skin.CancelableProgress(ResStr(3), (args) =>
                {
                    this.BeginInvokeIfRequired(() =>
                   {
                       // Cancellation is checked after each of the two drawing steps, and done
                       // becomes true only if both finish.
                       ctrlHistoryTable.Draw(args);
                       if (args.CancellationPending)
                       {
                           return;
                       }

                       ctrlHistoryGraph.Draw(args);
                       if (args.CancellationPending)
                       {
                           return;
                       }

                       done = true;
                   });
                });
            });
            return done;
        }

        #endregion 表に関する処理

        #region イベント

        /// <summary>
        /// 表示列設定ボタンクリックイベント。
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void btnColumnVisibleConfig_Click(object sender, EventArgs e)
        {
            ctrlHistoryTable.SelectVisibleClms();
        }

        /// <summary>
        /// 出力ボタンクリックイベント。
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void btnOutputExcel_Click(object sender, EventArgs e)
        {
            // Export runs only while the content panel is visible, that is, after a draw that
            // completed.
            if (!pnlContent.Visible)
            {
                return;
            }
            ctrlHistoryTable.ExportExcel();
        }

        #endregion イベント

        /// <summary>
        /// リソースのメッセージを返す。
        /// </summary>
        /// <param name="no"></param>
        /// <returns></returns>
        private static string ResStr(int no)
        {
            // Strings are looked up by this form's class name and the given number.
            return ViewerPlugin.ResStr.Get(nameof(KaizenConsiderHistoryForm), no);
        }
    }
}
