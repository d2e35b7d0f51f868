/*
 * Lets the user pick program spans for high-speed sampling against a recorded cut result, and edit
 * the detailed measurement settings built from that pick. Init must supply the EditSeq before the
 * control loads: the Load handler does nothing while Seq is null, and otherwise builds the graph
 * and the program code viewer from Seq.CurrentCutResult. Spans picked in the code viewer are
 * copied into TargetSpans and drawn as highlights on the graph, and a graph click moves the
 * viewer's selection to that time. The reflect button turns TargetSpans into a
 * ProgramDetailChildConfig with one DetMeasPrgInfoCtrl row per program. The editor component moves
 * values between the controls and DetailChildConfig through its ConfigToCtl, CtlToConfig and
 * Validate events.
 */
namespace EvlaTix.HighSpeedSamplingPlugin.Edit.PathSelectPage
{
    using Ralvero.Common;
    using Ralvero.Common.Data;
    using Ralvero.Common.UI;
    using EvlaTix.KMLib.Controls;
    using EvlaTix.KMLib.CutResults;
    using EvlaTix.KMLib.Mc;
    using EvlaTix.KMLib.Work;
    using EvlaTix.ViewerPluginBase;
    using GalleVio.Enums;
    using GalleVio.SqlServerModel;
    using System;
    using System.Collections.Generic;
    using System.Linq;
    using System.Windows;
    using System.Windows.Forms;
    using EvlaTix.KMLib.ShareConfigs;
    using EvlaTix.HighSpeedSamplingPlugin.Properties;

    /// <summary>
    /// 計測条件をコントロールで入力するコントロール
    /// </summary>
    public partial class ConditionCtrl : UserControl
    {
        /// <summary>
        /// 編集中のシーケンスを取得・設定する
        /// </summary>
        EditSeq Seq { get; set; }

        /// <summary>
        /// 波形データのCutResultSeqを取得・設定する
        /// </summary>
        CutResultSeq CutResultSeq { get; set; }

        /// <summary>
        /// 描画対象項目を取得・設定する
        /// </summary>
        List<CutResultGraphDisplayItem> DisplayGraphItems { get; set; } = new List<CutResultGraphDisplayItem>();

        /// <summary>
        /// 詳細設定の親を取得・設定する
        /// </summary>
        Control DefaultDetConfigParent { get; set; }

        /// <summary>
        /// 詳細設定のDockを取得・設定する
        /// </summary>
        DockStyle DefaultDetConfigDock { get; set; }

        /// <summary>
        /// 詳細設定の表示を別のフォームに出すボタン
        /// </summary>
        Form DetConfigFrm { get; set; }

        /// <summary>
        /// 詳細設定のプログラムを強調表示するための情報を取得・設定する
        /// </summary>
        List<PrgSpan> HighLight { get; set; } = new List<PrgSpan>();

        /// <summary>
        /// 詳細設定対象のプログラム情報を取得・設定する
        /// </summary>
        public List<PrgSpan> TargetSpans { get; private set; } = new List<PrgSpan>();

        /// <summary>
        /// 高速サンプリング詳細設定情報を取得・設定する
        /// </summary>
        public ProgramDetailChildConfig DetailChildConfig { get; set; } = new ProgramDetailChildConfig();

        /// <summary>
        /// 詳細設定の測定対象のプログラム設定コントロールを取得・設定する
        /// </summary>
        List<DetMeasPrgInfoCtrl> DetMeasPrgCtrls { get; set; } = new List<DetMeasPrgInfoCtrl>();

