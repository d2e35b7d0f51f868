/*
 * Provides an editing screen where a user loads a cut result, picks one executed program span, and
 * changes the feed and spindle speed of that block. Loading runs RefreshCutResult on the UI
 * thread; it builds the sequences, graphs and trend choices and fills the span grid. The span
 * grid, the two code grids and graph clicks all hand a span to HighlightSeq.SpanChange, and
 * HighlightSeq_SpanChanged redraws the code, tool, speed and graph views. The Apply button writes
 * the edit into the shared NcPrgEditSeq and re-estimates the after-edit trend and time. The output
 * button writes each edited program next to its original. Result, EditSeq and
 * HighlightSeq.SelectedSpan are the shared state; EditSeq and HighlightSeq must be created in Load
 * before any selection or drawing.
 */
namespace EvlaTix.NcProgramEditPlugin.Forms
{
    using Ralvero.Common.Data;
    using Ralvero.Common.UI;
    using EvlaTix.KMLib;
    using EvlaTix.KMLib.Controls;
    using EvlaTix.KMLib.CutResults;
    using EvlaTix.KMLib.CutResults.CutPaths;
    using EvlaTix.KMLib.Forms;
    using EvlaTix.KMLib.Mc;
    using EvlaTix.KMLib.Mc.PrgCommentInfos;
    using EvlaTix.KMLib.ShareConfigs;
    using EvlaTix.KMLib.ToolRelated;
    using EvlaTix.KMLib.Work;
    using EvlaTix.NcProgramEditPlugin.Controls;
    using EvlaTix.ViewerPluginBase;
    using GalleVio;
    using GalleVio.Enums;
    using GalleVio.LoadViews;
    using GalleVio.SqlServerModel;
    using System;
    using System.Collections.Generic;
    using System.ComponentModel;
    using System.Data;
    using System.Drawing;
    using System.IO;
    using System.Linq;
    using System.Threading;
    using System.Windows.Forms;

    /// <summary>
    /// MDI child form that links the result search panel, the trend graph, the cut path graphs and
    /// the before/after program grids around one selected span.
    /// </summary>
    public class EditForm : MdiChildFormBase
    {
        /// <summary>
        /// Holds one display item per trend that EditSeq offers and is rebuilt by every successful
        /// RefreshCutResult; it is the item source of cboGraphType, and the Hidden attribute keeps
        /// the designer from serializing it.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        private List<CutResultGraphDisplayItem> DisplayGraphItems { get; } = new();
        #region コンポーネント設計
        /// <summary>
        /// Owns design-time components such as the editor, and is disposed in Dispose.
        /// </summary>
        private IContainer components;
        private KmSplitContainer split;
        private Panel panel1;
        private Panel panel2;
        private KmSplitContainer kmSplitContainer1;
        private Panel panel3;
        private Panel pnlGraphs;
        private KmDataGridView dgvTool;
        private Panel panel5;
        private TableLayoutPanel tableLayoutPanel1;
        private Panel panel7;
        private Panel panel6;
        private KmDataGridView dgvPgSpan;
        private Panel panel8;
        private CutGraph graph;
        private KmDataGridView dgvPgAfter;
        private System.Windows.Forms.Label lblAfter;
        private KmDataGridView dgvPgBefore;
        private System.Windows.Forms.Label lblBefore;
        private TableLayoutPanel tableLayoutPanel2;
        private DataGridViewTextBoxColumn clmPgName;
        private DataGridViewTextBoxColumn clmBlock;
        private DataGridViewTextBoxColumn clmTNo;
        private Panel panel11;
        private Ralvero.Common.UI.LinerPanel linerPanel1;
        private System.Windows.Forms.ComboBox cboGraphType;
        private Ralvero.Common.UI.LabelEx labelEx1;
        private CutPathGraphs cutPathGraphs;
        private Ralvero.Common.UI.LinerPanel linerPanelToolBar;
        private Ralvero.Common.UI.LinerPanel linerPanelToolBarArea;
        private Panel panel12;
        private KmButton btnWindow;
        private KmButton btnEdit;
        private KmButton btnSave;
        private DataGridViewTextBoxColumn Column3;
        private DataGridViewTextBoxColumn Column4;
        private DataGridViewTextBoxColumn Column1;
        private DataGridViewTextBoxColumn Column2;
        private DataGridViewTextBoxColumn clmToolHeader;
        private DataGridViewTextBoxColumn clmToolValue;
        private KmButton btnEditPrg;
        private Panel panel4;
        private Ralvero.Common.UI.LinerPanel linerPanel14;
        private Ralvero.Common.UI.LinerPanel linerPanel2;
        private PrimaryButton btnPrgOut;
        private System.Windows.Forms.Label lblAfterGraph;
        private System.Windows.Forms.Label lblBefoGraph;
        private Ralvero.Common.UI.LabelEx labelEx2;
        private Ralvero.Common.UI.LinerPanelSeparator linerPanelSeparator1;
        private Panel panel13;
        private Ralvero.Common.UI.LinerPanel linerPanel3;
        private Panel panel14;
        private SpeedInfoCtrl AfterSpeedCtrl;
        private SpeedInfoCtrl BefoSpeedCtrl;
        private CutResultSearchCtrl ctrlSearch;
        private Ralvero.Common.UI.Editor editor;
        private Panel pnlAfterSpeedInfo;
        private Panel pnlBeforeSpeedInfo;
        private Panel pnlMaxMcValueB;
        private Panel pnlMaxMcValueA;
        private TableLayoutPanel tableLayoutPanel3;
        private Ralvero.Common.UI.LinerPanel lpMaxMainAxisRev;
        private Ralvero.Common.UI.LinerPanel lpMaxFeedRate;
        private System.Windows.Forms.Label label1;
        private System.Windows.Forms.Label lblMcMaxRev;
        private System.Windows.Forms.Label label4;
        private System.Windows.Forms.Label lblMcMaxFeed;
        #endregion

        /// <summary>
        /// コントロール群
        /// </summary>
        public Control DefaultGraphParent { get; set; }
        /// <summary>
        /// Replaced by a new instance on every successful RefreshCutResult, so edits recorded in
        /// AfterEditInfo for an earlier result are discarded when a new result is loaded.
        /// </summary>
        private NcPrgEditSeq EditSeq { get; set; }
        /// <summary>
        /// Non-null only while pnlGraphs is hosted in the separate window that btnWindow_Click
        /// opens; it is reset to null when that window closes.
        /// </summary>
        private Form GraphFrm { get; set; }
        /// <summary>
        /// Created once in Load; RefreshCutResult only swaps its Result, so the event subscription
        /// made in Load stays in place.
        /// </summary>
        private HighlightSeq HighlightSeq { get; set; }
        /// <summary>
        /// プログラム編集対象結果
        /// </summary>
        public ICutResult Result { get; set; }
        /// <summary>
        /// Created in Load for the result's target path with an invalid tool number;
        /// CtrlSearch_Search reloads it, and RefreshCutResult copies its Result into this form.
        /// </summary>
        private CutResultSeq Seq { get; set; }

        /// <summary>
        /// 編集結果情報
        /// </summary>
        private PgEditInfo AfterEditInfo { get { return this.EditSeq.AfterEditInfo; } }
        /// <summary>
        /// 編集後グラフ色
        /// </summary>
        private Color AfterGraphColor { get { return Color.CornflowerBlue; } }
        /// <summary>
        /// 編集前結果情報
        /// </summary>
        private PgEditInfo BefoEditInfo { get { return this.EditSeq.BefoEditInfo; } }
        /// <summary>
        /// 編集前グラフ色
        /// </summary>
        private Color BefoGraphColor { get { return Color.GreenYellow; } }
        /// <summary>
        /// 工具群
        /// </summary>
        private Tools CurrentTools { get { return this.Result.Tools; } }
        /// <summary>
        /// プログラム行数に編集済みを示す色
        /// </summary>
        private Color EditedColor { get { return Color.GreenYellow; } }
        /// <summary>
        /// パス番号
        /// </summary>
        private int PathNo { get { return this.Result.TargetPathNo; } }
        /// <summary>
        /// パス結果
        /// </summary>
        private PathResult PathResult { get { return this.EditSeq.PathResult; } }
        /// <summary>
        /// パス工具
        /// </summary>
        private PathTools PathTools { get { return this.Result.Tools.GetPathTools(this.Result.TargetPathNo); } }
        /// <summary>
        /// Passed to ctrlSearch.InfoDrawSwitch on every Draw.
        /// </summary>
        public bool SearchEnabled { get; set; }
        /// <summary>
        /// Shared with ctrlSearch through Init; CtrlSearch_Search reads the selected machine from
        /// this same instance.
        /// </summary>
        internal CutResultSearchConfig Config { get; set; } = new CutResultSearchConfig();

        /// <summary>
        /// 現在のプログラム名称(DGVから参照する時用)
        /// </summary>
        private string CurrentDgvPrgName { get; set; } = "";

        /// <summary>
        /// Builds the controls, then applies runtime-only setup: theme, font, tab order, localized
        /// texts and the graph link.
        /// </summary>
        public EditForm()
        {
            InitializeComponent();
            // In design mode the form stops after InitializeComponent, so resource strings, Gui
            // and the graph attachment are never touched there.
            if(Program.IsDesignMode) return;
            Gui.Init(this);
            this.ChangeFont();
            this.RefreshTabIndex();

			// Replaces the placeholder texts set in InitializeComponent with entries from the
			// PrgCodeViewCtrl resource table.
			lblAfterGraph.Text = ResStr(26);
			lblBefoGraph.Text = ResStr(27);
			labelEx2.Text = ResStr(28);
			labelEx1.Text = ResStr(29);
			btnEditPrg.Text = ResStr(30);
			clmPgName.HeaderText = ResStr(31);
			clmBlock.HeaderText = ResStr(32);
			clmTNo.HeaderText = ResStr(33);
			btnPrgOut.Text = ResStr(34);
            this.Text = ResStr(35);
			label4.Text = ResStr(41);
			label1.Text = ResStr(42);

            // cutPathGraphsの表示を固定
            this.cutPathGraphs.AttachCutGraphControl(this.graph);
            // cutPathGraphs follows the time graph through AttachCutGraphControl, and any state
            // change it reports triggers a full Draw.
            this.cutPathGraphs.StateChange += this.CutPathGraphs_StateChange;
        }

        private void CutPathGraphs_StateChange(object sender, EventArgs e)
        {
            // Invoke runs Draw synchronously on the UI thread, so the event may be raised from
            // another thread without touching controls off-thread.
            this.Invoke(new Action(() => this.Draw()));
        }

        /// <summary>
        /// Reports the plugin's menu id so the host can associate this form with its menu entry.
        /// </summary>
        public override string MenuId { get { return ViewerPlugin.MenuId; } }

        /// <summary>
        /// 工具ヘッダ(HeaderList)非DB部参照用
        /// </summary>
        public List<string> ToolDgvHeaderList
        {
            // Builds a new list on every read; its eleven entries are row labels, and their order
            // must match the eleven values from GetToolDgvDataStrs because row i pairs label i
            // with value i.
            get
            {
                return new List<string>()
                {
                    ResStr(5),
                    ResStr(6),
                    ResStr(7),
                    ResStr(8),
                    ResStr(9),
                    ResStr(10),
                    ResStr(11),
                    ResStr(12),
                    ResStr(13),
                    ResStr(14),
                    ResStr(15),
                };
            }
        }
        /// <summary>
        /// 工具情報群
        /// </summary>
        private ToolInfos ToolInfos
        {
            // Lookup tables from the viewer's database manager, used to turn tool subcategory,
            // maker and substrate codes into display names.
            get
            {
                return Program.Viewer.DbManager.ToolInfos;
            }
        }

        /// <summary>
        /// 表示グラフ変更(色つける)
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void btnEdit_Click(object sender, EventArgs e)
        {
            // Opens the path graph display settings, then has the editor refresh its controls
            // without committing.
            this.cutPathGraphs.EditSetting();
            this.editor.Update(false);
        }

        /// <summary>
        /// プログラム編集(適用ボタン)
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void btnEditPrg_Click(object sender, EventArgs e)
        {
            try
            {
                // 主軸回転数/送り速度限界チェック
                var afterSpeedInfo = this.AfterSpeedCtrl.GetEditedSpeedInfo();
                bool showWarning = false;
                // When the spindle limit check fails, the user chooses: Cancel leaves with nothing
                // edited, while OK clamps modal S to the machine limit and marks the control for a
                // later refresh.
                if(this.EditSeq.CheckMainAxisRevLimit(afterSpeedInfo).Not())
                {
                    var ret = MsgBox.Show(ResStr(37), ResStr(38), MsgBoxButtons.OkCancel);
                    if(ret.IsNotOk()) return;
                    this.EditSeq.ModalSToLimit(afterSpeedInfo);
                    showWarning = true;
                }
                // Same choice for the feed limit; both checks can clamp in one click, and both
                // still continue to the edit.
                if(this.EditSeq.CheckFeedSpeedLimit(afterSpeedInfo).Not())
                {
                    var ret = MsgBox.Show(ResStr(39), ResStr(40), MsgBoxButtons.OkCancel);
                    if(ret.IsNotOk()) return;
                    this.EditSeq.ModalFToLimit(afterSpeedInfo);
                    showWarning = true;
                }
                // The read-only before-side control supplies the original speeds that EditPrg
                // compares against.
                var befoSpeedInfo = this.BefoSpeedCtrl.GetEditedSpeedInfo();

                // プログラムにブロック番号が埋め込まれていない環境では、対象行がプログラムにない可能性があるのでチェックしておく
                if(this.dgvPgAfter.SelectedRows[0].Index != this.HighlightSeq.SelectedSpan.BlockNo)
                {
                    MsgBox.Show(ResStr(16));
                    return;
                }
                // プログラム編集実行
                if(this.EditSeq.EditPrg(this.HighlightSeq.SelectedSpan, befoSpeedInfo, afterSpeedInfo).Not())
                {
                    Program.ThrowException();
                }
                // The code grids are redrawn first so that the new edited rows are coloured;
                // DrawAfterTrend then sets AfterEditInfo.TotalMinute before Draw prints it in
                // lblAfter, so this order matters.
                this.DrawPrgCodeBefore();
                this.DrawPrgCodeAfter();
                // 変更後トレンドはプログラムでは描けない
                this.DrawAfterTrend();
                this.Draw();
                // After clamping, the control still shows the user's over-limit entry, so the
                // clamped values are written back to it.
                if(showWarning)
                {
                    // 入力制限を下回る値に修正して表示しておく
                    this.AfterSpeedCtrl.SetSpeedInfo(afterSpeedInfo, this.EditSeq.CurrentTool);
                }
            }
            catch(Exception ex)
            {
                // The error is recorded through Program before the formatted message is shown.
                Program.SetErr(ex);
                MsgBox.Show(string.Format(ResStr(17), ex.Message));
            }
        }

