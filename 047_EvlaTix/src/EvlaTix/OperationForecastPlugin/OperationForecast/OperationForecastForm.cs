/*
 * Shows forecast rows for the selected machines, or a work schedule instead, all driven by one
 * OperationForecastSeq that owns the Config and the state list. The constructor creates the
 * sequence and subscribes to its Refreshing event. Form_Shown runs _seq.Init, updates the editor
 * and calls Refresh. The Refreshing handler rebuilds the row controls in InitMcStateCtrls, and
 * Draw then binds the current states to those rows. The editor handlers copy values between the
 * controls and Config. Resizing can toggle between the full and compact layouts, and the dashboard
 * callbacks reselect machines and refresh.
 */
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib;
using EvlaTix.KMLib.AppDashBoards;
using EvlaTix.KMLib.Controls;
using EvlaTix.KMLib.Forms;
using EvlaTix.KMLib.OperationForecasts;
using EvlaTix.KMV.Controls;
using EvlaTix.KMVL.AppDashboards;
using EvlaTix.ViewerPluginBase;
using System;
using System.Collections;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;

namespace EvlaTix.OperationForecastPlugin.OperationForecast
{
    public partial class OperationForecastForm : MdiChildFormBase, IDashboardApp
    {
        /// <summary>
        /// Parallel row lists with one full row and one compact row per machine, created together
        /// in InitMcStateCtrls so that index i in both lists refers to the same position.
        /// </summary>
        private readonly List<IMcStateCtrl> _mcStateCtls = new List<IMcStateCtrl>();
        private readonly List<IMcStateCtrl> _mcStateCompactCtrls = new List<IMcStateCtrl>();

        /// <summary>
        /// Covering panel that is added after the rows; DrawInner hides it once the rows have been
        /// bound.
        /// </summary>
        private Panel PnlBlind { get; set; }
        /// <summary>
        /// Picks the row list for the current layout; DrawInner binds data only to this list and
        /// only this list is shown.
        /// </summary>
        private List<IMcStateCtrl> TargetStateCtrlList => IsCompactView ? _mcStateCompactCtrls : _mcStateCtls;

        /// <summary>
        /// In design mode the constructor returns right after InitializeComponent, so _seq stays
        /// null and Config reads as null.
        /// </summary>
        public OperationForecastForm(AppDashboardSeq dashboardSeq = null)
        {
            InitializeComponent();

            if (Program.IsDesignMode)
            {
                return;
            }

            Gui.Init(this);
            this.SetDoubleBuffered();
            this.ChangeFont();
            this.RefreshTabIndex();

            // リソースの設定
            pnlMcSearch.Text = ResStr(3);               // 設備
            btnMcSelect.Text = ResStr(4);               // 設備選択
            labelSelectedMc.Text = ResStr(5);           // 選択設備名
            btnRefresh.Text = ResStr(6);                // 更新
            this.Text = ResStr(9);                      // 干渉発生・作業順番予測
            bolForecastShow.FalseText = ResStr(20);     // 作業表
            bolForecastShow.TrueText = ResStr(21);      // 順番予測
            label10.Text = ResStr(22);                  // 表示情報
            btnDisplaySetting.Text = ResStr(23);        // 表示設定
            label11.Text = ResStr(24);                  // 表示倍率

            // Everything below reads Config or passes _seq on, so the sequence must be created
            // first.
            _seq = new OperationForecastSeq(this, dashboardSeq);
            _seq.Refreshing += new EventHandler(_seq_Refreshing);

            // 初期起動時画面の初期化
            ctrlHeader.Init(_seq);
            workScheduleCtrl.Init(_seq);

            editDashboardCtrl.DashboardSeq = DashboardSeq;
            // When the form is hosted as a dashboard app, its own tool panel is hidden.
            ToolPanelVisible = IsDashboardApp.Not();

            // Config を使用している為 _seq が生成されている必要がある
            trkBarChangeZoomScale.BackColor = Gui.BackColor;
            trkBarChangeZoomScale.ScaledMinimum = Config.McStateCtrlZoomScaleRange.Min;
            trkBarChangeZoomScale.ScaledMaximum = Config.McStateCtrlZoomScaleRange.Max;
            // Supplied as a lambda so each call re-reads AppValues, which switches between the
            // dashboard config and the global values.
            AppValuesFunc = () => AppValues;
        }