        /// <summary>
        /// コンストラクタ
        /// </summary>
        public ConditionCtrl()
        {
            // Built first so that even in design mode the designer-created controls exist before
            // the early return.
            this.InitializeComponent();

            // At design time the runtime skinning, fonts and resource strings are skipped, so the
            // designer shows only the layout.
            if (EvlaTix.ViewerPluginBase.Program.IsDesignMode)
            {
                return;
            }

            Gui.Init(this);

            this.ChangeFont();
            // Runs before InitGui; InitGui runs again from Init once the sequence is known.
            this.RefreshTabIndex();

            // GUIを初期化
            this.InitGui();

            // プログラムコード表示コントロールの初期化
            this.ctrlPrg.SeparatorColor = Gui.DarkBackColor;
            this.ctrlPrg.SeparatorWidth = 10;

            // パス選択コントロールの初期化
            this.pnlDet.BackColor = Gui.LittleLightBackColor;
            this.kmSplitter.BackColor = Gui.LightBackColor;

            // The runtime texts come from ViewerPlugin.ResStr by number and replace the
            // placeholder texts set in InitializeComponent.
            this.caption2.Text = ResStr(6); //||取得対象プログラム||
            this.label6.Text = ResStr(7); //||*対象設定はプログラム位置の場合は最大測定時間になります||
            this.label5.Text = ResStr(8); //||測定時間||
            this.chkNonTargetIsEnd.Text = ResStr(9); //||対象外プログラムで終了||
            // The two end-type radio buttons get their captions only here; the designer leaves
            // placeholder text on them.
            this.rboPgOutEnd.Text = ResStr(10);
            this.rboTimeEnd.Text = ResStr(11);
            this.label4.Text = ResStr(12); //||終了条件||
            this.bolStartIsBeforeFirst.FalseText = ResStr(13); //||対象プログラム範囲内||
            this.bolStartIsBeforeFirst.TrueText = ResStr(14); //||対象行直前||
            this.label3.Text = ResStr(15); //||開始条件||
            this.bolDetConfigEnabled.FalseText = ResStr(16); //||無効||
            this.bolDetConfigEnabled.TrueText = ResStr(17); //||有効||
            this.label2.Text = ResStr(18); //||詳細||
            this.label1.Text = ResStr(19); //||*パス選択後詳細設定を行う場合は反映を押してください||
            this.btnRefrectCurSetting.Text = ResStr(20); //||パス選択を反映||
            this.caption1.Text = ResStr(21); //||測定詳細設定||
            this.label7.Text = ResStr(22);//||測定時間||
        }

        /// <summary>
        /// 親フォームが非アクティブになった時の処理
        /// </summary>
        private void ParentForm_Deactivate(object sender, EventArgs e)
        {
            // The floating detail window is owned by the parent form, and it is closed whenever
            // that form loses activation.
            this.DetConfigFrm?.Close();
        }

        /// <summary>
        /// コントロールが閉じられた時の処理
        /// </summary>
        private void CtrlClose(object sender, FormClosedEventArgs e)
        {
            this.DetConfigFrm?.Close();
        }

        /// <summary>
        /// 初期化
        /// </summary>
        internal void Init(EditSeq seq)
        {
            // Seq must be set before Load, because ConditionCtrl_Load returns early while it is
            // null.
            this.Seq = seq;

            // The graph items list from the sequence is held by reference, so the graph and the
            // sequence share one list until SeriesSetting_Click replaces it with a new list.
            this.DisplayGraphItems = seq.GraphItems;

            this.InitGui();
        }

        /// <summary>
        /// GUIを初期化
        /// </summary>
        private void InitGui()
        {
            this.ctrlPrg.SetPgDgvFont();

            this.rboPgOutEnd.ForeColor = Gui.TextColor;
            this.rboTimeEnd.ForeColor = Gui.TextColor;
        }

        /// <summary>
        /// 編集モデルを取得する
        /// </summary>
        private HighSpeedSamplingDetail EditItem => this.Seq.EditItem;

        /// <summary>
        /// 描画
        /// </summary>
        public void Draw()
        {
            //グリッドにフォントを設定
            this.ctrlPrg.SetPgDgvFont();

            // 選択区間の強調表示
            this.graph.HighLights.Clear();
            // The graph's highlight list is cleared and refilled from HighLight, so it always
            // mirrors the last span list passed to HighLightChange.
            this.graph.HighLights.AddRange(this.HighLight);
            this.graph.DrawHighLight();

            // Also runs on every selection change, so the detail panel's visibility and the window
            // button image follow the current config and window state.
            this.DetConfigDraw();
        }