        /// <summary>
        /// 変更後グラフ作成
        /// </summary>
        private void DrawAfterTrend()
        {
            // Estimates the after-edit curve for the selected trend by rescaling each before
            // sample. Each edited row contributes the sample indexes that fall inside its executed
            // spans, and each such sample has its time step divided and its value multiplied by
            // the edit's speed factor. Samples outside any edited row keep their time steps and
            // values.
            var item = this.cboGraphType.SelectedItem<CutResultGraphDisplayItem>();
            var befoTrend = this.PathResult.GetTrend(item.TrendInfo);
            var befoMinutes = this.PathResult.GetTrendMinutes(item.TrendInfo);
            // 編集プログラムを網羅した速度情報リスト
            var speedInfos = new KeyValueList<SpeedInfo, List<int>>();
            // Builds one entry per edited program row. Its value lists the distinct trend sample
            // indexes that fall inside any executed span of that row in its own program.
            foreach(var pgkey in this.AfterEditInfo.ProgramEditInfo.Keys.ToList())
            {
                // Lists every executed span of this edited row in its own program; the SelectMany
                // below merges their sample indexes and removes duplicates.
                var spans = this.PathResult.GetPrgSpans(pgkey.PgName, pgkey.RowNo);
                speedInfos.Add(this.AfterEditInfo.ProgramEditInfo[pgkey], spans
                    .SelectMany(x => this.PathResult.GetIndexListFromSpan(item.TrendInfo.TrendType.GetValueOrDefault(), x))
                    .Distinct()
                    .ToList());
            }
            // 変更後の時間
            var afterMinute = new List<double>();
            // 変更後のトレンド
            var afterTrend = new List<float>();
            // Builds cumulative minutes. For example, with before minutes [0, 1, 3] and sample 2
            // in a row whose feed goes from 100 to 200 with ModalFIsMin set, ratio and div are
            // both 2, so step 2 becomes 1, the after minutes become [0, 1, 2], and trend value 2
            // is doubled.
            for(int i = 0; i < befoMinutes.Count; i++)
            {
                double afterOffset = 0d;
                double ratio = 1d;
                // Sample 0 has no previous sample, so its step stays 0 and the after time axis
                // starts at 0.
                if(i != 0)
                {
                    afterOffset = befoMinutes[i] - befoMinutes[i - 1];
                }
                // When a sample lies in more than one edited row, FirstOrDefault uses the first
                // entry added.
                if(speedInfos.Any(x => x.Value.Contains(i)))
                {
                    // 速度情報が編集されている場合は逆算する
                    var info = speedInfos.FirstOrDefault(x => x.Value.Contains(i));
                    var speedInfo = info.Key;
                    ratio = speedInfo.ModalF / speedInfo.BeforeModalF;
                    var div = ratio;
                    // When ModalFIsMin is false, the time step is divided by the combined F×S
                    // ratio: feed 100→200 with spindle 1000→1500 gives 200·1500/(100·1000) = 3, so
                    // a 3-minute step becomes 1. The trend value is still scaled by the feed ratio
                    // alone.
                    if(speedInfo.ModalFIsMin.Not())
                    {
                        div = speedInfo.ModalF * speedInfo.ModalS / (speedInfo.BeforeModalF * speedInfo.BeforeModalS);
                    }
                    afterOffset /= div;
                }
                if(i == 0)
                {
                    afterMinute.Add(0);
                }
                else
                {
                    afterMinute.Add(afterMinute[i - 1] + afterOffset);
                }
                afterTrend.Add((befoTrend[i] * ratio).ToFloat());
            }
            // グラフ作成
            this.AfterEditInfo.TotalMinute = afterMinute.Last();
            // The after-edit curve is overlaid on the time graph in the after colour under the
            // series name "AfterGraph".
            this.graph.AddExtraLineGraph(afterMinute, afterTrend, this.AfterGraphColor, "AfterGraph");
        }

        /// <summary>
        /// 適用したものを出力する
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void btnSave_Click(object sender, EventArgs e)
        {
            // The manager disposes the rendered images when the block ends, after all of them have
            // been saved.
            using(var dis = new DisposableManager())
            {
                Ralvero.Common.Data.Skin.ExceptionMsg(() =>
                {
                    // 保存先決定
                    var filePath = Ralvero.Common.Utils.SelectWriteFile(this, "png", $"{Program.Viewer.DocPath}\\{DateTime.Now.ToYYMMDD(true)}_{DateTime.Now.ToHHMMSS(true)}.png");
                    if(filePath.IsNullOrEmpty()) return;
                    // 保存
                    var images = this.cutPathGraphs.GetImages();
                    dis.AddRange(images.Values);
                    foreach(var item in images)
                    {
                        // Each image key becomes a suffix of the chosen name: choosing "out.png"
                        // with a key "XY" writes "out_XY.png" in the same folder.
                        string path = $"{Path.GetDirectoryName(filePath)}\\{Path.GetFileNameWithoutExtension(filePath)}_{item.Key}{Path.GetExtension(filePath)}";
                        item.Value.Save(path);
                    }
                });
            }
        }

        /// <summary>
        /// 設定ボタン
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void btnWindow_Click(object sender, EventArgs e)
        {
            // The square side is the smaller of the form's width and height. When that side is not
            // above the recommended width, it becomes the smaller of the form width and the
            // recommended width; for example, a 1264×761 form and a recommended width of 800 give
            // 800×533.
            int recmmended = Math.Min(this.Width, this.Height);
            recmmended = recmmended > CutPathGraphs.RecomendedWindowWidth ? recmmended : Math.Min(this.Width, CutPathGraphs.RecomendedWindowWidth);
            // The button toggles: the first click detaches the graph panel into a new owned
            // window, and the next click closes that window.
            if(this.GraphFrm is null)
            {
                var form = new Form()
                {
                    BackColor = this.BackColor,
                    ShowIcon = false,
                    StartPosition = FormStartPosition.CenterScreen,
                    Owner = this,
                    Width = recmmended,
                    Height = recmmended * 2 / 3,
                    Font = this.Font,
                    MaximizeBox = true,
                };
                // Reparenting moves the live pnlGraphs control into the new window;
                // DefaultGraphParent, captured in Load, is where the FormClosed handler puts it
                // back.
                this.pnlGraphs.Parent = form;
                // トレンドを単独でみている想定でスケール１にする
                this.cutPathGraphs.IsSeparatedWindow = true;
                form.Show();
                // Runs on every close, whether from the button or from the window frame, so the
                // panel always returns home and GraphFrm is cleared.
                form.FormClosed += (_, __) =>
                {
                    // 親に戻る
                    this.pnlGraphs.Parent = this.DefaultGraphParent;
                    this.cutPathGraphs.IsSeparatedWindow = false;
                    this.GraphFrm = null;
                    this.Draw();
                };
                this.GraphFrm = form;
            }
            else
            {
                this.GraphFrm.Close();
                this.GraphFrm = null;
            }
            // Redraws after either toggle so that the graphs fit their current host.
            this.Draw();
        }

        /// <summary>
        /// トレンド変更
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void cboGraphType_SelectedIndexChanged(object sender, EventArgs e)
        {
            // The chosen trend becomes the only series on the graph, drawn visible in the before
            // colour; the after-edit estimate is then added on top of that redrawn graph.
            var item = this.cboGraphType.SelectedItem<CutResultGraphDisplayItem>();
            item.Visible = true;
            item.Color = this.BefoGraphColor;
            this.graph.DisplayGraphItems = new List<CutResultGraphDisplayItem> { item };
            this.graph.Draw(true);
            this.DrawAfterTrend();
        }

        /// <summary>
        /// 関連する行を太線で表示する
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void dgvPgAfter_SelectionChanged(object sender, EventArgs e)
        {
            // Both program grids route through SpanChangeFromPgRow, where the selected row index
            // is the program row number.
            if(this.dgvPgAfter.SelectedRows.Count <= 0) return;
            var index = this.dgvPgAfter.SelectedRows[0].Index;
            SpanChangeFromPgRow(index);
        }

        /// <summary>
        /// 関連する行を太線で表示する
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void dgvPgBefore_SelectionChanged(object sender, EventArgs e)
        {
            if(this.dgvPgBefore.SelectedRows.Count <= 0) return;
            var index = this.dgvPgBefore.SelectedRows[0].Index;
            SpanChangeFromPgRow(index);
        }

        /// <summary>
        /// 実行ブロック一覧をクリックした際に各関連情報を画面に反映させる
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void dgvPgSpan_SelectionChanged(object sender, EventArgs e)
        {
            if(this.dgvPgSpan.SelectedRows.Count <= 0) return;
            // リフレッシュで消えている可能性があるのでタグにくっついている情報を使う
            var select = this.dgvPgSpan.SelectedRows[0].TagOrDefault<PrgSpan>();
            // Selection from this grid is handed to HighlightSeq like selection from the code
            // grids and the graph.
            this.HighlightSeq.SpanChange(select);
        }

        /// <summary>
        /// Refreshes every view that depends on state: it disables the main panel without a result,
        /// and enables Apply and both speed panels only when a span is selected. The machine limit
        /// panels show if either limit is enabled, and each limit row shows only when its own flag
        /// is set. It reads AfterEditInfo and BefoEditInfo, so EditSeq must already exist.
        /// </summary>
        private void Draw()
        {
            this.pnlMain.Enabled = this.Result.IsNull.Not();
            this.ctrlSearch.InfoDrawSwitch(this.SearchEnabled);
            this.lblAfter.Text = string.Format(ResStr(18), this.AfterEditInfo.TotalMinute);
            this.lblBefore.Text = string.Format(ResStr(19), this.BefoEditInfo.TotalMinute);
            this.lblBefoGraph.ForeColor = this.BefoGraphColor.BackToFore();
            this.lblBefoGraph.BackColor = this.BefoGraphColor;
            this.lblAfterGraph.ForeColor = this.AfterGraphColor.BackToFore();
            this.lblAfterGraph.BackColor = this.AfterGraphColor;
            this.btnEditPrg.Enabled = this.HighlightSeq.SelectedSpan != null;
            this.pnlBeforeSpeedInfo.Enabled = this.HighlightSeq.SelectedSpan != null;
            this.pnlAfterSpeedInfo.Enabled = this.HighlightSeq.SelectedSpan != null;
            // Both speed controls take the machine tool type from the current result's machine.
            this.AfterSpeedCtrl.SetMtType(this.Result.Mc.GetMtType());
            this.BefoSpeedCtrl.SetMtType(this.Result.Mc.GetMtType());
            var mc = this.Result.Mc;
            var show = mc.MaxFeedRateEnabled || mc.MaxMainAxisRevEnabled;
            this.pnlMaxMcValueA.Visible = show;
            this.pnlMaxMcValueB.Visible = show;
            this.lpMaxFeedRate.Visible = mc.MaxFeedRateEnabled;
            this.lpMaxMainAxisRev.Visible = mc.MaxMainAxisRevEnabled;
            // The limits are shown with fixed unit texts: mm/min for feed and rpm for the spindle.
            this.lblMcMaxFeed.Text = $"{mc.MaxFeedRate}[mm/min]";
            this.lblMcMaxRev.Text = $"{mc.MaxMainAxisRev}[rpm]";
            this.ctrlSearch.Draw();
            this.cutPathGraphs.Draw();
        }

        /// <summary>
        /// プログラムコードの内容、スパン情報から行数とプログラム編集行を描く
        /// </summary>
        /// <param name="prg"></param>
        /// <param name="view"></param>
        ///  <param name="pgKeys"></param>
        ///  <param name="pgName"></param>
        private void DrawPrg(List<string> prg, KmDataGridView view, List<PgKey> pgKeys, string pgName)
        {
            // Rows are rebuilt only when the line count changes; otherwise the existing rows are
            // overwritten in place. Column 0 holds the row index, column 1 holds the code, and
            // only column 0 is coloured. Unedited rows get empty colours, which clears highlights
            // left from an earlier program.
            if(view.RowCount != prg.Count)
            {
                view.Rows.Clear();
                view.RowCount = prg.Count;
            }
            for(int i = 0; i < prg.Count; i++)
            {
                view[0, i].Value = i; // 行数
                view[1, i].Value = prg[i]; // プログラムコード
                Color back = Color.Empty;
                Color fore = Color.Empty;
                if(pgKeys.Any(x => x.RowNo == i))
                {
                    // プログラム編集行
                    back = this.EditedColor;
                    fore = this.EditedColor.BackToFore();
                }
                view[0, i].Style.SetColors(fore, back);
            }
            // An empty name leaves CurrentDgvPrgName unchanged, so it keeps the last program
            // actually shown.
            if(pgName.IsNullOrEmpty().Not())
            {
                this.CurrentDgvPrgName = pgName;
            }
        }