        /// <summary>
        /// 最小化されているかどうか
        /// </summary>
        public bool IsMinimized => Program.Viewer.MainForm.WindowState == FormWindowState.Minimized;

        public override string MenuId => ViewerPlugin.OperationForecastMenuId;

        /// <summary>
        /// 表示数MAX
        /// </summary>
        public int McViewLimitNum => IsDashboardApp ? McViewLimitNumOnDashboard : McViewLimitNumOnNormal;
        /// <summary>
        /// Row cap that is applied both when rows are created and when states are drawn; with 80
        /// selected machines, 50 rows are used normally and 30 on a dashboard.
        /// </summary>
        public static int McViewLimitNumOnNormal => 50;
        public static int McViewLimitNumOnDashboard => 30;

        /// <summary>
        /// Falls back to the full layout while Config is unavailable.
        /// </summary>
        private bool IsCompactView => Config?.IsCompactViewMode ?? false;

        internal OperationForecastConfig Config => _seq?.Config;

        public bool IsDashboardApp => _seq.IsDashboardApp;

        public AppDashboardSeq DashboardSeq => _seq.DashboardSeq;

        public bool IsAutoLoadDrawForm => true;

        public AppValuesConfig AppValues => IsDashboardApp ? Config.AppValues : App.AppValues;

        /// <summary>
        /// MC状態一覧コントロールの初期化
        /// </summary>
        private void InitMcStateCtrls()
        {
            // -------------------------------------------------------
            // MC－状態コントロールの初期化
            // -------------------------------------------------------
            // サブ関数
            // -------------------------------------------------------
            // MC状態コントロールの生成
            IMcStateCtrl CreateCtrl(bool compact, int no)
            {
                // The name combines the type and the index, for example "McStateCompactCtl_3";
                // Init(_seq) runs last, after styling and font setup.
                IMcStateCtrl s;
                if (compact)
                {
                    s = new McStateCompactCtl();
                }
                else
                {
                    s = new McStateCtl();
                }
                s.Self.AutoSizeMode = AutoSizeMode.GrowAndShrink;
                s.Self.Dock = DockStyle.Top;
                s.Self.Visible = true;
                s.Self.Name = $"{s.GetType().Name}_{no}";
                Gui.Init(s.Self);
                s.Self.ChangeFont();
                s.Init(_seq);
                return s;
            }

            /// <summary>
            /// 更新時に下からリストが現れてくるのを防ぐため用意
            /// </summary>
            Panel CreateBlindPanel()
            {
                // The panel is 10 px taller than the list panel, so it covers the whole visible
                // area even at the bottom edge.
                const int extraHeight = 10;
                var ctrl = new Panel
                {
                    Dock = DockStyle.Top,
                    Height = pnlMcStateCtls.Height + extraHeight,
                    Visible = true,
                    Name = "pnlBlind"
                };
                Gui.Init(ctrl);
                return ctrl;
            }

            // サブ関数
            // -------------------------------------------------------
            void ClearCtrls()
            {
                // Controls.Clear only detaches the rows (the designer's sample rows too), so each one is disposed
                var rows = pnlMcStateCtls.Controls.Cast<Control>().ToList();
                pnlMcStateCtls.Controls.Clear();
                rows.ForEach(x => x.Dispose());
                // These list entries are the same controls already detached and disposed above;
                // the lists are emptied so no stale row stays bound.
                _mcStateCtls.ForEach(x => x.Dispose());
                _mcStateCtls.Clear();
                _mcStateCompactCtrls.ForEach(x => x.Dispose());
                _mcStateCompactCtrls.Clear();
                // The blind panel was also a child of pnlMcStateCtls, so only the reference
                // remains to be dropped here.
                PnlBlind?.Dispose();
                PnlBlind = null;
            }

            // --------------------------
            // 手順処理
            // --------------------------

            ClearCtrls();
            try
            {
                // --------------------------
                // コントロール生成
                // --------------------------
                // スクロールバーが出着しないようにする
                pnlMcStateCtls.AutoScroll = false;
                // Only as many rows as the cap allows are built; for example, 12 machines on a
                // dashboard give 12 rows, and 40 give 30.
                var loopCount = Math.Min(_seq.Config.McIds.Count, this.McViewLimitNum);
                for (var i = 0; i < loopCount; i++)
                {
                    // コントロール生成
                    var ctrl = CreateCtrl(false, i);
                    var compactCtrl = CreateCtrl(true, i);

                    // コントロール追加
                    pnlMcStateCtls.Controls.Add(ctrl.Self);
                    // Both variants are added for every machine, and DrawInner later decides which
                    // set is visible.
                    pnlMcStateCtls.Controls.Add(compactCtrl.Self);
                    _mcStateCtls.Add(ctrl);
                    _mcStateCompactCtrls.Add(compactCtrl);
                }

                // 描画の都合で順序を反転する
                _mcStateCtls.Reverse();
                // With DockStyle.Top, controls added later dock higher up, as the designer rows
                // show (mcStateCtl1 was added last and sits at y=0). Reversing the lists makes
                // index 0, and therefore states[0], the top row.
                _mcStateCompactCtrls.Reverse();

                // Added last, so it docks above every row and hides them while they are laid out
                // and bound.
                PnlBlind = CreateBlindPanel();
                this.pnlMcStateCtls.Controls.Add(PnlBlind);

                // 状態一覧カスタムスクロールバー初期化
                pnlMcStateCtls.StartDragScroll();
            }
            catch (Exception ex)
            {
                // --------------------------
                // エラー対応
                // --------------------------
                ClearCtrls();
                // On failure no rows are left behind; the error is recorded, a message is shown,
                // and the exception is not rethrown.
                Program.SetErr(ex);
                Program.ShowErrMsgBox(ResStr(10), MsgBoxButtons.OK);
                return;
            }
        }