        /// <summary>
        /// 詳細設定の描画
        /// </summary>
        private void DetConfigDraw()
        {
            // When the detail config is disabled, everything below the enable switch is greyed
            // out, including the per-program rows in pnlPrgDetBase.
            this.pnlDetConfigInner.Enabled = this.DetailChildConfig.IsEnabled;

            // Only one end-condition row is visible at a time. With EndType Time, only the
            // measurement time box shows; with PuOut, the limit box, the non-target checkbox and
            // the note label show instead.
            this.lpTimeEndValue.Visible = this.DetailChildConfig.EndType == HighSpeedingSamplingMeasEndType.Time;
            this.lpPuOutEndTime.Visible = this.DetailChildConfig.EndType == HighSpeedingSamplingMeasEndType.PuOut;

            this.lpNonTargetIsEnd.Visible = this.DetailChildConfig.EndType == HighSpeedingSamplingMeasEndType.PuOut;

            this.lpLimitDet.Visible = this.DetailChildConfig.EndType == HighSpeedingSamplingMeasEndType.PuOut;

            this.SetWindowBtnImg();
        }

        /// <summary>
        /// 初期化と描画
        /// </summary>
        private void InitAndDraw()
        {
            // 探査対象目のグラフを描画
            this.CutResultSeq = this.CreateSeq();

            // 初期設定しておく
            this.DefaultDetConfigParent = this.pnlDet.Parent;
            // The panel's original parent and dock are saved here, so the FormClosed handler in
            // btnToWindow_Click can put the detached panel back.
            this.DefaultDetConfigDock = this.pnlDet.Dock;
            // These subscriptions close the floating detail window when the hosting form is closed
            // or loses activation.
            this.ParentForm.FormClosed += this.CtrlClose;
            this.ParentForm.Deactivate += this.ParentForm_Deactivate;

            //グラフ系イベント初期設定
            this.graph.SetSeriesSettingClick(this.SeriesSetting_Click);

            //グラフ初期化
            this.graph.Init(this.CutResultSeq);
            // The graph is given the same list instance as DisplayGraphItems, not a copy.
            this.graph.OverwriteDisplayGraphItemsReference(this.DisplayGraphItems);

            //開始時刻を設定
            this.EditItem.ProcessStartTime = this.Seq.CurrentCutResult.BeginDate;

            var result = this.Seq.CurrentCutResult;

            //パスセレクトコントロールを初期化
            this.ctrlPrg.EnableMultiSelect = true;
            this.ctrlPrg.EnableSkipSelect = false;
            // Multi-select is turned on at run time, overriding the designer value of false, so
            // several spans can make up TargetSpans.
            this.ctrlPrg.Init(result, result.TargetPathResult, result.TargetPathNo);

            //コントロールを描画
            this.graph.NotifyChangeToAttachedControls();

            // 初回は明示的に描画する
            this.graph.Draw(true);
            // Draw runs after the graph is forced to draw, so the highlights are applied on top of
            // a graph that has already been drawn.
            this.Draw();
        }

        /// <summary>
        /// シーケンスを作成
        /// </summary>
        /// <returns>CutResultSeq</returns>
        private CutResultSeq CreateSeq()
        {
            var result = this.Seq.CurrentCutResult;
            // When the result has no LoadResult, the tool number passed on is -1, the same value
            // the designer gives graph.ToolNo.
            return new CutResultSeq(result, result.TargetPathNo, result.LoadResult?.Config.ToolNo ?? -1, false);
        }