        /// <summary>
        /// 変更後プログラムコードグリッドビュー描画
        /// </summary>
        private void DrawPrgCodeAfter()
        {
            // Requires a selected span; only edit keys for that span's program are passed in, so
            // edits in other programs do not colour rows here.
            this.DrawPrg(this.EditSeq.GetAfterPrg(this.HighlightSeq.SelectedSpan), this.dgvPgAfter,
                this.AfterEditInfo.ProgramEditInfo.Keys.Where(x => x.PgName.Equals(this.HighlightSeq.SelectedSpan.PrgName)).ToList(),
                this.HighlightSeq.CurrentPrgName);
        }

        /// <summary>
        /// 変更前プログラムコードグリッドビュー描画
        /// </summary>
        private void DrawPrgCodeBefore()
        {
            // Passes no edit keys, so the before grid never colours edited rows.
            this.DrawPrg(this.HighlightSeq.GetCurrentPrg(), this.dgvPgBefore, new(), this.HighlightSeq.CurrentPrgName);
        }

        /// <summary>
        /// 実行スパン描画
        /// </summary>
        private void DrawPrgSpan()
        {
            // One row per executed span. The Tag keeps the span itself, the T number is blank when
            // no tool span covers it, and a tooltip lists name, maker and two model numbers when
            // one does.
            this.dgvPgSpan.RowCount = this.PathResult.PrgSpans.Count;
            foreach(var (spans, index) in this.PathResult.PrgSpans.AndIndex())
            {
                this.dgvPgSpan.Rows[index].Tag = spans;
                this.dgvPgSpan[this.clmPgName, index].Value = spans.PrgName;
                this.dgvPgSpan[this.clmBlock, index].Value = spans.BlockNo;
                // プログラムスパンに関連した実行工具情報の工具番号
                var span = this.PathResult.ToolSpans.FindByCutSpan(spans);
                this.dgvPgSpan[this.clmTNo, index].Value = span is null ? "" : span.ToolNoStr;
                if(span != null)
                {
                    // 工具情報
                    var tool = this.CurrentTools.GetPathTools(this.PathNo).Find(span.ToolNo);
                    string tooltip = string.Empty
                        + string.Format(ResStr(1), tool.Name)
                        + string.Format(ResStr(2), tool.Maker)
                        + string.Format(ResStr(3), tool.ModelNo1)
                        + string.Format(ResStr(4), tool.ModelNo4)
                        ;
                    this.dgvPgSpan[this.clmTNo, index].ToolTipText = tooltip;
                }
            }
            // Row heights are recalculated after filling because cell text may wrap.
            this.dgvPgSpan.AutoResizeRows(DataGridViewAutoSizeRowsMode.AllCells);
        }

        /// <summary>
        /// DGVの文字を抽出して表示
        /// </summary>
        private void DrawToolDgv()
        {
            // 工具情報は工具番号から割り出してDataRowのList<string>に収めて表示させる
            var keyRow = this.PathResult.ToolSpans.FindByCutSpan(this.HighlightSeq.SelectedSpan);
            // The tool is null when no tool span covers the selected span; the null is stored too,
            // and GetToolDgvDataStrs then turns it into blank values.
            var tool = keyRow == null ? null : this.PathTools.Find(keyRow.ToolNo);
            // 編集で使用するのに必要な為記録
            this.EditSeq.CurrentTool = tool;

            // Writes the values into column 1 of rows that InitToolDgv must already have created,
            // one row per header.
            var strs = GetToolDgvDataStrs(tool);
            for(int i = 0; i < strs.Count; i++)
            {
                this.dgvTool[1, i].Value = strs[i];
            }
        }

        /// <summary>
        /// 画面描画
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void EditForm_Load(object sender, EventArgs e)
        {
            // Multi-machine mode is forced off for this sequence before the search control is
            // bound to it.
            this.Seq = new CutResultSeq(this.Result, this.Result.TargetPathNo, Tool.InvalidNo, false);
            this.Seq.MultiMcForcedUnsupport = true;
            this.ctrlSearch.Init(this.Config, this.Seq);
            // The search control raises Search with its chosen start date, and CtrlSearch_Search
            // reloads the result from it.
            this.ctrlSearch.Search += this.CtrlSearch_Search;
            this.ctrlSearch.AggSelectVisible = false;
            // コントロール初期化
            this.DefaultGraphParent = this.pnlGraphs.Parent;

            // Both sequences must exist before the first Draw or selection, because the drawing
            // code reads EditSeq and HighlightSeq without null checks.
            this.HighlightSeq = new HighlightSeq() { Result = this.Result };
            this.EditSeq = new NcPrgEditSeq(this.Result);
            this.HighlightSeq.SpanChanged += this.HighlightSeq_SpanChanged;

            // ツールバーの取回し調整
            this.cutPathGraphs.MainForm = Program.Viewer.IMainForm;
            // The path graphs' toolbar is moved into the form's own toolbar strip and stretched to
            // fill it.
            this.cutPathGraphs.ToolbarControl.Parent = this.linerPanelToolBarArea;
            this.linerPanelToolBarArea.SetHorizontalDock(this.cutPathGraphs.ToolbarControl, LinerPanelHorizontalDock.Fill);

            // 結果がロードされていない可能性もあるのでこうしておく。
            Skin.Async(() =>
            {
                Thread.Sleep(500);
                Skin.Progress(ResStr(36), () => this.Invoke(new Func<bool>(this.RefreshCutResult)));
            });
        }

        private void CtrlSearch_Search(object sender, CutResultSearchArgs e)
        {
            Skin.Progress(ResStr(20), () =>
            {
                // Reloads the sequence for the search start date and the machine currently
                // selected in Config.
                this.Seq.RefreshCutResult(e.Start.StartDate, this.Config.SelectedMachine, new LoadResultConfig());
                // プログラムコードはパスごとに共有参照しているので編集したらまずい
                this.Seq.Result.CheckPrgNonShare();
                RefreshCutResult();
            });
        }

        /// <summary>
        /// Updates the title with the machine name, then either clears the view when no result is
        /// loaded or rebuilds every per-result object. It returns false on both paths.
        /// </summary>
        private bool RefreshCutResult()
        {
            var machineName = this.Seq.Result?.Mc?.Name;
            if(machineName.IsNullOrEmpty().Not())
            {
                this.Text = $"{ResStr(35)} {machineName}";
            }
            if(this.Seq.Result.IsNull)
            {
                this.editor.Update(false);
                this.Draw();
                return false;
            }
            // Result is assigned before the new NcPrgEditSeq and before the Tools-based properties
            // are used, because CurrentTools and PathTools read it directly.
            this.Result = this.Seq.Result;
            this.EditSeq = new NcPrgEditSeq(this.Result);
            // トレンド情報を作る
            this.Seq.Result.CreateDisplayTrends(Program.Viewer.Service.AccountLengthUnit);
            this.HighlightSeq.Result = this.Result;
            this.graph.Init(this.Seq);
            // トレンド情報が欲しくなる前に
            this.cutPathGraphs.MainForm = Program.Viewer.IMainForm;
            this.cutPathGraphs.Init(this.Seq, Program.Viewer.Config.CutPathGraphConfig);

            // Resets the edit state; the tool grid rows are then recreated from the header list.
            this.EditSeq.SetDefault();
            this.InitToolDgv();
            // コンボボックス設定
            this.DisplayGraphItems.Clear();
            // One combo entry per trend info, auto-scaled, with the largest order number.
            foreach(var item in this.EditSeq.TrendInfos)
            {
                var graphItem = new CutResultGraphDisplayItem()
                {
                    TrendInfo = item,
                    IsAutoScale = true,
                    Color = Color.Blue,
                    OrderNumber = int.MaxValue,
                };
                this.DisplayGraphItems.Add(graphItem);
            }
            // The texts are each trend's name with its unit. Selecting index 0 when nothing is
            // selected raises SelectedIndexChanged, which draws the before trend and the
            // after-edit estimate.
            this.cboGraphType.Items.Set(this.DisplayGraphItems, x => x.TrendInfo.NameWithUnit);
            if(this.cboGraphType.SelectedIndex < 0) cboGraphType.SelectedIndex = 0;
            this.graph.GraphLengthUnit = this.Result.GetLengthUnitType();
            this.editor.Update(false);
            this.graph.NotifyChangeToAttachedControls();

            // 操作が無いとグラフが更新されないので
            if(this.cboGraphType.SelectedIndex < 0) cboGraphType.SelectedIndex = 0;
            // Draw refreshes labels and enablement; DrawPrgSpan then fills the span grid for the
            // new result.
            this.Draw();
            this.DrawPrgSpan();
            return false;
        }

        /// <summary>
        /// 文字列に加工
        /// </summary>
        /// <param name="tool"></param>
        /// <returns></returns>
        private List<string> GetToolDgvDataStrs(Tool tool)
        {
            // Returns eleven strings in the same order as ToolDgvHeaderList: number, name,
            // subcategory, cutter count, diameter, length, maker, substrate, edge R, head type and
            // angle head. A null tool gives eleven empty strings, and the last entry picks one of
            // two resource texts from AngleHeadEnabled.
            var strs = new List<string> { tool?.No.ToString() ?? "" };
            strs.Add(tool?.Name ?? "");
            strs.Add(tool == null ? "" : this.ToolInfos.FindSubcategory(tool.ToolSubcategory).GetName());
            strs.Add(tool?.CutterCount.ToString() ?? "");
            strs.Add(tool?.Dia.ToString() ?? "");
            strs.Add(tool?.Length.ToString() ?? "");
            strs.Add(tool == null ? "" : this.ToolInfos.FindManufacture(tool.Tool_ChipMaker).GetName());
            strs.Add(tool == null ? "" : this.ToolInfos.FindSubstrate(tool.Substrate).GetName());
            strs.Add(tool?.EdgeR.ToString() ?? "");
            strs.Add(tool?.ToolHeadType.Name() ?? "");
            strs.Add(tool == null ? "" : tool.AngleHeadEnabled ? ResStr(21) : ResStr(22));
            return strs;
        }

        /// <summary>
        /// グラフ上をクリックして実行スパン一覧リンク
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void graph_GraphClick(object sender, DateTimeEventArg e)
        {
            // The span found at the clicked time goes through the same SpanChange path as grid
            // selections.
            var select = this.HighlightSeq.GetSpanFromDate(e.Date);
            this.HighlightSeq.SpanChange(select);
        }

        /// <summary>
        /// 選択スパン切り替えイベント
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void HighlightSeq_SpanChanged(object sender, EventArgs e)
        {
            // Draw runs first so that Apply and the speed panels are disabled when the selection
            // is cleared; everything below needs a selected span.
            this.Draw();
            if(this.HighlightSeq.SelectedSpan == null) return;
            this.DrawPrgCodeBefore();
            this.DrawPrgCodeAfter();
            // ハイライトを共有 Result.TargetPathNoの情報に限る
            this.graph.HighLights.Clear();
            this.graph.HighLights.AddRange(this.HighlightSeq.SelectedSpans);
            this.graph.DrawHighLight();
            this.cutPathGraphs.SelectedSpan = this.HighlightSeq.SelectedSpan;
            this.cutPathGraphs.Draw();


            // プログラム行数制御
            this.dgvPgSpan.SelectRow(this.HighlightSeq.CurrentSpanIndex, false);
            this.dgvPgAfter.SelectRow(this.HighlightSeq.SelectedSpan.BlockNo, true);
            this.dgvPgBefore.SelectRow(this.HighlightSeq.SelectedSpan.BlockNo, true);

            // 工具情報制御
            this.DrawToolDgv();

            // 速度情報制御
            BefoSpeedCtrl.SetSpeedInfo(this.HighlightSeq.GetSpeedInfo(), this.EditSeq.CurrentTool);
            // 編集後の場合
            this.AfterSpeedCtrl.SetSpeedInfo(this.AfterEditInfo.GetEditedSpeedInfo(this.HighlightSeq.SelectedSpan.PrgName, this.HighlightSeq.SelectedSpan.BlockNo) ?? this.HighlightSeq.GetSpeedInfo(), this.EditSeq.CurrentTool);
        }

        private void InitToolDgv()
        {
            // Creates one row per header label, filling only column 0; DrawToolDgv later fills
            // column 1.
            this.dgvTool.RowCount = ToolDgvHeaderList.Count;
            for(int i = 0; i < ToolDgvHeaderList.Count; i++)
            {
                this.dgvTool[0, i].Value = ToolDgvHeaderList[i];
            }
            this.dgvTool.AutoResizeRows(DataGridViewAutoSizeRowsMode.AllCells);
        }


        /// <summary>
        /// プログラムコードグリッドビューから実行スパンをSpanChange
        /// </summary>
        /// <param name="index"></param>
        private void SpanChangeFromPgRow(int index)
        {
            // Uses HighlightSeq's current program name and falls back to the last name DrawPrg
            // stored; the first executed span of that row is chosen, or null if the row never ran.
            var prgName = this.HighlightSeq.CurrentPrgName.IsNullOrEmpty() ? this.CurrentDgvPrgName : this.HighlightSeq.CurrentPrgName;
            var spans = this.PathResult.GetPrgSpans(prgName, index);
            this.HighlightSeq.SpanChange(spans.FirstOrDefault());
        }