        /// <summary>
        /// MDI内の画面のサイズが変化した際の処理
        /// </summary>
        private void pnlMain_Resize(object sender, EventArgs e)
        {
            // The finally block re-enables the child controls on every exit, including the early
            // returns that never disabled them.
            try
            {
                if (_seq == null) return;

                // 初期化が完了していない場合は、表示情報を初期化しない
                if (_seq.Initialized.Not()) return;

                // 最小化時呼び出されたパターンがあったので処理しない様にする。
                if (IsMinimized) return;

                // 画面適用中、少なくともスクロール中は行わないように（変に分岐するため）
                if (this.Enabled.Not()) return;

                // 表示モードの切替が必要な場合のみ処理する
                if (CheckShouldSwitchViewMode().Not()) return;

                // Child controls stay disabled during the switch, because the guard above skips
                // resizing while the form is not enabled.
                SetChildControlsEnabled(false);
                SwitchViewMode();
            }
            finally
            {
                SetChildControlsEnabled(true);
            }
        }

        /// <summary>
        /// True when any visible row reports that the current pnlMain width calls for the other
        /// layout; the width rule itself lives in CheckShouldChangeMode.
        /// </summary>
        private bool CheckShouldSwitchViewMode()
        {
            return TargetStateCtrlList.Any(x => x.CheckShouldChangeMode(pnlMain.Width));
        }
        /// <summary>
        /// Flips the layout flag and redraws with isRecursive set, so Draw does not re-check and
        /// flip the layout straight back.
        /// </summary>
        private void SwitchViewMode()
        {
            Config.IsCompactViewMode = IsCompactView.Not();
            Draw(true);
        }

        /// <summary>
        /// 更新中処理のハンドラ
        /// </summary>
        private void _seq_Refreshing(object sender, EventArgs e)
        {
            // Rebuilds all row controls under a progress display; Draw fills them afterwards.
            Skin.Progress(ResStr(11), InitMcStateCtrls);
        }

        /// <summary>
        /// Runs before Form_Shown calls _seq.Init, so this first draw uses whatever state the
        /// sequence holds at construction.
        /// </summary>
        private void Form_Load(object sender, EventArgs e)
        {
            Draw(false);
        }

        private readonly OperationForecastSeq _seq;

        private void Form_Shown(object sender, EventArgs e)
        {
            Skin.Progress(ResStr(1), () =>
            {
                // Disabling the form while Init runs makes pnlMain_Resize return early, so no
                // layout switch happens mid-initialisation.
                this.Enabled = false;
                _seq.Init();
                this.Enabled = true;
            });
            editor.Update(false);
            _seq.Refresh();
        }

        private void Form_FormClosed(object sender, FormClosedEventArgs e)
        {
            _seq.Term();
        }

        #region Draw