        /// <summary>
        /// ロードイベント
        /// </summary>
        private void ConditionCtrl_Load(object sender, EventArgs e)
        {
            // Same design-mode guard as in the constructor, so the designer never reaches Seq.
            if (EvlaTix.ViewerPluginBase.Program.IsDesignMode)
            {
                return;
            }

            if (this.Seq == null)
            {
                return;
            }

            // This first Draw runs before InitAndDraw has created CutResultSeq or initialised the
            // graph, so it only sets fonts and the panel state; InitAndDraw draws again at its
            // end.
            this.Draw();

            // 表示対象の変化に追従
            this.graph.DisplayValueTypeChange += this.ctrl_Changed;

            // Changing the graph's displayed value type now goes through ctrl_Changed, which
            // pushes the editor and redraws.
            this.InitAndDraw();

            // 初回は強制描画
            this.BeginInvoke(new System.Action(() => this.graph.Draw(true)));

            // By this point CutResultSeq exists, which editor_ConfigToCtl needs for the range of
            // the time boxes.
            this.editor.Update(false);
        }

        /// <summary>
        /// 系列の設定イベント
        /// </summary>
        protected void SeriesSetting_Click(object sender, EventArgs e)
        {
            var dlg = new CutGraphConfigForm();
            // The dialog works on clones, so a cancelled dialog leaves DisplayGraphItems and the
            // graph untouched.
            dlg.Items.Initialize(this.DisplayGraphItems.Select(x => x.Clone()));
            dlg.Seq = this.CutResultSeq;

            if (FormMixIn.ShowDialogAndDispose(dlg, this.Parent).IsNotOk())
            {
                return;
            }

            // On OK, DisplayGraphItems becomes a new list cloned from the dialog, and the graph is
            // pointed at that list before it is redrawn.
            Skin.Progress(ResStr(1), () =>
            {
                //変更を反映
                this.DisplayGraphItems = dlg.Items.Select(x => x.Clone()).ToList();

                //プロット情報を設定

                Skin.Log(this.Method(nameof(SeriesSetting_Click)), "", () =>
                {
                    this.graph.OverwriteDisplayGraphItemsReference(this.DisplayGraphItems);
                    this.graph.Draw(true);
                });
            });
        }

        /// <summary>
        /// 設定の変更が行われていた時の処理
        /// </summary>
        private void ctrl_Changed(object sender, EventArgs e)
        {
            // Shared handler for the enable switch, the start-type switch, both numeric boxes (on
            // Validated) and the non-target checkbox.
            this.editor.Update();
            this.Draw();
        }

        /// <summary>
        /// グラフをクリックした時の処理
        /// </summary>
        private void graph_GraphClick(object sender, DateTimeEventArg e)
        {
            // Only moves the code viewer's selection to the clicked time; TargetSpans and the
            // highlight are updated when the viewer raises its own events.
            this.ctrlPrg.Select(e.Date);
        }

        /// <summary>
        /// プログラムの選択が変更になった時の処理
        /// </summary>
        private void ctrlPrg_HighLightChange(object sender, EventArgs e)
        {
            // The highlight and selection handlers both copy the viewer's SelectedSpans into
            // TargetSpans and highlight them, so either event leaves the two in the same state.
            this.SetSpan(this.ctrlPrg.SelectedSpans);
            this.HighLightChange(this.TargetSpans);
        }

        /// <summary>
        /// プログラムの選択が変更になった時の処理
        /// </summary>
        private void ctrlPrg_SelectionChange(object sender, EventArgs e)
        {
            this.SetCtrlSpans();
            this.HighLightChange(this.TargetSpans);
        }

        /// <summary>
        /// ハイライト設定が変更になった時の処理
        /// </summary>
        /// <param name="range">HighLight</param>
        private void HighLightChange(List<PrgSpan> range)
        {
            // HighLight holds the same list instance as TargetSpans, because both handlers pass
            // TargetSpans in.
            this.HighLight = range;
            this.Draw();
        }