        /// <summary>
        /// コメント情報の取込
        /// </summary>
        /// <param name="res"></param>
        /// <param name="outPgCommentInfo"></param>
        private void ValidateForCommentInfo(ICutResult res, OutPgCommentInfo outPgCommentInfo)
        {
            // A null info means no comment information was returned, and nothing changes.
            if(outPgCommentInfo == null) return;
            // 編集後プログラム編集
            var pgStrs = res.PrgCodes.GetPathCodes(res.TargetPathNo)[outPgCommentInfo.OutPgName].ToList();
            var editedPrgStrs = AfterEditInfo.PgStrs;
            // The first time an output program is touched, its edited lines are seeded from a copy
            // of the target path's original code; the comment edit is then applied to those lines.
            if(editedPrgStrs.ContainsKey(outPgCommentInfo.OutPgName).Not())
            {
                editedPrgStrs.Add(outPgCommentInfo.OutPgName, new());
                editedPrgStrs[outPgCommentInfo.OutPgName] = pgStrs.ToList();
            }
            editedPrgStrs[outPgCommentInfo.OutPgName] = outPgCommentInfo.EditPrg(editedPrgStrs[outPgCommentInfo.OutPgName]);
        }

        /// <summary>
        /// プログラム出力
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void btnPrgOut_Click(object sender, EventArgs e)
        {
            // Output needs at least one edited program.
            if(this.AfterEditInfo.PgStrs.Count <= 0)
            {
                Ralvero.Common.UI.MsgBox.Show(ResStr(23));
                return;
            }
            WorkMaterialSelectArgs workEdit = new()
            {
                SelectItems = Program.Viewer.DbManager.GetWorkMaterialList(true),
                Categories = Program.Viewer.DbManager.WorkMaterialCategorys,
            };
            // コメント取込
            var (result, outPgCommentInfo) = McPgCheckSeq.CheckPrgCommentInfo(this, true, this.AfterEditInfo.PgStrs.Keys.ToList(), this.Result, workEdit);
            this.ValidateForCommentInfo(this.Result, outPgCommentInfo);
            if(result.Not()) return;
            // 保存
            string directory = Ralvero.Common.Utils.SelectFolder2(this, Program.Viewer.DocPath);
            // A null folder means the selection was cancelled.
            if(directory == null) return;
            // Writes two files per edited program, the original lines and the edited lines each
            // joined with "\n", named by two resource formats that take the program name.
            foreach(var key in this.AfterEditInfo.PgStrs.Keys.ToList())
            {
                // プログラム名のみ取り出しePGNAME(パス有無問題)
                string befoPath = string.Format(ResStr(24), key);
                string afterPath = string.Format(ResStr(25), key);
                this.Result.PrgCodes[this.Result.TargetPathNo][key].JoinStr("\n").WriteTextFile(Path.Combine(directory, befoPath));
                this.AfterEditInfo.PgStrs[key].JoinStr("\n").WriteTextFile(Path.Combine(directory, afterPath));
            }
        }

        /// <summary>
        /// 工具番号変更時にグラフを再描画する
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void graph_ToolNoChange(object sender, EventArgs e)
        {
            // Redraws the before series for the new tool number and overlays the after-edit
            // estimate again.
            this.graph.Draw(true);
            this.DrawAfterTrend();
        }

        private void editor_ConfigToCtl(object sender, EventArgs e)
        {
            // Pushes configuration values into the search control and then redraws the form.
            this.ctrlSearch.ConfigToCtl();
            this.Draw();
        }

        private void editor_CtlToConfig(object sender, EventArgs e)
        {
            // Copies the search control's inputs back into its configuration.
            this.ctrlSearch.CtlToConfig();
        }

        private void editor_Validate(object sender, EventArgs e)
        {
            // Validates the search control's inputs when the editor asks for validation.
            this.ctrlSearch.Validate();
        }

        /// <summary>
        /// リソース
        /// </summary>
        /// <param name="no"></param>
        /// <returns></returns>
        private static string ResStr(int no)
        {
            // Every localized text of this form comes from the "PrgCodeViewCtrl" table by number.
            return ViewerPlugin.ResStr.Get("PrgCodeViewCtrl", no);
        }

        /// <summary>
        /// 使用したリソースの破棄処理を実施します。
        /// </summary>
        protected override void Dispose(bool disposing)
        {
            // Disposes the owned component container only on explicit disposal, then lets the base
            // form release the rest.
            if(disposing && (this.components != null))
            {
                this.components.Dispose();
            }
            base.Dispose(disposing);
        }