        /// <summary>
        /// Marshals to the UI thread, draws, and then (unless called from a switch) checks once
        /// whether the new content needs the other layout, switching at most once per call.
        /// </summary>
        public void Draw(bool isRecursive = false)
        {
            this.InvokeIfRequired(() =>
            {
                DrawInner();

                if (isRecursive) return;

                if (CheckShouldSwitchViewMode())
                {
                    SwitchViewMode();
                }
            });
        }

        private void DrawInner()
        {
            // Only the first McViewLimitNum states are shown, matching the number of rows created.
            var states = _seq.McStateList.Take(McViewLimitNum).ToList();

            // The label counts every selected machine id, including any beyond the display cap.
            labelSelectedMc.Text = ResStr(2).FormatStr(_seq.Config.McIds.Count);
            btnRefresh.Enabled = Config.IsValid;

            // 予測MC数が0の時は描画しない為、非表示処理
            doubleBufferPanel.Execute(() =>
            {
                // With no states, the whole display area is hidden.
                doubleBufferPanel.Visible = states.Any();
                // Scrolling was turned off while the rows were being created and is turned back on
                // here.
                pnlMcStateCtls.AutoScroll = true;

                ctrlHeader.Visible = IsCompactView.Not();

                if (PnlBlind != null)
                {
                    PnlBlind.Visible = false;
                }
                _mcStateCtls.ForEach(x => x.Self.Visible = IsCompactView.Not());
                _mcStateCompactCtrls.ForEach(x => x.Self.Visible = IsCompactView);
                // Binds the states by index, and rows without a state are hidden; for example, 3
                // states across 5 rows leave rows 3 and 4 hidden.
                TargetStateCtrlList.ForEach((i, x) =>
                {
                    x.OrderNo = i;
                    x.DataContext = states.ValueOrDefault(i);
                    x.SetVisible(x.DataContext != null);
                    x.SetChartVisible(Config.ChartVisible);
                });

                if (IsCompactView.Not())
                {
                    ctrlHeader.DrawForHeader();
                }
            });

            // 表示情報の状態によって表の表示状態も決定する
            pnlMcStateSettings.Visible = Config.IsForecastMode;
            // IsForecastMode chooses between the forecast rows and the work schedule; the two
            // panels are never shown together.
            pnlMcStates.Visible = Config.IsForecastMode;
            pnlSchedule.Visible = Config.IsForecastMode.Not();

            // The schedule is redrawn even when its panel is hidden, so it is current when the
            // mode is switched.
            workScheduleCtrl.Draw();
        }

        #endregion

        #region 編集

        private void btnMcSelect_Click(object sender, EventArgs e)
        {
            // GetMcList 内も含めて Wait
            if (_seq.SelectMcs().Not()) return;

            // When machine selection returns false, nothing further happens; otherwise the editor
            // is updated, the data is refreshed, and the new machine list is shared with the
            // dashboard.
            editor.Update();
            _seq.Refresh();

            // ダッシュボードUpdateアクションの呼び出し
            DashboardSeq.UpdateAction(new UpdateActionArgs(UpdateActionType.Refresh, Config.McIds.ToList(), DashboardSeq));
        }

        /// <summary>
        /// 更新（再検索）
        /// </summary>
        private void btnRefresh_Click(object sender, EventArgs e)
        {
            _seq.Refresh();

            // ダッシュボードUpdateアクションの呼び出し
            DashboardSeq.UpdateAction(new UpdateActionArgs(UpdateActionType.Refresh, Config.McIds.ToList(), DashboardSeq));
        }

        /// <summary>
        /// Pushes the config into the controls, with the label showing the scale as a percentage,
        /// for example "120%".
        /// </summary>
        private void editor_ConfigToCtl(object sender, EventArgs e)
        {
            bolForecastShow.Value = Config.IsForecastMode;
            trkBarChangeZoomScale.Value = Config.McStateCtrlZoomScale;
            lblZoomPercentage.Text = $"{Config.McStateCtrlZoomScale}%";
        }

        /// <summary>
        /// The reverse direction: the control values are written back into Config.
        /// </summary>
        private void editor_CtlToConfig(object sender, EventArgs e)
        {
            Config.IsForecastMode = bolForecastShow.Value;
            Config.McStateCtrlZoomScale = trkBarChangeZoomScale.Value;
        }