        /// <summary>
        /// プログラム範囲を設定する
        /// </summary>
        /// <param name="span">prgRngs</param>
        private void SetSpan(List<PrgSpan> span)
        {
            // ToList takes a new list, so later edits to the code viewer's own SelectedSpans list
            // do not change TargetSpans.
            this.TargetSpans = span.ToList();
        }

        /// <summary>
        /// 高速サンプリング詳細設定情報を設定する
        /// </summary>
        private void SetDetailChildConfig(ProgramDetailChildConfig config)
        {
            // The incoming config is copied into the existing DetailChildConfig object rather than
            // replacing it, so any code already holding the public property keeps seeing the
            // current values.
            this.DetailChildConfig.CopyFrom(config);

            // A PG-out limit of zero or less falls back to the end time. For example, EndTime 20
            // with limit 0 gives limit 20.
            if (this.DetailChildConfig.LimitTimeForPgOut <= 0)
            {
                this.DetailChildConfig.LimitTimeForPgOut = this.DetailChildConfig.EndTime;
            }

            // The per-program rows are rebuilt from PrgInfos before the editor update, so that
            // update reaches the new rows.
            this.InitPrgDetCtrls(this.DetailChildConfig.PrgInfos);
            this.editor.Update(false);
        }

        /// <summary>
        /// プログラム範囲を制御側から設定する
        /// </summary>
        private void SetCtrlSpans()
        {
            this.SetSpan(this.ctrlPrg.SelectedSpans);
        }

        /// <summary>
        /// EditItemからコントロールの情報を更新する
        /// </summary>
        /// <param name="editPrgDet">editPrgDet</param>
        public void UpdateFromEditItem(ProgramDetail editPrgDet)
        {
            // With no saved spans, the method returns before touching anything, so both the
            // viewer's selection and DetailChildConfig stay as they were.
            if (!editPrgDet.SelectedSpans.Any())
            {
                return;
            }

            this.ctrlPrg.SetSelectedSpans(editPrgDet.SelectedSpans);
            this.ctrlPrg.Draw();
            // TargetSpans is set straight from the edit item here, because setting the viewer's
            // selection in code is not relied on to raise SelectionChange.
            this.SetSpan(editPrgDet.SelectedSpans);

            this.SetDetailChildConfig(editPrgDet.ChildConfig);
        }

        /// <summary>
        /// Looks up a localised string for this control by number.
        /// </summary>
        private static string ResStr(int no) => ViewerPlugin.ResStr.Get(nameof(ConditionCtrl), no);

        /// <summary>
        /// 子別設定を別ウィンドウにする
        /// </summary>
        private void btnToWindow_Click(object sender, EventArgs e)
        {
            // The window is sized from the panel's docked size: 10 pixels wider and the same
            // height.
            var size = this.pnlDet.Size;

            // The button toggles: with no floating window it detaches pnlDet into a new form,
            // otherwise it closes the open one.
            if (this.DetConfigFrm == null)
            {
                var frm = new Form
                {
                    BackColor = this.BackColor,
                    ShowIcon = false,
                    StartPosition = FormStartPosition.CenterScreen,
                    Owner = this.ParentForm,
                    Width = size.Width + 10,
                    Height = size.Height,
                    Font = this.Font,
                    MaximizeBox = true,
                    AutoScaleMode = AutoScaleMode.None,
                };

                // Re-parenting moves the same panel instance, so its child controls and their
                // state go with it into the window.
                this.pnlDet.Parent = frm;
                this.pnlDet.Dock = DockStyle.Fill;

                frm.Show();

                // Every close path runs this handler, whether from this button, deactivation,
                // hiding or the window's own close box. It restores the parent and dock saved in
                // InitAndDraw and clears DetConfigFrm, so the next click opens a new window.
                frm.FormClosed += (object s, FormClosedEventArgs args) =>
                {
                    this.pnlDet.Parent = this.DefaultDetConfigParent;
                    this.pnlDet.Dock = this.DefaultDetConfigDock;
                    this.DetConfigFrm = null;
                    this.Draw();
                };

                // DetConfigFrm is set after Show, so DetConfigFrm is still null while Show runs
                // and any events it raises.
                this.DetConfigFrm = frm;
            }
            else
            {
                this.DetConfigFrm.Close();
            }

            // Draw reaches SetWindowBtnImg, so the button image follows whether the window is now
            // open.
            this.Draw();
        }