        /// <summary>
        /// Builds the control tree. The search panel sits on the left. The main area is split
        /// horizontally: the top holds the tool grid, the trend graph and the path graphs, and the
        /// bottom holds the span grid beside the before and after code panes with their speed and
        /// limit panels. The output button sits at the bottom. It also wires all the event handlers
        /// used above.
        /// </summary>
        private void InitializeComponent()
        {
            this.components = new System.ComponentModel.Container();
            System.ComponentModel.ComponentResourceManager componentResourceManager = new System.ComponentModel.ComponentResourceManager(typeof(EditForm));
            Ralvero.Common.UI.DataGridViewMouseOverCellStyle dataGridViewMouseOverCellStyle1 = new Ralvero.Common.UI.DataGridViewMouseOverCellStyle();
            Ralvero.Common.UI.DataGridViewSortOption dataGridViewSortOption1 = new Ralvero.Common.UI.DataGridViewSortOption();
            DataGridViewCellStyle dataGridViewCellStyle1 = new DataGridViewCellStyle();
            Ralvero.Common.UI.DataGridViewMouseOverCellStyle dataGridViewMouseOverCellStyle2 = new Ralvero.Common.UI.DataGridViewMouseOverCellStyle();
            Ralvero.Common.UI.DataGridViewSortOption dataGridViewSortOption2 = new Ralvero.Common.UI.DataGridViewSortOption();
            Ralvero.Common.UI.DataGridViewMouseOverCellStyle dataGridViewMouseOverCellStyle3 = new Ralvero.Common.UI.DataGridViewMouseOverCellStyle();
            Ralvero.Common.UI.DataGridViewSortOption dataGridViewSortOption3 = new Ralvero.Common.UI.DataGridViewSortOption();
            DataGridViewCellStyle dataGridViewCellStyle2 = new DataGridViewCellStyle();
            Ralvero.Common.UI.DataGridViewMouseOverCellStyle dataGridViewMouseOverCellStyle4 = new Ralvero.Common.UI.DataGridViewMouseOverCellStyle();
            Ralvero.Common.UI.DataGridViewSortOption dataGridViewSortOption4 = new Ralvero.Common.UI.DataGridViewSortOption();
            CutResultSearchConfig cutResultSearchConfig1 = new CutResultSearchConfig();
            this.split = new EvlaTix.KMLib.Controls.KmSplitContainer();
            this.panel1 = new System.Windows.Forms.Panel();
            this.kmSplitContainer1 = new EvlaTix.KMLib.Controls.KmSplitContainer();
            this.panel3 = new System.Windows.Forms.Panel();
            this.graph = new EvlaTix.KMLib.CutResults.CutGraph();
            this.panel11 = new System.Windows.Forms.Panel();
            this.linerPanel1 = new Ralvero.Common.UI.LinerPanel();
            this.lblAfterGraph = new System.Windows.Forms.Label();
            this.lblBefoGraph = new System.Windows.Forms.Label();
            this.labelEx2 = new Ralvero.Common.UI.LabelEx();
            this.linerPanelSeparator1 = new Ralvero.Common.UI.LinerPanelSeparator();
            this.cboGraphType = new System.Windows.Forms.ComboBox();
            this.labelEx1 = new Ralvero.Common.UI.LabelEx();
            this.pnlGraphs = new System.Windows.Forms.Panel();
            this.cutPathGraphs = new EvlaTix.KMLib.CutResults.CutPaths.CutPathGraphs();
            this.linerPanelToolBar = new Ralvero.Common.UI.LinerPanel();
            this.linerPanelToolBarArea = new Ralvero.Common.UI.LinerPanel();
            this.panel12 = new System.Windows.Forms.Panel();
            this.btnWindow = new EvlaTix.KMLib.Controls.KmButton();
            this.btnEdit = new EvlaTix.KMLib.Controls.KmButton();
            this.btnSave = new EvlaTix.KMLib.Controls.KmButton();
            this.dgvTool = new EvlaTix.KMLib.Controls.KmDataGridView();
            this.clmToolHeader = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmToolValue = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.panel2 = new System.Windows.Forms.Panel();
            this.panel5 = new System.Windows.Forms.Panel();
            this.tableLayoutPanel1 = new System.Windows.Forms.TableLayoutPanel();
            this.panel7 = new System.Windows.Forms.Panel();
            this.dgvPgAfter = new EvlaTix.KMLib.Controls.KmDataGridView();
            this.Column3 = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.Column4 = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.pnlAfterSpeedInfo = new System.Windows.Forms.Panel();
            this.AfterSpeedCtrl = new EvlaTix.NcProgramEditPlugin.Controls.SpeedInfoCtrl();
            this.pnlMaxMcValueA = new System.Windows.Forms.Panel();
            this.tableLayoutPanel3 = new System.Windows.Forms.TableLayoutPanel();
            this.lpMaxMainAxisRev = new Ralvero.Common.UI.LinerPanel();
            this.lblMcMaxRev = new System.Windows.Forms.Label();
            this.label4 = new System.Windows.Forms.Label();
            this.lpMaxFeedRate = new Ralvero.Common.UI.LinerPanel();
            this.lblMcMaxFeed = new System.Windows.Forms.Label();
            this.label1 = new System.Windows.Forms.Label();
            this.panel13 = new System.Windows.Forms.Panel();
            this.linerPanel3 = new Ralvero.Common.UI.LinerPanel();
            this.btnEditPrg = new EvlaTix.KMLib.Controls.KmButton();
            this.lblAfter = new System.Windows.Forms.Label();
            this.panel6 = new System.Windows.Forms.Panel();
            this.dgvPgBefore = new EvlaTix.KMLib.Controls.KmDataGridView();
            this.Column1 = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.Column2 = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.pnlBeforeSpeedInfo = new System.Windows.Forms.Panel();
            this.BefoSpeedCtrl = new EvlaTix.NcProgramEditPlugin.Controls.SpeedInfoCtrl();
            this.pnlMaxMcValueB = new System.Windows.Forms.Panel();
            this.panel14 = new System.Windows.Forms.Panel();
            this.lblBefore = new System.Windows.Forms.Label();
            this.panel8 = new System.Windows.Forms.Panel();
            this.tableLayoutPanel2 = new System.Windows.Forms.TableLayoutPanel();
            this.dgvPgSpan = new EvlaTix.KMLib.Controls.KmDataGridView();
            this.clmPgName = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmBlock = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmTNo = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.panel4 = new System.Windows.Forms.Panel();
            this.linerPanel14 = new Ralvero.Common.UI.LinerPanel();
            this.linerPanel2 = new Ralvero.Common.UI.LinerPanel();
            this.btnPrgOut = new EvlaTix.KMLib.Controls.PrimaryButton();
            this.ctrlSearch = new EvlaTix.KMLib.CutResults.CutResultSearchCtrl();
            this.editor = new Ralvero.Common.UI.Editor(this.components);
            this.pnlConfig.SuspendLayout();
            this.pnlMain.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.split)).BeginInit();
            this.split.Panel1.SuspendLayout();
            this.split.Panel2.SuspendLayout();
            this.split.SuspendLayout();
            this.panel1.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.kmSplitContainer1)).BeginInit();
            this.kmSplitContainer1.Panel1.SuspendLayout();
            this.kmSplitContainer1.Panel2.SuspendLayout();
            this.kmSplitContainer1.SuspendLayout();
            this.panel3.SuspendLayout();
            this.panel11.SuspendLayout();
            this.linerPanel1.SuspendLayout();
            this.pnlGraphs.SuspendLayout();
            this.linerPanelToolBar.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.dgvTool)).BeginInit();
            this.panel2.SuspendLayout();
            this.panel5.SuspendLayout();
            this.tableLayoutPanel1.SuspendLayout();
            this.panel7.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.dgvPgAfter)).BeginInit();
            this.pnlAfterSpeedInfo.SuspendLayout();
            this.pnlMaxMcValueA.SuspendLayout();
            this.tableLayoutPanel3.SuspendLayout();
            this.lpMaxMainAxisRev.SuspendLayout();
            this.lpMaxFeedRate.SuspendLayout();
            this.panel13.SuspendLayout();
            this.linerPanel3.SuspendLayout();
            this.panel6.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.dgvPgBefore)).BeginInit();
            this.pnlBeforeSpeedInfo.SuspendLayout();
            this.panel8.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.dgvPgSpan)).BeginInit();
            this.panel4.SuspendLayout();
            this.linerPanel14.SuspendLayout();
            this.linerPanel2.SuspendLayout();
            this.SuspendLayout();
            // 
            // pnlConfig
            // 
            this.pnlConfig.BackColor = System.Drawing.Color.Transparent;
            this.pnlConfig.Controls.Add(this.ctrlSearch);
            this.pnlConfig.Location = new System.Drawing.Point(0, 0);
            this.pnlConfig.Size = new System.Drawing.Size(250, 761);
            // 
            // pnlMain
            // 
            this.pnlMain.Controls.Add(this.split);
            this.pnlMain.Controls.Add(this.panel4);
            this.pnlMain.Location = new System.Drawing.Point(260, 0);
            this.pnlMain.Size = new System.Drawing.Size(1004, 761);
            // 
            // pnlBottom
            // 
            this.pnlBottom.Size = new System.Drawing.Size(1264, 0);
            // 
            // split
            // 
            this.split.BackColor = System.Drawing.SystemColors.Control;
            this.split.CanExpand = true;
            this.split.Dock = System.Windows.Forms.DockStyle.Fill;
            this.split.Location = new System.Drawing.Point(0, 0);
            this.split.MouseOverSplitterColor = System.Drawing.Color.Empty;
            this.split.Name = "split";
            this.split.Orientation = System.Windows.Forms.Orientation.Horizontal;
            // 
            // split.Panel1
            // 
            this.split.Panel1.Controls.Add(this.panel1);
            this.split.Panel1MinSize = 0;
            // 
            // split.Panel2
            // 
            this.split.Panel2.Controls.Add(this.panel2);
            this.split.Panel2MinSize = 0;
            this.split.Size = new System.Drawing.Size(1004, 701);
            this.split.SplitterDistance = 347;
            this.split.SplitterWidth = 10;
            this.split.TabIndex = 0;
            this.split.TabStop = false;
            // 
            // panel1
            // 
            this.panel1.Controls.Add(this.kmSplitContainer1);
            this.panel1.Controls.Add(this.dgvTool);
            this.panel1.Dock = System.Windows.Forms.DockStyle.Fill;
            this.panel1.Location = new System.Drawing.Point(0, 0);
            this.panel1.Name = "panel1";
            this.panel1.Size = new System.Drawing.Size(1004, 347);
            this.panel1.TabIndex = 0;
            // 
            // kmSplitContainer1
            // 
            this.kmSplitContainer1.BackColor = System.Drawing.SystemColors.Control;
            this.kmSplitContainer1.CanExpand = true;
            this.kmSplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill;
            this.kmSplitContainer1.Location = new System.Drawing.Point(280, 0);
            this.kmSplitContainer1.MouseOverSplitterColor = System.Drawing.Color.Empty;
            this.kmSplitContainer1.Name = "kmSplitContainer1";
            // 
            // kmSplitContainer1.Panel1
            // 
            this.kmSplitContainer1.Panel1.Controls.Add(this.panel3);
            this.kmSplitContainer1.Panel1MinSize = 0;
            // 
            // kmSplitContainer1.Panel2
            // 
            this.kmSplitContainer1.Panel2.Controls.Add(this.pnlGraphs);
            this.kmSplitContainer1.Panel2MinSize = 0;
            this.kmSplitContainer1.Size = new System.Drawing.Size(724, 347);
            this.kmSplitContainer1.SplitterDistance = 373;
            this.kmSplitContainer1.SplitterWidth = 10;
            this.kmSplitContainer1.TabIndex = 1;
            this.kmSplitContainer1.TabStop = false;
            // 
            // panel3
            // 
            this.panel3.Controls.Add(this.graph);
            this.panel3.Controls.Add(this.panel11);
            this.panel3.Dock = System.Windows.Forms.DockStyle.Fill;
            this.panel3.Location = new System.Drawing.Point(0, 0);
            this.panel3.Name = "panel3";
            this.panel3.Size = new System.Drawing.Size(373, 347);
            this.panel3.TabIndex = 0;
            // 
            // graph
            // 
            this.graph.Dock = System.Windows.Forms.DockStyle.Fill;
            this.graph.EnableErrGraph = false;
            this.graph.EnableTimeChartGraph = false;
            this.graph.Font = new System.Drawing.Font("MS UI Gothic", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.graph.GraphConfigEnabled = true;
            this.graph.GraphLengthUnit = GalleVio.Enums.LengthUnitType.Mill;
            this.graph.IsMultiEqualize = false;
            this.graph.Location = new System.Drawing.Point(0, 30);
            this.graph.MaxLineEnabled = true;
            this.graph.MaxValue = 0D;
            this.graph.Name = "graph";
            this.graph.SeriesSettingConfigButtonVisible = false;
            this.graph.Size = new System.Drawing.Size(373, 317);
            this.graph.TabIndex = 0;
            this.graph.ToolNo = -1;
            this.graph.GraphClick += new System.EventHandler<EvlaTix.KMLib.CutResults.DateTimeEventArg>(this.graph_GraphClick);
            this.graph.ToolNoChange += new System.EventHandler(this.graph_ToolNoChange);
            // 
            // panel11
            // 
            this.panel11.Controls.Add(this.linerPanel1);
            this.panel11.Dock = System.Windows.Forms.DockStyle.Top;
            this.panel11.Location = new System.Drawing.Point(0, 0);
            this.panel11.Name = "panel11";
            this.panel11.Size = new System.Drawing.Size(373, 30);
            this.panel11.TabIndex = 1;
            // 
            // linerPanel1
            // 
            this.linerPanel1.Controls.Add(this.lblAfterGraph);
            this.linerPanel1.Controls.Add(this.lblBefoGraph);
            this.linerPanel1.Controls.Add(this.labelEx2);
            this.linerPanel1.Controls.Add(this.linerPanelSeparator1);
            this.linerPanel1.Controls.Add(this.cboGraphType);
            this.linerPanel1.Controls.Add(this.labelEx1);
            this.linerPanel1.Dock = System.Windows.Forms.DockStyle.Fill;
            this.linerPanel1.Header.FontSize = 0F;
            this.linerPanel1.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel1.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel1.Header.Text = "";
            this.linerPanel1.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel1.Header.Visible = false;
            this.linerPanel1.Header.Width = 150;
            this.linerPanel1.Location = new System.Drawing.Point(0, 0);
            this.linerPanel1.Name = "linerPanel1";
            this.linerPanel1.Size = new System.Drawing.Size(373, 30);
            this.linerPanel1.TabIndex = 0;
            this.linerPanel1.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel1.UnderlineVisible = false;
            // 
            // lblAfterGraph
            // 
            this.lblAfterGraph.AutoSize = true;
            this.linerPanel1.SetHorizontalDock(this.lblAfterGraph, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.lblAfterGraph.Location = new System.Drawing.Point(386, 7);
            this.lblAfterGraph.Name = "lblAfterGraph";
            this.lblAfterGraph.Size = new System.Drawing.Size(71, 16);
            this.lblAfterGraph.TabIndex = 3;
            this.lblAfterGraph.Text = "||変更後||";
            this.linerPanel1.SetVerticalDock(this.lblAfterGraph, Ralvero.Common.UI.LinerPanelVerticalDock.Middle);
            // 
            // lblBefoGraph
            // 
            this.lblBefoGraph.AutoSize = true;
            this.linerPanel1.SetHorizontalDock(this.lblBefoGraph, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.lblBefoGraph.Location = new System.Drawing.Point(315, 7);
            this.lblBefoGraph.Name = "lblBefoGraph";
            this.lblBefoGraph.Size = new System.Drawing.Size(71, 16);
            this.lblBefoGraph.TabIndex = 2;
            this.lblBefoGraph.Text = "||変更前||";
            this.linerPanel1.SetVerticalDock(this.lblBefoGraph, Ralvero.Common.UI.LinerPanelVerticalDock.Middle);
            // 
            // labelEx2
            // 
            this.labelEx2.AutoSize = true;
            this.labelEx2.ForeColor2 = System.Drawing.Color.Black;
            this.labelEx2.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal;
            this.linerPanel1.SetHorizontalDock(this.labelEx2, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.labelEx2.Location = new System.Drawing.Point(258, 7);
            this.labelEx2.Name = "labelEx2";
            this.labelEx2.ShadowColor = System.Drawing.Color.Transparent;
            this.labelEx2.ShadowOffset = new System.Drawing.Point(4, 4);
            this.labelEx2.Size = new System.Drawing.Size(57, 16);
            this.labelEx2.TabIndex = 4;
            this.labelEx2.Text = "||グラフ||";
            this.linerPanel1.SetVerticalDock(this.labelEx2, Ralvero.Common.UI.LinerPanelVerticalDock.Middle);
            this.labelEx2.WordWrap = true;
            // 
            // linerPanelSeparator1
            // 
            this.linerPanel1.SetHorizontalDock(this.linerPanelSeparator1, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.linerPanelSeparator1.Location = new System.Drawing.Point(253, 0);
            this.linerPanelSeparator1.Name = "linerPanelSeparator1";
            this.linerPanelSeparator1.SeparatorColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanelSeparator1.SeparatorWidth = 1;
            this.linerPanelSeparator1.Size = new System.Drawing.Size(5, 30);
            this.linerPanelSeparator1.TabIndex = 5;
            this.linerPanel1.SetVerticalDock(this.linerPanelSeparator1, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);

            // 
            // cboGraphType
            // 
            this.cboGraphType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.cboGraphType.FormattingEnabled = true;
            this.linerPanel1.SetHorizontalDock(this.cboGraphType, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.cboGraphType.Location = new System.Drawing.Point(73, 3);
            this.cboGraphType.Name = "cboGraphType";
            this.cboGraphType.Size = new System.Drawing.Size(180, 24);
            this.cboGraphType.TabIndex = 1;
            this.linerPanel1.SetVerticalDock(this.cboGraphType, Ralvero.Common.UI.LinerPanelVerticalDock.Middle);
            this.cboGraphType.SelectedIndexChanged += new System.EventHandler(this.cboGraphType_SelectedIndexChanged);
            // 
            // labelEx1
            // 
            this.labelEx1.AutoSize = true;
            this.labelEx1.ForeColor2 = System.Drawing.Color.Black;
            this.labelEx1.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal;
            this.linerPanel1.SetHorizontalDock(this.labelEx1, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.labelEx1.Location = new System.Drawing.Point(0, 7);
            this.labelEx1.Name = "labelEx1";
            this.labelEx1.ShadowColor = System.Drawing.Color.Transparent;
            this.labelEx1.ShadowOffset = new System.Drawing.Point(4, 4);
            this.labelEx1.Size = new System.Drawing.Size(73, 16);
            this.labelEx1.TabIndex = 0;
            this.labelEx1.Text = "||グラフ値||";
            this.linerPanel1.SetVerticalDock(this.labelEx1, Ralvero.Common.UI.LinerPanelVerticalDock.Middle);
            this.labelEx1.WordWrap = true;
            // 
            // pnlGraphs
            // 
            this.pnlGraphs.Controls.Add(this.cutPathGraphs);
            this.pnlGraphs.Controls.Add(this.linerPanelToolBar);
            this.pnlGraphs.Dock = System.Windows.Forms.DockStyle.Fill;
            this.pnlGraphs.Location = new System.Drawing.Point(0, 0);
            this.pnlGraphs.Name = "pnlGraphs";
            this.pnlGraphs.Size = new System.Drawing.Size(341, 347);
            this.pnlGraphs.TabIndex = 1;
            // 
            // cutPathGraphs
            // 
            this.cutPathGraphs.Dock = System.Windows.Forms.DockStyle.Fill;
            this.cutPathGraphs.IsSeparatedWindow = false;
            this.cutPathGraphs.IsWorkEditingMode = false;
            this.cutPathGraphs.Location = new System.Drawing.Point(0, 38);
            this.cutPathGraphs.MainForm = null;
            this.cutPathGraphs.Name = "cutPathGraphs";
            this.cutPathGraphs.Size = new System.Drawing.Size(341, 309);
            this.cutPathGraphs.TabIndex = 0;
            // 
            // linerPanelToolBar
            // 
            this.linerPanelToolBar.BackColor = System.Drawing.SystemColors.ControlLightLight;
            this.linerPanelToolBar.Controls.Add(this.linerPanelToolBarArea);
            this.linerPanelToolBar.Controls.Add(this.panel12);
            this.linerPanelToolBar.Controls.Add(this.btnWindow);
            this.linerPanelToolBar.Controls.Add(this.btnEdit);
            this.linerPanelToolBar.Controls.Add(this.btnSave);
            this.linerPanelToolBar.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanelToolBar.Header.FontSize = 0F;
            this.linerPanelToolBar.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanelToolBar.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanelToolBar.Header.Text = "";
            this.linerPanelToolBar.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanelToolBar.Header.Visible = false;
            this.linerPanelToolBar.Header.Width = 150;
            this.linerPanelToolBar.Location = new System.Drawing.Point(0, 0);
            this.linerPanelToolBar.Name = "linerPanelToolBar";
            this.linerPanelToolBar.Padding = new System.Windows.Forms.Padding(3, 1, 1, 1);
            this.linerPanelToolBar.Size = new System.Drawing.Size(341, 38);
            this.linerPanelToolBar.TabIndex = 2;
            this.linerPanelToolBar.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanelToolBar.UnderlineVisible = false;
            // 
            // linerPanelToolBarArea
            // 
            this.linerPanelToolBarArea.Header.FontSize = 0F;
            this.linerPanelToolBarArea.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanelToolBarArea.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanelToolBarArea.Header.Text = "";
            this.linerPanelToolBarArea.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanelToolBarArea.Header.Visible = false;
            this.linerPanelToolBarArea.Header.Width = 150;
            this.linerPanelToolBar.SetHorizontalDock(this.linerPanelToolBarArea, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
            this.linerPanelToolBarArea.Location = new System.Drawing.Point(116, 1);
            this.linerPanelToolBarArea.Name = "linerPanelToolBarArea";
            this.linerPanelToolBarArea.Padding = new System.Windows.Forms.Padding(1);
            this.linerPanelToolBarArea.Size = new System.Drawing.Size(224, 36);
            this.linerPanelToolBarArea.TabIndex = 4;
            this.linerPanelToolBarArea.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanelToolBarArea.UnderlineVisible = false;
            this.linerPanelToolBar.SetVerticalDock(this.linerPanelToolBarArea, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // panel12
            // 
            this.linerPanelToolBar.SetHorizontalDock(this.panel12, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.panel12.Location = new System.Drawing.Point(111, 1);
            this.panel12.Name = "panel12";
            this.panel12.Size = new System.Drawing.Size(5, 36);
            this.panel12.TabIndex = 6;
            this.linerPanelToolBar.SetVerticalDock(this.panel12, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // btnWindow
            // 
            this.btnWindow.BackColor = System.Drawing.Color.Transparent;
            this.btnWindow.BackgroundImage = ((System.Drawing.Image)(componentResourceManager.GetObject("btnWindow.BackgroundImage")));
            this.btnWindow.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnWindow.BackgroundSize = 0;
            this.btnWindow.DisabledImage = null;
            this.btnWindow.EnabledImage = null;
            this.btnWindow.FillColor = System.Drawing.Color.Transparent;
            this.btnWindow.FillColor2 = System.Drawing.Color.Transparent;
            this.btnWindow.FlatAppearance.BorderSize = 0;
            this.btnWindow.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            this.linerPanelToolBar.SetHorizontalDock(this.btnWindow, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.btnWindow.Image = ((System.Drawing.Image)(componentResourceManager.GetObject("btnWindow.Image")));
            this.btnWindow.Location = new System.Drawing.Point(75, 1);
            this.btnWindow.Name = "btnWindow";
            this.btnWindow.Size = new System.Drawing.Size(36, 36);
            this.btnWindow.Style = Ralvero.Common.UI.ButtonStyle.Style1;
            this.btnWindow.TabIndex = 5;
            this.btnWindow.UseVisualStyleBackColor = false;
            this.linerPanelToolBar.SetVerticalDock(this.btnWindow, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            this.btnWindow.Click += new System.EventHandler(this.btnWindow_Click);
            // 
            // btnEdit
            // 
            this.btnEdit.BackColor = System.Drawing.Color.Transparent;
            this.btnEdit.BackgroundImage = ((System.Drawing.Image)(componentResourceManager.GetObject("btnEdit.BackgroundImage")));
            this.btnEdit.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnEdit.BackgroundSize = 0;
            this.btnEdit.DisabledImage = null;
            this.btnEdit.EnabledImage = null;
            this.btnEdit.FillColor = System.Drawing.Color.Transparent;
            this.btnEdit.FillColor2 = System.Drawing.Color.Transparent;
            this.btnEdit.FlatAppearance.BorderSize = 0;
            this.btnEdit.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            this.linerPanelToolBar.SetHorizontalDock(this.btnEdit, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.btnEdit.Image = ((System.Drawing.Image)(componentResourceManager.GetObject("btnEdit.Image")));
            this.btnEdit.Location = new System.Drawing.Point(39, 1);
            this.btnEdit.Name = "btnEdit";
            this.btnEdit.Size = new System.Drawing.Size(36, 36);
            this.btnEdit.Style = Ralvero.Common.UI.ButtonStyle.Style1;
            this.btnEdit.TabIndex = 2;
            this.btnEdit.UseVisualStyleBackColor = false;
            this.linerPanelToolBar.SetVerticalDock(this.btnEdit, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            this.btnEdit.Click += new System.EventHandler(this.btnEdit_Click);
            // 
            // btnSave
            // 
            this.btnSave.BackColor = System.Drawing.Color.Transparent;
            this.btnSave.BackgroundImage = ((System.Drawing.Image)(componentResourceManager.GetObject("btnSave.BackgroundImage")));
            this.btnSave.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnSave.BackgroundSize = 0;
            this.btnSave.DisabledImage = null;
            this.btnSave.EnabledImage = null;
            this.btnSave.FillColor = System.Drawing.Color.Transparent;
            this.btnSave.FillColor2 = System.Drawing.Color.Transparent;
            this.btnSave.FlatAppearance.BorderSize = 0;
            this.btnSave.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            this.btnSave.Font = new System.Drawing.Font("MS UI Gothic", 6F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.linerPanelToolBar.SetHorizontalDock(this.btnSave, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.btnSave.Image = ((System.Drawing.Image)(componentResourceManager.GetObject("btnSave.Image")));
            this.btnSave.Location = new System.Drawing.Point(3, 1);
            this.btnSave.Name = "btnSave";
            this.btnSave.Size = new System.Drawing.Size(36, 36);
            this.btnSave.Style = Ralvero.Common.UI.ButtonStyle.Style1;
            this.btnSave.TabIndex = 3;
            this.btnSave.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText;
            this.btnSave.UseVisualStyleBackColor = false;
            this.linerPanelToolBar.SetVerticalDock(this.btnSave, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            this.btnSave.Click += new System.EventHandler(this.btnSave_Click);
            // 
            // dgvTool
            // 
            this.dgvTool.AllowUserToAddRows = false;
            this.dgvTool.AllowUserToDeleteRows = false;
            this.dgvTool.AllowUserToResizeColumns = false;
            this.dgvTool.AllowUserToResizeRows = false;
            this.dgvTool.BorderColor = System.Drawing.SystemColors.ControlDarkDark;
            this.dgvTool.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableWithoutHeaderText;
            this.dgvTool.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
            this.dgvTool.ColumnHeadersVisible = false;
            this.dgvTool.Columns.AddRange(new System.Windows.Forms.DataGridViewColumn[] {
            this.clmToolHeader,
            this.clmToolValue});
            this.dgvTool.Dock = System.Windows.Forms.DockStyle.Left;
            this.dgvTool.DoubleBuffered = true;
            this.dgvTool.HideSelection = false;
            this.dgvTool.Location = new System.Drawing.Point(0, 0);
            dataGridViewMouseOverCellStyle1.BackColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle1.ColumnFrozenIgnore = false;
            dataGridViewMouseOverCellStyle1.ForeColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle1.RowFrozenIgnore = false;
            dataGridViewMouseOverCellStyle1.SelectionBackColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle1.SelectionForeColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle1.Target = Ralvero.Common.UI.DataGridViewMouseOverCellStyleTarget.Cell;
            this.dgvTool.MouseOverCellStyle = dataGridViewMouseOverCellStyle1;
            this.dgvTool.Name = "dgvTool";
            this.dgvTool.ReadOnlyCellSkip = false;
            this.dgvTool.RowHeadersVisible = false;
            this.dgvTool.RowTemplate.Height = 21;
            this.dgvTool.Size = new System.Drawing.Size(280, 347);
            dataGridViewSortOption1.ValueEmptyIsLast = false;
            this.dgvTool.SortOption = dataGridViewSortOption1;
            this.dgvTool.TabIndex = 0;
            this.dgvTool.UseEditMenu = false;
            this.dgvTool.VisualStyle = EvlaTix.KMLib.Controls.DataGridViewVisualStyle.Style1;
            // 
            // clmToolHeader
            // 
            dataGridViewCellStyle1.WrapMode = DataGridViewTriState.True;
            this.clmToolHeader.DefaultCellStyle = dataGridViewCellStyle1;
            this.clmToolHeader.HeaderText = "Column5";
            this.clmToolHeader.Name = "clmToolHeader";
            this.clmToolHeader.ReadOnly = true;
            this.clmToolHeader.Resizable = System.Windows.Forms.DataGridViewTriState.False;
            this.clmToolHeader.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            this.clmToolHeader.Width = 120;
            // 
            // clmToolValue
            // 
            this.clmToolValue.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill;
            this.clmToolValue.HeaderText = "Column5";
            this.clmToolValue.Name = "clmToolValue";
            this.clmToolValue.ReadOnly = true;
            this.clmToolValue.Resizable = System.Windows.Forms.DataGridViewTriState.False;
            this.clmToolValue.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            // 
            // panel2
            // 
            this.panel2.Controls.Add(this.panel5);
            this.panel2.Controls.Add(this.dgvPgSpan);
            this.panel2.Dock = System.Windows.Forms.DockStyle.Fill;
            this.panel2.Location = new System.Drawing.Point(0, 0);
            this.panel2.Name = "panel2";
            this.panel2.Size = new System.Drawing.Size(1004, 344);
            this.panel2.TabIndex = 1;
            // 
            // panel5
            // 
            this.panel5.Controls.Add(this.tableLayoutPanel1);
            this.panel5.Controls.Add(this.panel8);
            this.panel5.Dock = System.Windows.Forms.DockStyle.Fill;
            this.panel5.Location = new System.Drawing.Point(280, 0);
            this.panel5.Name = "panel5";
            this.panel5.Size = new System.Drawing.Size(724, 344);
            this.panel5.TabIndex = 2;
            // 
            // tableLayoutPanel1
            // 
            this.tableLayoutPanel1.BackColor = System.Drawing.SystemColors.ControlLightLight;
            this.tableLayoutPanel1.ColumnCount = 2;
            this.tableLayoutPanel1.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50F));
            this.tableLayoutPanel1.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50F));
            this.tableLayoutPanel1.Controls.Add(this.panel7, 1, 0);
            this.tableLayoutPanel1.Controls.Add(this.panel6, 0, 0);
            this.tableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill;
            this.tableLayoutPanel1.Location = new System.Drawing.Point(0, 0);
            this.tableLayoutPanel1.Margin = new System.Windows.Forms.Padding(0);
            this.tableLayoutPanel1.Name = "tableLayoutPanel1";
            this.tableLayoutPanel1.RowCount = 2;
            this.tableLayoutPanel1.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50F));
            this.tableLayoutPanel1.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20F));
            this.tableLayoutPanel1.Size = new System.Drawing.Size(724, 344);
            this.tableLayoutPanel1.TabIndex = 0;
            // 
            // panel7
            // 
            this.panel7.Controls.Add(this.dgvPgAfter);
            this.panel7.Controls.Add(this.pnlAfterSpeedInfo);
            this.panel7.Controls.Add(this.pnlMaxMcValueA);
            this.panel7.Controls.Add(this.panel13);
            this.panel7.Controls.Add(this.lblAfter);
            this.panel7.Dock = System.Windows.Forms.DockStyle.Fill;
            this.panel7.Location = new System.Drawing.Point(365, 3);
            this.panel7.Name = "panel7";
            this.panel7.Size = new System.Drawing.Size(356, 318);
            this.panel7.TabIndex = 1;
            // 
            // dgvPgAfter
            // 
            this.dgvPgAfter.AllowUserToAddRows = false;
            this.dgvPgAfter.AllowUserToDeleteRows = false;
            this.dgvPgAfter.AllowUserToResizeColumns = false;
            this.dgvPgAfter.AllowUserToResizeRows = false;
            this.dgvPgAfter.BorderColor = System.Drawing.SystemColors.ControlDarkDark;
            this.dgvPgAfter.BorderStyle = System.Windows.Forms.BorderStyle.None;
            this.dgvPgAfter.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableWithoutHeaderText;
            this.dgvPgAfter.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
            this.dgvPgAfter.ColumnHeadersVisible = false;
            this.dgvPgAfter.Columns.AddRange(new System.Windows.Forms.DataGridViewColumn[] {
            this.Column3,
            this.Column4});
            this.dgvPgAfter.Dock = System.Windows.Forms.DockStyle.Fill;
            this.dgvPgAfter.DoubleBuffered = true;
            this.dgvPgAfter.HideSelection = false;
            this.dgvPgAfter.Location = new System.Drawing.Point(0, 20);
            dataGridViewMouseOverCellStyle2.BackColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle2.ColumnFrozenIgnore = false;
            dataGridViewMouseOverCellStyle2.ForeColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle2.RowFrozenIgnore = false;
            dataGridViewMouseOverCellStyle2.SelectionBackColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle2.SelectionForeColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle2.Target = Ralvero.Common.UI.DataGridViewMouseOverCellStyleTarget.Cell;
            this.dgvPgAfter.MouseOverCellStyle = dataGridViewMouseOverCellStyle2;
            this.dgvPgAfter.MultiSelect = false;
            this.dgvPgAfter.Name = "dgvPgAfter";
            this.dgvPgAfter.ReadOnlyCellSkip = false;
            this.dgvPgAfter.RowHeadersVisible = false;
            this.dgvPgAfter.RowTemplate.Height = 25;
            this.dgvPgAfter.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect;
            this.dgvPgAfter.Size = new System.Drawing.Size(356, 176);
            dataGridViewSortOption2.ValueEmptyIsLast = false;
            this.dgvPgAfter.SortOption = dataGridViewSortOption2;
            this.dgvPgAfter.TabIndex = 1;
            this.dgvPgAfter.UseEditMenu = false;
            this.dgvPgAfter.VisualStyle = EvlaTix.KMLib.Controls.DataGridViewVisualStyle.Style1;
            this.dgvPgAfter.SelectionChanged += new System.EventHandler(this.dgvPgAfter_SelectionChanged);
            // 
            // Column3
            // 
            this.Column3.HeaderText = "Column3";
            this.Column3.Name = "Column3";
            this.Column3.ReadOnly = true;
            this.Column3.Resizable = System.Windows.Forms.DataGridViewTriState.False;
            this.Column3.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            this.Column3.Width = 60;
            // 
            // Column4
            // 
            this.Column4.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill;
            this.Column4.HeaderText = "Column4";
            this.Column4.Name = "Column4";
            this.Column4.ReadOnly = true;
            this.Column4.Resizable = System.Windows.Forms.DataGridViewTriState.False;
            this.Column4.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            // 
            // pnlAfterSpeedInfo
            // 
            this.pnlAfterSpeedInfo.Controls.Add(this.AfterSpeedCtrl);
            this.pnlAfterSpeedInfo.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.pnlAfterSpeedInfo.Location = new System.Drawing.Point(0, 196);
            this.pnlAfterSpeedInfo.Margin = new System.Windows.Forms.Padding(0);
            this.pnlAfterSpeedInfo.Name = "pnlAfterSpeedInfo";
            this.pnlAfterSpeedInfo.Size = new System.Drawing.Size(356, 57);
            this.pnlAfterSpeedInfo.TabIndex = 1;
            // 
            // AfterSpeedCtrl
            // 
            this.AfterSpeedCtrl.BackColor = System.Drawing.SystemColors.Control;
            this.AfterSpeedCtrl.Dock = System.Windows.Forms.DockStyle.Fill;
            this.AfterSpeedCtrl.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.AfterSpeedCtrl.IsReadOnly = false;
            this.AfterSpeedCtrl.Location = new System.Drawing.Point(0, 0);
            this.AfterSpeedCtrl.Name = "AfterSpeedCtrl";
            this.AfterSpeedCtrl.Size = new System.Drawing.Size(356, 57);
            this.AfterSpeedCtrl.TabIndex = 1;
            // 
            // pnlMaxMcValueA
            // 
            this.pnlMaxMcValueA.BackColor = System.Drawing.SystemColors.Control;
            this.pnlMaxMcValueA.Controls.Add(this.tableLayoutPanel3);
            this.pnlMaxMcValueA.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.pnlMaxMcValueA.Location = new System.Drawing.Point(0, 253);
            this.pnlMaxMcValueA.Name = "pnlMaxMcValueA";
            this.pnlMaxMcValueA.Size = new System.Drawing.Size(356, 30);
            this.pnlMaxMcValueA.TabIndex = 3;
            // 
            // tableLayoutPanel3
            // 
            this.tableLayoutPanel3.ColumnCount = 2;
            this.tableLayoutPanel3.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50F));
            this.tableLayoutPanel3.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50F));
            this.tableLayoutPanel3.Controls.Add(this.lpMaxMainAxisRev, 1, 0);
            this.tableLayoutPanel3.Controls.Add(this.lpMaxFeedRate, 0, 0);
            this.tableLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Fill;
            this.tableLayoutPanel3.Location = new System.Drawing.Point(0, 0);
            this.tableLayoutPanel3.Margin = new System.Windows.Forms.Padding(0);
            this.tableLayoutPanel3.Name = "tableLayoutPanel3";
            this.tableLayoutPanel3.RowCount = 1;
            this.tableLayoutPanel3.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100F));
            this.tableLayoutPanel3.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20F));
            this.tableLayoutPanel3.Size = new System.Drawing.Size(356, 30);
            this.tableLayoutPanel3.TabIndex = 0;
            // 
            // lpMaxMainAxisRev
            // 
            this.lpMaxMainAxisRev.Controls.Add(this.lblMcMaxRev);
            this.lpMaxMainAxisRev.Controls.Add(this.label4);
            this.lpMaxMainAxisRev.Dock = System.Windows.Forms.DockStyle.Fill;
            this.lpMaxMainAxisRev.Header.FontSize = 0F;
            this.lpMaxMainAxisRev.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.lpMaxMainAxisRev.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.lpMaxMainAxisRev.Header.Text = "";
            this.lpMaxMainAxisRev.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.lpMaxMainAxisRev.Header.Visible = false;
            this.lpMaxMainAxisRev.Header.Width = 150;
            this.lpMaxMainAxisRev.Location = new System.Drawing.Point(178, 0);
            this.lpMaxMainAxisRev.Margin = new System.Windows.Forms.Padding(0);
            this.lpMaxMainAxisRev.Name = "lpMaxMainAxisRev";
            this.lpMaxMainAxisRev.Size = new System.Drawing.Size(178, 30);
            this.lpMaxMainAxisRev.TabIndex = 1;
            this.lpMaxMainAxisRev.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.lpMaxMainAxisRev.UnderlineVisible = false;
            // 
            // lblMcMaxRev
            // 
            this.lblMcMaxRev.AutoSize = true;
            this.lpMaxMainAxisRev.SetHorizontalDock(this.lblMcMaxRev, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.lblMcMaxRev.Location = new System.Drawing.Point(167, 7);
            this.lblMcMaxRev.Name = "lblMcMaxRev";
            this.lblMcMaxRev.Size = new System.Drawing.Size(31, 16);
            this.lblMcMaxRev.TabIndex = 3;
            this.lblMcMaxRev.Text = "***";
            this.lblMcMaxRev.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.lpMaxMainAxisRev.SetVerticalDock(this.lblMcMaxRev, Ralvero.Common.UI.LinerPanelVerticalDock.Middle);
            // 
            // label4
            // 
            this.label4.AutoSize = true;
            this.lpMaxMainAxisRev.SetHorizontalDock(this.label4, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.label4.Location = new System.Drawing.Point(0, 7);
            this.label4.Name = "label4";
            this.label4.Size = new System.Drawing.Size(167, 16);
            this.label4.TabIndex = 2;
            this.label4.Text = "||設備上限主軸回転数||";
            this.label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.lpMaxMainAxisRev.SetVerticalDock(this.label4, Ralvero.Common.UI.LinerPanelVerticalDock.Middle);
            // 
            // lpMaxFeedRate
            // 
            this.lpMaxFeedRate.Controls.Add(this.lblMcMaxFeed);
            this.lpMaxFeedRate.Controls.Add(this.label1);
            this.lpMaxFeedRate.Dock = System.Windows.Forms.DockStyle.Fill;
            this.lpMaxFeedRate.Header.FontSize = 0F;
            this.lpMaxFeedRate.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.lpMaxFeedRate.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.lpMaxFeedRate.Header.Text = "";
            this.lpMaxFeedRate.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.lpMaxFeedRate.Header.Visible = false;
            this.lpMaxFeedRate.Header.Width = 150;
            this.lpMaxFeedRate.Location = new System.Drawing.Point(0, 0);
            this.lpMaxFeedRate.Margin = new System.Windows.Forms.Padding(0);
            this.lpMaxFeedRate.Name = "lpMaxFeedRate";
            this.lpMaxFeedRate.Size = new System.Drawing.Size(178, 30);
            this.lpMaxFeedRate.TabIndex = 0;
            this.lpMaxFeedRate.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.lpMaxFeedRate.UnderlineVisible = false;
            // 
            // lblMcMaxFeed
            // 
            this.lblMcMaxFeed.AutoSize = true;
            this.lpMaxFeedRate.SetHorizontalDock(this.lblMcMaxFeed, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.lblMcMaxFeed.Location = new System.Drawing.Point(113, 7);
            this.lblMcMaxFeed.Name = "lblMcMaxFeed";
            this.lblMcMaxFeed.Size = new System.Drawing.Size(31, 16);
            this.lblMcMaxFeed.TabIndex = 1;
            this.lblMcMaxFeed.Text = "***";
            this.lblMcMaxFeed.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.lpMaxFeedRate.SetVerticalDock(this.lblMcMaxFeed, Ralvero.Common.UI.LinerPanelVerticalDock.Middle);
            // 
            // label1
            // 
            this.label1.AutoSize = true;
            this.lpMaxFeedRate.SetHorizontalDock(this.label1, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.label1.Location = new System.Drawing.Point(0, 7);
            this.label1.Name = "label1";
            this.label1.Size = new System.Drawing.Size(113, 16);
            this.label1.TabIndex = 0;
            this.label1.Text = "||設備上限送り||";
            this.label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.lpMaxFeedRate.SetVerticalDock(this.label1, Ralvero.Common.UI.LinerPanelVerticalDock.Middle);
            // 
            // panel13
            // 
            this.panel13.BackColor = System.Drawing.SystemColors.Control;
            this.panel13.Controls.Add(this.linerPanel3);
            this.panel13.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.panel13.Location = new System.Drawing.Point(0, 283);
            this.panel13.Name = "panel13";
            this.panel13.Size = new System.Drawing.Size(356, 35);
            this.panel13.TabIndex = 3;
            // 
            // linerPanel3
            // 
            this.linerPanel3.Controls.Add(this.btnEditPrg);
            this.linerPanel3.Dock = System.Windows.Forms.DockStyle.Fill;
            this.linerPanel3.Header.FontSize = 0F;
            this.linerPanel3.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel3.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel3.Header.Text = "";
            this.linerPanel3.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel3.Header.Visible = false;
            this.linerPanel3.Header.Width = 150;
            this.linerPanel3.Location = new System.Drawing.Point(0, 0);
            this.linerPanel3.Name = "linerPanel3";
            this.linerPanel3.Size = new System.Drawing.Size(356, 35);
            this.linerPanel3.TabIndex = 3;
            this.linerPanel3.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel3.UnderlineVisible = false;
            // 
            // btnEditPrg
            // 
            this.btnEditPrg.BackgroundImage = ((System.Drawing.Image)(componentResourceManager.GetObject("btnEditPrg.BackgroundImage")));
            this.btnEditPrg.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnEditPrg.BackgroundSize = 0;
            this.btnEditPrg.DisabledImage = null;
            this.btnEditPrg.EnabledImage = null;
            this.btnEditPrg.FillColor = System.Drawing.Color.Transparent;
            this.btnEditPrg.FillColor2 = System.Drawing.Color.Transparent;
            this.linerPanel3.SetHorizontalDock(this.btnEditPrg, Ralvero.Common.UI.LinerPanelHorizontalDock.Middle);
            this.btnEditPrg.Location = new System.Drawing.Point(132, 0);
            this.btnEditPrg.Name = "btnEditPrg";
            this.btnEditPrg.Size = new System.Drawing.Size(93, 35);
            this.btnEditPrg.Style = Ralvero.Common.UI.ButtonStyle.Style1;
            this.btnEditPrg.TabIndex = 2;
            this.btnEditPrg.Text = "||適用||";
            this.btnEditPrg.UseVisualStyleBackColor = true;
            this.linerPanel3.SetVerticalDock(this.btnEditPrg, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            this.btnEditPrg.Click += new System.EventHandler(this.btnEditPrg_Click);
            // 
            // lblAfter
            // 
            this.lblAfter.BackColor = System.Drawing.SystemColors.Control;
            this.lblAfter.Dock = System.Windows.Forms.DockStyle.Top;
            this.lblAfter.Font = new System.Drawing.Font("MS UI Gothic", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.lblAfter.Location = new System.Drawing.Point(0, 0);
            this.lblAfter.Name = "lblAfter";
            this.lblAfter.Size = new System.Drawing.Size(356, 20);
            this.lblAfter.TabIndex = 2;
            this.lblAfter.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            // 
            // panel6
            // 
            this.panel6.Controls.Add(this.dgvPgBefore);
            this.panel6.Controls.Add(this.pnlBeforeSpeedInfo);
            this.panel6.Controls.Add(this.panel14);
            this.panel6.Controls.Add(this.lblBefore);
            this.panel6.Dock = System.Windows.Forms.DockStyle.Fill;
            this.panel6.Location = new System.Drawing.Point(3, 3);
            this.panel6.Name = "panel6";
            this.panel6.Size = new System.Drawing.Size(356, 318);
            this.panel6.TabIndex = 0;
            // 
            // dgvPgBefore
            // 
            this.dgvPgBefore.AllowUserToAddRows = false;
            this.dgvPgBefore.AllowUserToDeleteRows = false;
            this.dgvPgBefore.AllowUserToResizeColumns = false;
            this.dgvPgBefore.AllowUserToResizeRows = false;
            this.dgvPgBefore.BorderColor = System.Drawing.SystemColors.ControlDarkDark;
            this.dgvPgBefore.BorderStyle = System.Windows.Forms.BorderStyle.None;
            this.dgvPgBefore.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableWithoutHeaderText;
            this.dgvPgBefore.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
            this.dgvPgBefore.ColumnHeadersVisible = false;
            this.dgvPgBefore.Columns.AddRange(new System.Windows.Forms.DataGridViewColumn[] {
            this.Column1,
            this.Column2});
            this.dgvPgBefore.Dock = System.Windows.Forms.DockStyle.Fill;
            this.dgvPgBefore.DoubleBuffered = true;
            this.dgvPgBefore.HideSelection = false;
            this.dgvPgBefore.Location = new System.Drawing.Point(0, 20);
            dataGridViewMouseOverCellStyle3.BackColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle3.ColumnFrozenIgnore = false;
            dataGridViewMouseOverCellStyle3.ForeColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle3.RowFrozenIgnore = false;
            dataGridViewMouseOverCellStyle3.SelectionBackColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle3.SelectionForeColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle3.Target = Ralvero.Common.UI.DataGridViewMouseOverCellStyleTarget.Cell;
            this.dgvPgBefore.MouseOverCellStyle = dataGridViewMouseOverCellStyle3;
            this.dgvPgBefore.MultiSelect = false;
            this.dgvPgBefore.Name = "dgvPgBefore";
            this.dgvPgBefore.ReadOnlyCellSkip = false;
            this.dgvPgBefore.RowHeadersVisible = false;
            this.dgvPgBefore.RowTemplate.Height = 25;
            this.dgvPgBefore.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect;
            this.dgvPgBefore.Size = new System.Drawing.Size(356, 176);
            dataGridViewSortOption3.ValueEmptyIsLast = false;
            this.dgvPgBefore.SortOption = dataGridViewSortOption3;
            this.dgvPgBefore.TabIndex = 0;
            this.dgvPgBefore.UseEditMenu = false;
            this.dgvPgBefore.VisualStyle = EvlaTix.KMLib.Controls.DataGridViewVisualStyle.Style1;
            this.dgvPgBefore.SelectionChanged += new System.EventHandler(this.dgvPgBefore_SelectionChanged);
            // 
            // Column1
            // 
            this.Column1.HeaderText = "Column1";
            this.Column1.Name = "Column1";
            this.Column1.ReadOnly = true;
            this.Column1.Resizable = System.Windows.Forms.DataGridViewTriState.False;
            this.Column1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            this.Column1.Width = 60;
            // 
            // Column2
            // 
            this.Column2.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill;
            this.Column2.HeaderText = "Column2";
            this.Column2.Name = "Column2";
            this.Column2.ReadOnly = true;
            this.Column2.Resizable = System.Windows.Forms.DataGridViewTriState.False;
            this.Column2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            // 
            // pnlBeforeSpeedInfo
            // 
            this.pnlBeforeSpeedInfo.BackColor = System.Drawing.SystemColors.Control;
            this.pnlBeforeSpeedInfo.Controls.Add(this.BefoSpeedCtrl);
            this.pnlBeforeSpeedInfo.Controls.Add(this.pnlMaxMcValueB);
            this.pnlBeforeSpeedInfo.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.pnlBeforeSpeedInfo.Location = new System.Drawing.Point(0, 196);
            this.pnlBeforeSpeedInfo.Margin = new System.Windows.Forms.Padding(0);
            this.pnlBeforeSpeedInfo.Name = "pnlBeforeSpeedInfo";
            this.pnlBeforeSpeedInfo.Size = new System.Drawing.Size(356, 87);
            this.pnlBeforeSpeedInfo.TabIndex = 0;
            // 
            // BefoSpeedCtrl
            // 
            this.BefoSpeedCtrl.BackColor = System.Drawing.SystemColors.Control;
            this.BefoSpeedCtrl.Dock = System.Windows.Forms.DockStyle.Fill;
            this.BefoSpeedCtrl.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.BefoSpeedCtrl.IsReadOnly = true;
            this.BefoSpeedCtrl.Location = new System.Drawing.Point(0, 0);
            this.BefoSpeedCtrl.Name = "BefoSpeedCtrl";
            this.BefoSpeedCtrl.Size = new System.Drawing.Size(356, 57);
            this.BefoSpeedCtrl.TabIndex = 0;
            // 
            // pnlMaxMcValueB
            // 
            this.pnlMaxMcValueB.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.pnlMaxMcValueB.Location = new System.Drawing.Point(0, 57);
            this.pnlMaxMcValueB.Name = "pnlMaxMcValueB";
            this.pnlMaxMcValueB.Size = new System.Drawing.Size(356, 30);
            this.pnlMaxMcValueB.TabIndex = 2;
            // 
            // panel14
            // 
            this.panel14.BackColor = System.Drawing.SystemColors.Control;
            this.panel14.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.panel14.Location = new System.Drawing.Point(0, 283);
            this.panel14.Name = "panel14";
            this.panel14.Size = new System.Drawing.Size(356, 35);
            this.panel14.TabIndex = 4;
            // 
            // lblBefore
            // 
            this.lblBefore.BackColor = System.Drawing.SystemColors.Control;
            this.lblBefore.Dock = System.Windows.Forms.DockStyle.Top;
            this.lblBefore.Font = new System.Drawing.Font("MS UI Gothic", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.lblBefore.Location = new System.Drawing.Point(0, 0);
            this.lblBefore.Name = "lblBefore";
            this.lblBefore.Size = new System.Drawing.Size(356, 20);
            this.lblBefore.TabIndex = 1;
            this.lblBefore.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            // 
            // panel8
            // 
            this.panel8.Controls.Add(this.tableLayoutPanel2);
            this.panel8.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.panel8.Location = new System.Drawing.Point(0, 344);
            this.panel8.Name = "panel8";
            this.panel8.Size = new System.Drawing.Size(724, 0);
            this.panel8.TabIndex = 0;
            this.panel8.Visible = false;
            // 
            // tableLayoutPanel2
            // 
            this.tableLayoutPanel2.ColumnCount = 2;
            this.tableLayoutPanel2.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50F));
            this.tableLayoutPanel2.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50F));
            this.tableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill;
            this.tableLayoutPanel2.Location = new System.Drawing.Point(0, 0);
            this.tableLayoutPanel2.Name = "tableLayoutPanel2";
            this.tableLayoutPanel2.RowCount = 1;
            this.tableLayoutPanel2.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100F));
            this.tableLayoutPanel2.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20F));
            this.tableLayoutPanel2.Size = new System.Drawing.Size(724, 0);
            this.tableLayoutPanel2.TabIndex = 0;
            // 
            // dgvPgSpan
            // 
            this.dgvPgSpan.AllowUserToAddRows = false;
            this.dgvPgSpan.AllowUserToDeleteRows = false;
            this.dgvPgSpan.AllowUserToResizeColumns = false;
            this.dgvPgSpan.AllowUserToResizeRows = false;
            this.dgvPgSpan.BorderColor = System.Drawing.SystemColors.ControlDarkDark;
            this.dgvPgSpan.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableWithoutHeaderText;
            dataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter;
            dataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Control;
            dataGridViewCellStyle2.Font = new System.Drawing.Font("MS UI Gothic", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            dataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.WindowText;
            dataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight;
            dataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText;
            dataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.True;
            this.dgvPgSpan.ColumnHeadersDefaultCellStyle = dataGridViewCellStyle2;
            this.dgvPgSpan.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
            this.dgvPgSpan.Columns.AddRange(new System.Windows.Forms.DataGridViewColumn[] {
            this.clmPgName,
            this.clmBlock,
            this.clmTNo});
            this.dgvPgSpan.Dock = System.Windows.Forms.DockStyle.Left;
            this.dgvPgSpan.DoubleBuffered = true;
            this.dgvPgSpan.HideSelection = false;
            this.dgvPgSpan.Location = new System.Drawing.Point(0, 0);
            dataGridViewMouseOverCellStyle4.BackColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle4.ColumnFrozenIgnore = false;
            dataGridViewMouseOverCellStyle4.ForeColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle4.RowFrozenIgnore = true;
            dataGridViewMouseOverCellStyle4.SelectionBackColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle4.SelectionForeColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle4.Target = Ralvero.Common.UI.DataGridViewMouseOverCellStyleTarget.Row;
            this.dgvPgSpan.MouseOverCellStyle = dataGridViewMouseOverCellStyle4;
            this.dgvPgSpan.MultiSelect = false;
            this.dgvPgSpan.Name = "dgvPgSpan";
            this.dgvPgSpan.ReadOnlyCellSkip = false;
            this.dgvPgSpan.RowHeadersVisible = false;
            this.dgvPgSpan.RowTemplate.Height = 21;
            this.dgvPgSpan.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect;
            this.dgvPgSpan.Size = new System.Drawing.Size(280, 344);
            dataGridViewSortOption4.ValueEmptyIsLast = false;
            this.dgvPgSpan.SortOption = dataGridViewSortOption4;
            this.dgvPgSpan.TabIndex = 1;
            this.dgvPgSpan.UseEditMenu = false;
            this.dgvPgSpan.VisualStyle = EvlaTix.KMLib.Controls.DataGridViewVisualStyle.Style1;
            this.dgvPgSpan.SelectionChanged += new System.EventHandler(this.dgvPgSpan_SelectionChanged);
            // 
            // clmPgName
            // 
            this.clmPgName.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill;
            this.clmPgName.HeaderText = "||プログラム||";
            this.clmPgName.Name = "clmPgName";
            this.clmPgName.ReadOnly = true;
            this.clmPgName.Resizable = System.Windows.Forms.DataGridViewTriState.False;
            this.clmPgName.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            // 
            // clmBlock
            // 
            this.clmBlock.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill;
            this.clmBlock.HeaderText = "||ブロック||";
            this.clmBlock.Name = "clmBlock";
            this.clmBlock.ReadOnly = true;
            this.clmBlock.Resizable = System.Windows.Forms.DataGridViewTriState.False;
            this.clmBlock.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            // 
            // clmTNo
            // 
            this.clmTNo.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill;
            this.clmTNo.HeaderText = "||T番号||";
            this.clmTNo.Name = "clmTNo";
            this.clmTNo.ReadOnly = true;
            this.clmTNo.Resizable = System.Windows.Forms.DataGridViewTriState.False;
            this.clmTNo.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            // 
            // panel4
            // 
            this.panel4.BackColor = System.Drawing.SystemColors.ControlLightLight;
            this.panel4.Controls.Add(this.linerPanel14);
            this.panel4.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.panel4.Location = new System.Drawing.Point(0, 701);
            this.panel4.Name = "panel4";
            this.panel4.Size = new System.Drawing.Size(1004, 60);
            this.panel4.TabIndex = 2;
            // 
            // linerPanel14
            // 
            this.linerPanel14.BackColor = System.Drawing.SystemColors.ControlLightLight;
            this.linerPanel14.Controls.Add(this.linerPanel2);
            this.linerPanel14.Dock = System.Windows.Forms.DockStyle.Right;
            this.linerPanel14.Header.FontSize = 0F;
            this.linerPanel14.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel14.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel14.Header.Text = "";
            this.linerPanel14.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel14.Header.Visible = false;
            this.linerPanel14.Header.Width = 150;
            this.linerPanel14.Location = new System.Drawing.Point(517, 0);
            this.linerPanel14.Name = "linerPanel14";
            this.linerPanel14.Size = new System.Drawing.Size(487, 60);
            this.linerPanel14.TabIndex = 7;
            this.linerPanel14.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel14.UnderlineVisible = false;
            // 
            // linerPanel2
            // 
            this.linerPanel2.Controls.Add(this.btnPrgOut);
            this.linerPanel2.Header.FontSize = 0F;
            this.linerPanel2.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel2.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel2.Header.Text = "";
            this.linerPanel2.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel2.Header.Visible = false;
            this.linerPanel2.Header.Width = 150;
            this.linerPanel14.SetHorizontalDock(this.linerPanel2, Ralvero.Common.UI.LinerPanelHorizontalDock.Middle);
            this.linerPanel2.Location = new System.Drawing.Point(13, 5);
            this.linerPanel2.Name = "linerPanel2";
            this.linerPanel2.Size = new System.Drawing.Size(460, 50);
            this.linerPanel2.TabIndex = 3;
            this.linerPanel2.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel2.UnderlineVisible = false;
            this.linerPanel14.SetVerticalDock(this.linerPanel2, Ralvero.Common.UI.LinerPanelVerticalDock.Middle);
            // 
            // btnPrgOut
            // 
            this.btnPrgOut.BackColor = System.Drawing.Color.Transparent;
            this.btnPrgOut.BackgroundImage = ((System.Drawing.Image)(componentResourceManager.GetObject("btnPrgOut.BackgroundImage")));
            this.btnPrgOut.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnPrgOut.Font = new System.Drawing.Font("Meiryo UI", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel2.SetHorizontalDock(this.btnPrgOut, Ralvero.Common.UI.LinerPanelHorizontalDock.Right);
            this.btnPrgOut.Image = null;
            this.btnPrgOut.Location = new System.Drawing.Point(262, 0);
            this.btnPrgOut.Name = "btnPrgOut";
            this.btnPrgOut.Size = new System.Drawing.Size(198, 50);
            this.btnPrgOut.TabIndex = 2;
            this.btnPrgOut.Text = "||ＮＣプログラム出力||";
            this.linerPanel2.SetVerticalDock(this.btnPrgOut, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            this.btnPrgOut.Click += new System.EventHandler(this.btnPrgOut_Click);
            // 
            // ctrlSearch
            // 
            this.ctrlSearch.AggregateType = GalleVio.LoadViews.LoadAggregateType.RawData;
            this.ctrlSearch.AggSelectVisible = false;
            cutResultSearchConfig1.BeginDate = new System.DateTime(2020, 12, 3, 13, 7, 34, 753);
            cutResultSearchConfig1.EndDate = new System.DateTime(2020, 12, 10, 13, 7, 34, 753);
            cutResultSearchConfig1.SelectedMachine = null;
            this.ctrlSearch.Config = cutResultSearchConfig1;
            this.ctrlSearch.Dock = System.Windows.Forms.DockStyle.Fill;
            this.ctrlSearch.Location = new System.Drawing.Point(6, 6);
            this.ctrlSearch.MachiningOnly = true;
            this.ctrlSearch.Name = "ctrlSearch";
            this.ctrlSearch.SearchEnabled = false;
            this.ctrlSearch.Size = new System.Drawing.Size(238, 749);
            this.ctrlSearch.TabIndex = 0;
            this.ctrlSearch.UserOperationWrote = false;
            // 
            // editor
            // 
            this.editor.ConfigToCtl += new System.EventHandler(this.editor_ConfigToCtl);
            this.editor.CtlToConfig += new System.EventHandler(this.editor_CtlToConfig);
            this.editor.Validate += new System.EventHandler(this.editor_Validate);
            // 
            // EditForm
            // 
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
            this.ClientSize = new System.Drawing.Size(1264, 761);
            this.ConfigTitleVisible = false;
            this.ConfigToolPanelVisible = false;
            this.Icon = ((System.Drawing.Icon)(componentResourceManager.GetObject("$this.Icon")));
            this.KeyPreview = true;
            this.Name = "EditForm";
            this.Text = "||NCプログラム編集||";
            this.ToolPanelVisible = false;
            this.Load += new System.EventHandler(this.EditForm_Load);
            this.pnlConfig.ResumeLayout(false);
            this.pnlMain.ResumeLayout(false);
            this.split.Panel1.ResumeLayout(false);
            this.split.Panel2.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.split)).EndInit();
            this.split.ResumeLayout(false);
            this.panel1.ResumeLayout(false);
            this.kmSplitContainer1.Panel1.ResumeLayout(false);
            this.kmSplitContainer1.Panel2.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.kmSplitContainer1)).EndInit();
            this.kmSplitContainer1.ResumeLayout(false);
            this.panel3.ResumeLayout(false);
            this.panel11.ResumeLayout(false);
            this.linerPanel1.ResumeLayout(false);
            this.linerPanel1.PerformLayout();
            this.pnlGraphs.ResumeLayout(false);
            this.linerPanelToolBar.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.dgvTool)).EndInit();
            this.panel2.ResumeLayout(false);
            this.panel5.ResumeLayout(false);
            this.tableLayoutPanel1.ResumeLayout(false);
            this.panel7.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.dgvPgAfter)).EndInit();
            this.pnlAfterSpeedInfo.ResumeLayout(false);
            this.pnlMaxMcValueA.ResumeLayout(false);
            this.tableLayoutPanel3.ResumeLayout(false);
            this.lpMaxMainAxisRev.ResumeLayout(false);
            this.lpMaxMainAxisRev.PerformLayout();
            this.lpMaxFeedRate.ResumeLayout(false);
            this.lpMaxFeedRate.PerformLayout();
            this.panel13.ResumeLayout(false);
            this.linerPanel3.ResumeLayout(false);
            this.panel6.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.dgvPgBefore)).EndInit();
            this.pnlBeforeSpeedInfo.ResumeLayout(false);
            this.panel8.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.dgvPgSpan)).EndInit();
            this.panel4.ResumeLayout(false);
            this.linerPanel14.ResumeLayout(false);
            this.linerPanel2.ResumeLayout(false);
            this.ResumeLayout(false);
        }
    }
}