        private void editor_Validate(object sender, EventArgs e)
        {
            _seq.Config.Validate();
        }

        private void editor_AfterUpdate(object sender, EventArgs e)
        {
            Draw(false);
        }

        private void ctrl_change(object sender, EventArgs e)
        {
            // 変更時に画面を書き換えて、更新アイコンを表示
            editor.Update();
        }

        /// <summary>
        /// Snaps the slider to a tick, rounding away from the previous value. With ticks every 10
        /// and an old value of 100, dragging to 127 gives a diff of 27, and Ceiling(2.7)=3 turns
        /// that into 30, so the value becomes 130. Dragging to 73 gives 70.
        /// </summary>
        private void trkBarChangeZoomScale_MouseCaptureChanged(object sender, EventArgs e)
        {
            // マウスを離すタイミングで意図した目盛りになるように自動補正する
            var tickSize = trkBarChangeZoomScale.TickFrequency;
            var defVal = Config.McStateCtrlZoomScale;
            var newValue = trkBarChangeZoomScale.Value;

            if (defVal == newValue) return;
            var diff = newValue - defVal;

            if ((diff % tickSize) != 0)
            {
                // 目盛りの間隔に従って丸める
                var sign = Math.Sign(diff);
                var newDiff = (Math.Ceiling((Math.Abs(diff).ToFloat()) / tickSize).ToInt() * tickSize) * sign;
                trkBarChangeZoomScale.Value = defVal + newDiff;
            }

            editor.Update();
        }

        /// <summary>
        /// Only the arrow keys trigger an update; any other key release leaves the editor
        /// untouched.
        /// </summary>
        private void trkBarChangeZoomScale_KeyUp(object sender, KeyEventArgs e)
        {
            // スライダーが動かなかった時は処理しない
            if (new[] { Keys.Up, Keys.Down, Keys.Left, Keys.Right }.Any(x => x == e.KeyCode))
            {
                editor.Update();
            }
        }

        #endregion
        #region 表示情報

        /// <summary>
        /// 表示情報の表示
        /// </summary>
        private void btnDisplaySetting_Click(object sender, EventArgs e)
        {
            // The dialog edits the config it is given; only when the result is OK are the edited
            // values copied back and the form redrawn.
            var f = new DisplaySettingForm(_seq.Config);
            if (f.ShowDialogAndDispose(this).IsOk().Not()) return;
            _seq.Config.CopyFrom(f.EditedConfig);
            Draw(false);
        }

        #endregion
        #region IDashboardApp

        /// <summary> ダッシュボードMC共有処理 </summary>
        public void UpdateAction(UpdateActionArgs args)
        {
            // A shared machine list from the dashboard is handled the same way as a dashboard
            // selection.
            RefreshOnDashboardUpdated(args.McIdList);
        }

        /// <summary>
        /// Reselects the given machines, updates the editor and refreshes, without raising another
        /// dashboard update action.
        /// </summary>
        private void RefreshOnDashboardUpdated(IEnumerable<string> mcIds)
        {
            _seq.SelectMcs(mcIds);
            editor.Update();
            _seq.Refresh();
        }

        /// <summary> ダッシュボードMC共有処理(選択時) </summary>
        public void SelectMcAction(UpdateActionArgs args)
        {
            RefreshOnDashboardUpdated(args.McIdList);
        }

        /// <summary> タイムチャート表示切替時の処理 (ダッシュボードでは再描画しない) </summary>
        public bool OpenTimeChartAction(OpenTimeChartActionArgs args)
        {
            // Always returns false, so a time chart switch is not handled here.
            return false;
        }

        /// <summary> ダッシュボードコントロール再描画 </summary>
        public void DrawCtrls()
        {
        }

        /// <summary> ダッシュボード可視状態変更時の処理 </summary>
        public void OnVisibleChanged(bool visible)
        {
            // Visibility changes are forwarded to the sequence.
            _seq.OnFormVisibleChanged(visible);
        }

        private void editDashboardCtrl_EditDashboard(object sender, EventArgs e)
        {
            Program.Viewer.AddDashboardApp(DashboardAppType.OperationForecast);
        }

        #endregion
        #region ResStr

        /// <summary>
        /// Looks up localised strings by this form's key and a number.
        /// </summary>
        private static string ResStr(int no) => ViewerPlugin.ResStr.Get("OperationForecastForm", no);

        #endregion
    }
}