        /// <summary>
        /// 編集アイテムからコントロールを更新
        /// </summary>
        private void editor_ConfigToCtl(object sender, EventArgs e)
        {
            this.bolDetConfigEnabled.Value = this.DetailChildConfig.IsEnabled;

            this.bolStartIsBeforeFirst.Value = this.DetailChildConfig.StartType == HighSpeedingSamplingMeasStartType.BeforeFirst;

            this.rboTimeEnd.Checked = this.DetailChildConfig.EndType == HighSpeedingSamplingMeasEndType.Time;
            // Both time boxes accept 1 up to 1.5 times the length of the first path in seconds.
            // For example, a 100 s path gives an upper bound of 150.
            this.numTimeEndValue.SetValue(this.DetailChildConfig.EndTime, new Range<int>(1, (this.CutResultSeq.Result.FirstPath.Span().TotalSeconds * 1.5).ToInt()));
            this.rboPgOutEnd.Checked = this.DetailChildConfig.EndType == HighSpeedingSamplingMeasEndType.PuOut;
            this.numPgOutEndTime.SetRange(new Range<int>(1, (this.CutResultSeq.Result.FirstPath.Span().TotalSeconds * 1.5).ToInt()));
            // A limit of zero or less is shown as an empty box rather than as a number.
            this.numPgOutEndTime.Text = (this.DetailChildConfig.LimitTimeForPgOut <= 0) ? "" : this.DetailChildConfig.LimitTimeForPgOut.ToString();
            this.chkNonTargetIsEnd.Checked = this.DetailChildConfig.NonTargetIsEnd;

            // Each per-program row gets the start type before its own ConfigToCtl, so its
            // preparation-block input is enabled only for the start type BeforeFirst.
            this.DetMeasPrgCtrls.ForEach(x =>
            {
                x.PreBlockEnabled = this.DetailChildConfig.StartType == HighSpeedingSamplingMeasStartType.BeforeFirst;
                x.ConfigToCtl();
            });

            this.DetConfigDraw();
        }

        /// <summary>
        /// 詳細設定反映
        /// </summary>
        private void editor_CtlToConfig(object sender, EventArgs e)
        {
            this.DetailChildConfig.IsEnabled = this.bolDetConfigEnabled.Value;

            this.DetailChildConfig.StartType = this.bolStartIsBeforeFirst.Value ? HighSpeedingSamplingMeasStartType.BeforeFirst : HighSpeedingSamplingMeasStartType.SettingRangeFirst;
            // Only rboTimeEnd is read; any state where it is unchecked is stored as PuOut.
            this.DetailChildConfig.EndType = this.rboTimeEnd.Checked ? HighSpeedingSamplingMeasEndType.Time : HighSpeedingSamplingMeasEndType.PuOut;
            this.DetailChildConfig.EndTime = this.numTimeEndValue.Value.ToInt();
            // The limit is read from Text, the property ConfigToCtl writes (blank for zero or
            // less), with -1 passed to ToInt.
            this.DetailChildConfig.LimitTimeForPgOut = this.numPgOutEndTime.Text.ToInt(-1);
            this.DetailChildConfig.NonTargetIsEnd = this.chkNonTargetIsEnd.Checked;

            // The per-program rows write into their own PrgInfo objects, which are the instances
            // held in DetailChildConfig.PrgInfos.
            this.DetMeasPrgCtrls.ForEach(x => x.CtlToConfig());
        }

        /// <summary>
        /// 現在のパス選択を反映ボタンが押された時の処理
        /// </summary>
        private void btnReflectedCurSetting_Click(object sender, EventArgs e)
        {
            // Needs at least one selected span; otherwise a message is shown and nothing changes.
            if (!this.TargetSpans.Any())
            {
                MsgBox.Show(ResStr(2), ResStr(3));
                return;
            }

            // A config that is not in its default state is overwritten only after the user
            // confirms.
            if (!this.DetailChildConfig.IsDefault())
            {
                if (MsgBox.Show(ResStr(4), ResStr(5), MsgBoxButtons.OK | MsgBoxButtons.Cancel).IsNotOk())
                {
                    return;
                }
            }

            this.DetailChildConfig.IsEnabled = true;

            //測定対象プログラムは終了までの時間
            var time = this.TargetSpans.Sum(x => x.Span().TotalSeconds);
            // The end time is the sum of the selected spans' lengths, truncated toward zero. For
            // spans of 12.4 s and 7.9 s, time is 20.3, EndTime is 20 and the PG-out limit below is
            // 40.
            this.DetailChildConfig.EndTime = (int)time;

            //PGアウトの上限値ms開始を起点に2倍にしておく
            this.DetailChildConfig.LimitTimeForPgOut = ((int)time) * 2;

            //指定プログラムの直前に絞られるかの判定を行う
            bool isMultiPg = ProgramDetail.ContainsMultiplePrg(this.TargetSpans);
            // The spans before the selection, taken from PathSelectSeq and the sequence, give each
            // program's preparation block.
            var preSpans = PathSelectSeq.TwoSecBefoSpans(this.TargetSpans, isMultiPg, this.Seq);

            // One info entry is built per distinct program name, in order of first appearance in
            // TargetSpans.
            var prgNames = this.TargetSpans.Select(x => x.PrgName).Distinct().ToList();

            List<DetailMeasPrgInfo> detMeasPrgInfos = new List<DetailMeasPrgInfo>();

            foreach (var prgName in prgNames)
            {
                DetailMeasPrgInfo info = new DetailMeasPrgInfo();

                info.PrgName = prgName;
                info.MeasEnabled = true;
                info.IsMainPg = prgName == this.Seq.CurrentCutResult.MainPrgName;

                // The preparation block comes from that program's first preceding span if there is
                // one, else from its first selected span. With neither, it is 1.
                var pre = preSpans.FirstOrDefault(x => x.PrgName == prgName);
                if (pre == null)
                {
                    pre = this.TargetSpans.FirstOrDefault(x => x.PrgName == prgName);
                }

                info.MeasPreparationBlock = pre?.BlockNo ?? 1;
                // Start and end are the lowest and highest selected block numbers for the program.
                // For example, blocks 5, 9 and 7 give start 5 and end 9.
                info.StartBlock = this.TargetSpans.Where(x => x.PrgName == prgName).Min(x => x.BlockNo);
                info.EndBlock = this.TargetSpans.Where(x => x.PrgName == prgName).Max(x => x.BlockNo);

                detMeasPrgInfos.Add(info);
            }

            // The rows are built from the new list before it is stored, and the later editor
            // update fills the rows from that same list.
            this.InitPrgDetCtrls(detMeasPrgInfos);

            this.DetailChildConfig.PrgInfos = detMeasPrgInfos;

            this.editor.Update(false);
        }

        /// <summary>
        /// 測定詳細設定のプログラム情報を表示するコントロールを初期化
        /// </summary>
        /// <param name="infos">infos</param>
        private void InitPrgDetCtrls(List<DetailMeasPrgInfo> infos)
        {
            // The panel is emptied first; the surviving row controls are added back below in the
            // new order.
            this.pnlPrgDetBase.Controls.Clear();

            // The factory runs only for newly created rows, so each row subscribes to CtlChange
            // once and keeps that subscription when reused.
            this.DetMeasPrgCtrls.Resize(infos.Count, () =>
            {
                var ctrl = new DetMeasPrgInfoCtrl();
                ctrl.CtlChange += this.DetMeasPrg_CtlChange;

                return ctrl;
            });

            // Program code lines are looked up by program name for the target path, and the number
            // of lines sets the row's block limit.
            var codes = this.CutResultSeq.Result.PrgCodes[this.CutResultSeq.Result.TargetPathNo];
            var orgPath = this.CutResultSeq.Result.FirstPath.PrgSpans;

            for (int i = 0; i < infos.Count; i++)
            {
                var info = infos[i];
                var ctrl = this.DetMeasPrgCtrls[i];

                ctrl.PrgInfo = info;

                var code = codes[info.PrgName];

                if (code.Any())
                {
                    ctrl.BlockMax = code.Count;
                }
                else
                {
                    // With no code lines for that program, the limit falls back to the highest
                    // block number among that program's spans in the first path, with 2 passed as
                    // the default to MaxOrDefault.
                    ctrl.BlockMax = orgPath.Where(x => x.PrgName == info.PrgName)
                        .MaxOrDefault(x => x.BlockNo, 2);
                }
            }

            // Added in reverse because a control added later with DockStyle.Top is placed above
            // those added earlier. Adding the last info first therefore shows the rows top to
            // bottom in infos order.
            for (int i = infos.Count - 1; i >= 0; i--)
            {
                var ctrl = this.DetMeasPrgCtrls[i];

                this.pnlPrgDetBase.Controls.Add(ctrl);

                ctrl.Dock = DockStyle.Top;
                ctrl.AutoSize = true;
            }
        }

        /// <summary>
        /// 測定対象プログラムのコントロールが変更時の処理
        /// </summary>
        private void DetMeasPrg_CtlChange(object sender, ConfigCtlChangeEventArgs e)
        {
            // The row's DoCtlToConfig flag is passed straight through as the argument to
            // editor.Update.
            this.editor.Update(e.DoCtlToConfig);
        }

        /// <summary>
        /// 子別設定の表示を別ウィンドウにするボタンの表示・クリック可Enabledを調整
        /// </summary>
        private void SetWindowBtnImg()
        {
            this.btnToWindow.EnabledImage = null;
            this.btnToWindow.DisabledImage = null;
            // The image shows whether the detail panel is floating: WindowClose while the window
            // exists, Window otherwise.
            this.btnToWindow.Image = (this.DetConfigFrm != null) ? Resources.WindowClose : Resources.Window;

            this.btnToWindow.Init();
        }

        /// <summary>
        /// 表示状態が変更された時の処理
        /// </summary>
        private void ConditionCtrl_VisibleChanged(object sender, EventArgs e)
        {
            // Hiding this control, for example when leaving the page, closes the floating window,
            // which also re-docks the panel.
            if (!this.Visible)
            {
                //非表示になったらフォームを閉じる
                this.DetConfigFrm?.Close();
            }
        }

        /// <summary>
        /// バリデーションを行う
        /// </summary>
        private void editor_Validate(object sender, EventArgs e)
        {
            // Only DetailChildConfig is validated here; the spans and graph settings are not
            // checked.
            this.DetailChildConfig.Validate();
        }

        /// <summary>
        /// GetConditionAct
        /// </summary>
        public void GetConditionAct()
        {
            // Lets the owner push the current control values through the editor before it reads
            // DetailChildConfig.
            this.editor.Update();
        }

        /// <summary>
        /// 終了条件の選択が変更された時の処理
        /// </summary>
        private void rboEndTypeChange(object sender, EventArgs e)
        {
            // The two radio buttons sit in different parent panels, so WinForms does not group
            // them; this handler clears the other button by hand.
            if (sender == this.rboTimeEnd && this.rboTimeEnd.Checked)
            {
                this.rboPgOutEnd.Checked = false;
            }
            else if (sender == this.rboPgOutEnd && this.rboPgOutEnd.Checked)
            {
                this.rboTimeEnd.Checked = false;
            }

            // Runs for both buttons, including the unchecking caused by the lines above, so the
            // editor is updated more than once per switch.
            this.editor.Update();
        }
    }
}
