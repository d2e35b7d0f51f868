/*
 * Shows a search panel and a line chart of running rates per group over monthly or yearly periods,
 * with a grid below that lists each charted group and its colour. On load the form fetches machine
 * info on the UI thread and fills CurrentCond, either from the dashboard config or from defaults.
 * When that condition validates, it runs SearchAndDraw: Seq searches, CurrentCond is copied into
 * SearchedCondition, and DrawGraph rebuilds every series from that snapshot. The editor events
 * move values between the controls and CurrentCond. Double-clicking a series sets SelectedItem,
 * which highlights its grid row and redraws that line thicker and paler. Closing the form saves
 * the PowerOnOnly flag and, in dashboard use, the last searched condition.
 */
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using Ralvero.Common;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.FactoriesComparisonPlugin;
using EvlaTix.KMLib;
using EvlaTix.KMLib.AppDashBoards;
using EvlaTix.KMLib.Controls;
using EvlaTix.KMLib.Forms;
using EvlaTix.KMLib.FactoryComparisonFuncs;
using EvlaTix.KMLib.Plugin;
using EvlaTix.KMVL.AppDashboards;
using EvlaTix.ViewerPluginBase;
using GalleVio.FactoryComparison;
using Steema.TeeChart.Styles;
using Color = System.Drawing.Color;

namespace EvlaTix.OperatingRateHistoryPlugin.Forms
{
    public partial class SearchForm : MdiChildFormBase, IDashboardApp
    {
        #region    フィールド　定数

        /// <summary>
        /// Half of one category slot. The X axis runs from -0.5 to count-0.5, so the first and last
        /// points sit half a slot in from the edges; 12 periods give an axis from -0.5 to 11.5.
        /// </summary>
        private const double _lblHalfLength = 0.5d;

        private const int GraphDataLimit = 500;

        #endregion 　フィールド　定数

        /// <summary>
        /// The designer texts are replaced with numbered resource strings. Seq is created from the
        /// optional dashboard sequence, and the dashboard app config is then loaded into
        /// CurrentCond.
        /// </summary>
        public SearchForm(AppDashboardSeq appDashboardSeq = null)
        {
            InitializeComponent();
            ControlMixIn.ChangeFont(this);
            Gui.Init(this);
            btnSelectTarget.Text = ResStr(10);
            caption4.Text = ResStr(11);
            caption2.Text = ResStr(12);
            caption3.Text = ResStr(13);
            caption1.Text = ResStr(14);
            btnRefresh.Text = ResStr(15);
            bolIsPowerOnOnly.FalseText = ResStr(16);
            bolIsPowerOnOnly.TrueText = ResStr(17);
            label1.Text = ResStr(18);
            btnSelectMenu.Text = ResStr(19);
            tsmExcel.Text = ResStr(20);
            tsmImage.Text = ResStr(21);
            clmCountry.HeaderText = ResStr(22);
            clmCompany.HeaderText = ResStr(23);
            clmFactory.HeaderText = ResStr(24);
            clmBuilding.HeaderText = ResStr(25);
            clmLineName.HeaderText = ResStr(26);
            clmMachinery.HeaderText = ResStr(27);
            clmColor.HeaderText = ResStr(28);
            Text = ResStr(29);
            // Seq must be assigned before the next two lines, because DashboardSeq is read through
            // Seq.
            Seq = new OperatingRateHistorySeq(appDashboardSeq);
            editDashboardCtrl1.DashboardSeq = appDashboardSeq;
            CurrentCond.CopyFrom(DashboardSeq.GetAppConfig());
            // The lambda reads Seq.AppValues each time it is called rather than capturing the
            // value now.
            AppValuesFunc = () => Seq.AppValues;
        }

        #region    イベント呼び出し

        public override string MenuId => ViewerPlugin.MenuId;

        #endregion イベント呼び出し

        #region    プロパティ

        private Size BefoGraphSize { get; set; }

        /// <summary>
        /// The condition being edited through the controls. Searching copies it into
        /// SearchedCondition, and only that snapshot drives drawing and export.
        /// </summary>
        private RateSearchCondition CurrentCond { get; } = new RateSearchCondition();

        /// <summary>
        /// Rebuilt on every DrawGraph call, in draw order with the selected key moved last; null
        /// until the first draw.
        /// </summary>
        private GraphDatas CurrentGraphData { get; set; }

        private IMachineInfos DbMcs { get; set; }

        /// <summary>
        /// True only while CreateLabelDgv is filling the grid.
        /// </summary>
        private bool DgvDrawing { get; set; }

        /// <summary>
        /// True only while tsmImage_Click is rendering the export bitmap.
        /// </summary>
        private bool DoImgOutput { get; set; }

        /// <summary>
        /// Gates drawing, the PowerOnOnly display and dashboard saving on whether the last searched
        /// snapshot passes IsValidated.
        /// </summary>
        private bool IsValidSearchedCondition => SearchedCondition?.IsValidated() ?? false;

        /// <summary>
        /// Maps each group key to its chart colour. It is filled from palette indexes before the
        /// selected key is moved to the end, so selecting a line never changes any colour.
        /// </summary>
        private KeyValueList<GrpValueKey, Color> KeyColor { get; } = new KeyValueList<GrpValueKey, Color>();

        /// <summary>
        /// Key of the highlighted series. ResetSelection replaces it with a fresh GrpValueKey, and
        /// DrawGraph and HighlightDgv compare against it with Equals.
        /// </summary>
        public GrpValueKey SelectedItem { get; set; }

        /// <summary>Get the Sequencial</summary>
        internal OperatingRateHistorySeq Seq { get; }

        /// <summary>
        /// Snapshot of the last successful search. DrawGraph, SwitchDgvClmVisible, export and
        /// close-time saving all read it instead of CurrentCond.
        /// </summary>
        private RateSearchCondition SearchedCondition { get; } = new RateSearchCondition();

        #endregion プロパティ

        #region    メソッド

        /// <summary>
        /// Gives the host a factory so it can build this form for a given dashboard sequence.
        /// </summary>
        public static Func<AppDashboardSeq, Form> GetFormFunc()
        {
            return seq => new SearchForm(seq);
        }

        /// <summary>
        /// Looks up this form's localized string by number under the "SearchForm" key.
        /// </summary>
        private static string ResStr(int no)
        {
            return ViewerPlugin.ResStr.Get("SearchForm", no);
        }

        /// <summary>
        /// Overlays the chart onto the top-left of bmp, drawing over what pnlGraph.DrawToBitmap
        /// produced there. The X range is widened to cover every point of the first data entry for
        /// printing, then restored in finally even if drawing throws. First() throws when
        /// CurrentGraphData is empty, and the caller's catch turns that into a failure toast.
        /// </summary>
        private void AddGraphImg(Bitmap bmp)
        {
            var graphXMinOg = graph.XAxis.Minimum;
            var graphXMaxOg = graph.XAxis.Maximum;
            try
            {
                graph.RefreshForPrint(
                    () =>
                    {
                        graph.XAxis.Minimum = -_lblHalfLength;
                        // The range is sized from the point count; for example, 24 monthly points
                        // give -0.5 to 23.5.
                        graph.XAxis.Maximum = CurrentGraphData.First().Value.Count
                                              - _lblHalfLength;
                        graph.Refresh();
                        using (var g = Graphics.FromImage(bmp))
                        {
                            // The temporary print bitmap is disposed as soon as it has been copied
                            // onto bmp.
                            var gBmp = graph.CreateBitmapForPrint(1d, 1d);
                            g.DrawImage(gBmp, new Point(0, 0));
                            gBmp.Dispose();
                        }
                    });
            }
            finally
            {
                graph.XAxis.Minimum = graphXMinOg;
                graph.XAxis.Maximum = graphXMaxOg;
            }
        }

        /// <summary>
        /// The redraw reads SearchedCondition, whose PowerOnOnly editor_CtlToConfig writes along
        /// with CurrentCond, so the rate type switches without a new search. Passing true also
        /// clears the selection and rebuilds the grid.
        /// </summary>
        private void bolIsPowerOnOnly_ValueChanged(object sender, EventArgs e)
        {
            editor.Update();
            DrawGraph(true);
        }

        /// <summary>
        /// The dashboard is told about the checked targets only after validation and the search
        /// both succeed, so a failed search leaves other dashboard apps untouched.
        /// </summary>
        private void btnRefresh_Click(object sender, EventArgs e)
        {
            // 検索条件が不正ならメッセージを表示して何もしない
            if (!CurrentCond.IsValidated())
            {
                MsgBox.Show(ResStr(1), ResStr(2));
                return;
            }

            // 検索を実行。エラー発生時にはそのまま表示。
            if (!SearchAndDraw())
            {
                return;
            }

            // チェックされている対象設備を反映する
            DashboardSeq.UpdateAction(new UpdateActionArgs(UpdateActionType.McIdsFromTarget,
                CurrentCond.TargetIds.ToList(), DashboardSeq));
        }

        private void btnSelectMenu_Click(object sender, EventArgs e)
        {
            // Opens the export menu directly below the button.
            new KmContextMenu(cmsMenu).ShowLower(btnSelectMenu);
        }

        /// <summary>
        /// Opens the machine picker pre-checked with the current targets. An empty result returns
        /// early and keeps the previous targets.
        /// </summary>
        private void btnSelectTarget_Click(object sender, EventArgs e)
        {
            var sel = DbMcs.SelectItems(Program.Viewer.MainForm, DbMcs.GetItemsFromId(CurrentCond.TargetIds));
            if (sel.Count <= 0)
            {
                return;
            }

            // The old targets are replaced, not merged, before the editor refreshes the count
            // label.
            CurrentCond.TargetIds.Clear();
            CurrentCond.TargetIds.AddRange(sel.Select(x => x.McId));
            editor.Update();
        }

        /// <summary>
        /// Writes one row per entry, in CurrentGraphData order, so the selected key ends up last.
        /// Each row's Tag holds its key so that HighlightDgv can match rows to series. Null or
        /// empty input leaves the grid as it was, and the finally block still clears DgvDrawing.
        /// </summary>
        private void CreateLabelDgv(GraphDatas graphDatas)
        {
            // 描画によるイベント発生をキャンセルする
            DgvDrawing = true;
            try
            {
                // インターロック
                if (graphDatas == null || graphDatas.Count <= 0)
                {
                    return;
                }

                SwitchDgvClmVisible();
                // Setting RowCount makes the row count match the data count exactly before the
                // rows are filled by index.
                dgvLabel.RowCount = graphDatas.Count;
                for (var i = 0; i < graphDatas.Count; i++)
                {
                    var data = graphDatas[i];
                    // A key with no KeyColor entry yields default(Color), so its swatch gets no
                    // colour.
                    var colors = KeyColor.FirstOrDefault(x => x.Key.Equals(data.Key)).Value;
                    var key = data.Key;
                    var row = dgvLabel.Rows[i];
                    row.Cell(clmColor).Style.SetColors(colors, colors);
                    row.Cell(clmCountry).Value = key.Country;
                    row.Cell(clmCompany).Value = key.Company;
                    row.Cell(clmFactory).Value = key.Factory;
                    row.Cell(clmBuilding).Value = key.Building;
                    row.Cell(clmLineName).Value = key.LineName;
                    row.Cell(clmMachinery).Value = key.Name;
                    row.Tag = key;
                }

                // Columns and rows are resized only after all cells are filled, so the sizes fit
                // the final contents.
                dgvLabel.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells);
                dgvLabel.AutoResizeRows();
                HighlightDgv();
            }
            finally
            {
                // 描画によるイベントキャンセルを解除
                DgvDrawing = false;
            }
        }

        /// <summary>
        /// Shared handler for the combo boxes' Validated events and the date pickers' ValueChanged
        /// events.
        /// </summary>
        private void ctrl_change(object sender, EventArgs e)
        {
            editor.Update();
        }

        /// <summary>
        /// Returns without drawing until machine info is loaded and a valid search exists. With
        /// resetAxis the selection is cleared, a grid rebuild is queued, and the X range is reset.
        /// Without it, used by double-click, the current axis and grid are kept and only the series
        /// are rebuilt.
        /// </summary>
        private void DrawGraph(bool resetAxis = false)
        {
            // もし検索データなし or 未検索条件なら描画はキャンセルする
            if (DbMcs == null || !IsValidSearchedCondition)
            {
                return;
            }

            // 下段のグラフ選択リセット
            if (resetAxis)
            {
                // The selection is cleared before the series are rebuilt, so no new line is drawn
                // highlighted.
                ResetSelection();
            }

            // アイドル時にグラフに応じた一覧にする
            if (resetAxis)
            {
                // The grid is built on the next idle tick, after this draw has finished. OnIdle
                // unsubscribes itself, so one subscription runs once.
                Application.Idle += OnIdle;
            }

            // いったんクリア
            graph.Series.Clear();

            // Data comes from SearchedCondition, so edits that have not been searched yet never
            // reach the chart.
            CurrentGraphData = Seq.CreateGraphData(SearchedCondition);
            KeyColor.Clear();
            // Entry x gets palette colour x; for example, the third entry always gets
            // GetStandardColor(2).
            KeyColor.AddRange(CurrentGraphData.Indexes().Select(x
                => new KeyValuePair<GrpValueKey, Color>(CurrentGraphData[x].Key, graph.GetStandardColor(x))));

            // 選択されているアイテムは最後に描画されるように末尾へ移動する
            if (CurrentGraphData.Keys().Contains(SelectedItem))
            {
                var data = CurrentGraphData.FirstOrDefault(x => x.Key.Equals(SelectedItem));
                CurrentGraphData.Remove(data);
                CurrentGraphData.Add(data);
            }

            // 横軸はCurrentGraphDataの最初の要素をコピーして作る
            var xGraphIndex = CurrentGraphData.Take(1).SelectMany(d => d.Value.Keys())
                .Select(x => SearchedCondition.RateAggregateType.Equals(RateAggregateType.Month)
                                 ? x.ToYYYYMM()
                                 : x.ToYYYY()).ToList();

            // Every series shares these labels, which are built from the first entry's periods.
            var xLbl = AnyClass.ListToStringList(xGraphIndex);
            for (var row = 0; row < CurrentGraphData.Count; row++)
            {
                var data = CurrentGraphData[row];
                var dataColor = KeyColor.FirstOrDefault(x => x.Key.Equals(data.Key)).Value;
                // Rates are scaled to percent, so 0.734 becomes 73.4. Any value that fails IsValue
                // is plotted as 0 rather than leaving a gap.
                var yGraphIndex = data.Value.Select(x => x.Value.GetRunningRate(SearchedCondition.PowerOnOnly) * 100)
                    .ToList().Select(x => x.IsValue() ? x : 0).ToList();
                // Positions are 0..n-1, where n is the first entry's period count; every series is
                // plotted against this same range.
                var xIndexRange = xGraphIndex.Indexes().ToList();
                var series = graph.AddLineAndPointsSeries(xIndexRange, yGraphIndex, dataColor);
                series.Pointer.Style = PointerStyles.Rectangle;
                series.Labels = xLbl;

                // 線の太さは標準より少し太くしておく。
                series.LinePen.Width = 2;
                // A handler is attached to each new series, and Series.Clear above discards the
                // old ones.
                series.DblClick += Series_DblClick;

                // タグを設定しておく
                series.Tag = data.Key;

                if (data.Key.Equals(SelectedItem))
                {
                    // The highlight raises brightness and cuts saturation, both clamped to 0–1;
                    // for example, V 0.6 becomes 1.0 (1.2 clamped) and S 0.9 becomes 0.3. That
                    // gives a paler, lighter line at width 4 against the normal 2.
                    var colorV = dataColor.ToHsv();
                    colorV.V = (colorV.V * 2F).ToBetween(0F, 1F);
                    colorV.S = (colorV.S / 3F).ToBetween(0F, 1F);
                    series.Color = colorV.ToColor();
                    series.LinePen.Width = 4;
                }
            }

            if (resetAxis)
            {
                graph.XAxis.Automatic = false;
                // For example, two yearly periods give an axis from -0.5 to 1.5.
                graph.XAxis.Maximum = xGraphIndex.Count - _lblHalfLength;
                graph.XAxis.Minimum = -_lblHalfLength;

                // １本もシリーズ追加しなかったらダミーをつける
                if (graph.Series.Count <= 0)
                {
                    graph.AddDummySeries();
                }
            }

            graph.Refresh();

            // Re-enables the chart and the toggle, which SearchForm_Load disables when no valid
            // condition exists.
            SetCtrlEnabled(true);
        }

        /// <summary>
        /// Pushes CurrentCond into the controls. The toggle shows SearchedCondition's flag when one
        /// is valid, so it matches the chart on screen.
        /// </summary>
        private void editor_ConfigToCtl(object sender, EventArgs e)
        {
            cboAggType.SelectItem(CurrentCond.RateAggregateType);
            cboGrpType.SelectItem(CurrentCond.GroupType);
            dtpStart.Value = CurrentCond.SpanStart;
            dtpEnd.Value = CurrentCond.SpanEnd;
            // Resource 3 is used as a format string, with the target count as its argument.
            lblMachineCount.Text = string.Format(ResStr(3), CurrentCond.TargetIds.Count);
            var tgtCond = IsValidSearchedCondition ? SearchedCondition : CurrentCond;
            bolIsPowerOnOnly.Value = tgtCond.PowerOnOnly;
        }

        /// <summary>
        /// Only the date parts of the pickers are kept. PowerOnOnly is also written into
        /// SearchedCondition so the current chart can follow the toggle.
        /// </summary>
        private void editor_CtlToConfig(object sender, EventArgs e)
        {
            CurrentCond.RateAggregateType = cboAggType.SelectedItem<RateAggregateType>();
            CurrentCond.GroupType = cboGrpType.SelectedItem<GroupType>();
            CurrentCond.SpanStart = dtpStart.Value.Date;
            CurrentCond.SpanEnd = dtpEnd.Value.Date;
            CurrentCond.PowerOnOnly = bolIsPowerOnOnly.Value;
            SearchedCondition.PowerOnOnly = bolIsPowerOnOnly.Value;
        }

        /// <summary>
        /// Leaves validation to CurrentCond.Validate.
        /// </summary>
        private void editor_Validate(object sender, EventArgs e)
        {
            CurrentCond.Validate();
        }

        /// <summary>グラフの初期化処理</summary>
        private void GraphInit()
        {
            // Fonts, axis styling and the legend are set once at load, before any data exists.
            graph.SetAllFontName(ControlMixIn.ForcedFontName);

            // ラベルの表示書式
            graph.XAxis.Labels.DateTimeFormat = "YYYY/MM";
            graph.XAxis.MinorTicks.Visible = false;
            graph.XAxis.Ticks.Visible = false;
            graph.XAxis.Grid.Visible = false;
            graph.XAxis.Title.Font.Size = 12;
            graph.XAxis.Labels.Font.Size = 12;
            graph.XAxis.Title.Visible = false;
            graph.XAxis.Title.Text = "";

            graph.XAxis.Automatic = false;

            graph.YAxis.Title.Font.Size = 12;
            graph.YAxis.Labels.Font.Size = 12;
            // Only the lower bound is set here. With AutomaticMaximum off and a zero offset, the
            // upper bound stays at whatever value the axis already holds.
            graph.YAxis.Minimum = 0; // Y軸の最小値は常に0
            graph.YAxis.AutomaticMaximum = false;
            graph.YAxis.MaximumOffset = 0;
            graph.YAxis.Title.Text = ResStr(4);

            // A placeholder series lets the empty chart draw before the first search.
            graph.AddDummySeries();

            // 凡例の色
            graph.Legend.Visible = true;
            graph.Legend.Pen.Visible = false;
            graph.Legend.Bevel.ColorOne = Color.Transparent;
            graph.Legend.Bevel.ColorTwo = Color.Transparent;
            graph.Legend.Color = Color.Transparent;
            graph.Legend.Transparent = true;
            graph.Legend.Alignment = Steema.TeeChart.LegendAlignments.Top;
            graph.Legend.Transparency = 20;
            graph.Legend.Shadow.Width = 0;
            graph.Legend.Shadow.Height = 0;
            graph.Legend.Font.Size = 9;
            graph.Refresh();
        }

        /// <summary>
        /// Rows whose Tag is null are skipped. The colour cell's BackColor is read before the row
        /// style changes and written back afterwards, so the swatch survives the orange highlight
        /// or the reset to Color.Empty.
        /// </summary>
        private void HighlightDgv()
        {
            var selectRow = -1;
            for (var rows = 0; rows < dgvLabel.RowCount; rows++)
            {
                var row = dgvLabel.Rows[rows];
                if (row.Tag == null)
                {
                    continue;
                }

                var key = (GrpValueKey)row.Tag;
                var bckColor = row.Cell(clmColor).Style.BackColor;
                if (key.Equals(SelectedItem))
                {
                    row.DefaultCellStyle.SetColors(Color.Black, Color.Orange);
                    row.Cell(clmColor).Style.BackColor = bckColor;
                    selectRow = rows;
                }
                else
                {
                    row.DefaultCellStyle.SetColors(Color.Empty, Color.Empty);
                    row.Cell(clmColor).Style.BackColor = bckColor;
                }
            }

            // 選択行がスクロールバーの位置で見えない場合はスクロールする
            if (selectRow >= 0)
            {
                // Scrolls so that the highlighted row is visible.
                dgvLabel.ScrollAt(dgvLabel.Rows[selectRow]);
            }
        }

        /// <summary>
        /// The combo boxes are filled before the editor pushes CurrentCond into them, so SelectItem
        /// has items to pick from.
        /// </summary>
        private void InitCtrls()
        {
            cboAggType.Items.Set(RateAggregateTypeMixin.GetAll, RateAggregateTypeMixin.Name);
            cboGrpType.Items.Set(GroupTypeMixin.GetAll(true, true), GroupTypeMixin.Name);
            GraphInit();
        }

        /// <summary>
        /// Builds the grid under Skin.ExceptionResult, then unsubscribes so the handler runs only
        /// once per subscription.
        /// </summary>
        private void OnIdle(object sender, EventArgs args)
        {
            Skin.ExceptionResult(() => { CreateLabelDgv(CurrentGraphData); });

            Application.Idle -= OnIdle;
        }

        /// <summary>
        /// Clears the selection and removes the grid highlight at once.
        /// </summary>
        private void ResetSelection()
        {
            SelectedItem = new GrpValueKey();
            HighlightDgv();
        }

        /// <summary>
        /// 現在の入力されている検索条件をセットして検索を行う。
        /// 描画を行うタイミングは検索開始直後、および検索終了直後の２回
        /// </summary>
        /// <returns>検索成功時はtrue、失敗時はfalse。</returns>
        private bool SearchAndDraw()
        {
            // Runs under a progress display. On failure the error text comes from
            // Program.LastErrMsg and SearchedCondition keeps its previous value, so the old chart
            // conditions still apply.
            return Skin.Progress(ResStr(5), () =>
            {
                if (!Seq.SearchData(CurrentCond))
                {
                    Program.ShowErrMsgBox(string.Format(ResStr(6), Program.LastErrMsg));
                    return false;
                }

                // The snapshot must be taken before DrawGraph, which reads only SearchedCondition.
                SearchedCondition.CopyFrom(CurrentCond);
                DrawGraph(true);
                return true;
            });
        }

        /// <summary>
        /// The controls are set up synchronously. The slower machine loading and the first search
        /// are posted back to the UI thread so the rest of the form can paint first.
        /// </summary>
        private void SearchForm_Load(object sender, EventArgs e)
        {
            InitCtrls();

            AsyncWork.StartNow(() =>
            {
                // マシン情報、検索条件の取得に時間がかかるので、その間に画面の残りの部分が見えるようにしておく。
                BeginInvoke(new System.Action(() =>
                {
                    Refresh();

                    // マシン情報を取得する
                    DbMcs = Program.Viewer.EmptyMachineInfos;
                    Skin.Progress(ResStr(7), () => DbMcs = Program.Viewer.MachineInfos);
                    Seq.DbMcs = DbMcs;

                    // もし前回の検索条件、もしくは設定ファイルの内容が不整合なら現時点での標準値を使う
                    if (!CurrentCond.IsValidated())
                    {
                        // Inside a dashboard the defaults select no machines; otherwise the
                        // own-company machines are selected.
                        SetDefault(IsDashboardApp);
                    }

                    editor.Update(false);

                    //検索条件が不正なら検索ボタンを押下してもらう。
                    if (CurrentCond.IsValidated())
                    {
                        SearchAndDraw();
                        BefoGraphSize = graph.Size;
                        return;
                    }

                    // The chart and toggle stay disabled until a Refresh search succeeds, because
                    // DrawGraph re-enables them.
                    SetCtrlEnabled(false);
                }));
            });
        }

        /// <summary>
        /// Only the chart and the power-on toggle are affected; the search controls always stay
        /// usable.
        /// </summary>
        private void SetCtrlEnabled(bool enabled)
        {
            graph.Enabled = enabled;
            bolIsPowerOnOnly.Enabled = enabled;
        }

        // クリック時のイベント処理
        private void Series_DblClick(object sender, MouseEventArgs e)
        {
            // Any series whose Tag is not a GrpValueKey is ignored. The redraw runs without
            // resetAxis, so the axis and the grid rows are kept and only the highlight changes.
            var series = sender as Series;
            GrpValueKey key;
            if (series?.Tag is GrpValueKey tag)
            {
                key = tag;
            }
            else
            {
                return;
            }

            SelectedItem = key;
            HighlightDgv();
            DrawGraph();
        }

        /// <summary>
        /// SpanEnd is the last day of the previous month, and SpanStart is the first day of that
        /// same month one year earlier. That range covers 13 monthly buckets.
        /// </summary>
        public void SetDefault(bool selectNoMc)
        {
            // 検索条件の項目をデフォルトに設定する
            var tgtIds = selectNoMc ? new List<string>() : GetDefaultMcIds();
            CurrentCond.SetDefault(tgtIds);

            CurrentCond.RateAggregateType = RateAggregateType.Month;
            CurrentCond.SpanEnd = new DateTime(DateTime.Now.Year, DateTime.Now.Month, 1).AddDays(-1);
            var spanEnd = CurrentCond.SpanEnd;
            var spanStart = spanEnd.AddYears(-1);
            CurrentCond.SpanStart = new DateTime(spanStart.Year, spanStart.Month, 1);
            // The saved flag is read back with the current value as the fallback;
            // SearchForm_FormClosed stores it.
            CurrentCond.PowerOnOnly = Seq.AppValues.Get(this, "PowerOnOnly", CurrentCond.PowerOnOnly);
        }

        /// <summary>国リストで指定された会社マシンのリストを選択する</summary>
        private List<string> GetDefaultMcIds()
        {
            // Picks the own-company machines that are not test machines; no country filter is
            // applied here.
            var myCoMcs = DbMcs.MyCompanyMcs().Where(x => !x.IsTest()).ToList();
            return myCoMcs.ToList(x => x.McId);
        }

        /// <summary>
        /// Hides every column, then reveals them by depth: Factory shows colour, country, company
        /// and factory; Building adds building; Line adds line name; any other group type also
        /// shows the machine. It follows SearchedCondition so that the columns match the drawn
        /// data.
        /// </summary>
        private void SwitchDgvClmVisible()
        {
            // ライン名を表示するかを切り替えるために使用する
            var grpType = SearchedCondition.GroupType;
            dgvLabel.Columns.ToList().ForEach(x =>
            {
                x.Visible = false;
            });

            clmColor.Visible = true;
            clmCountry.Visible = true;
            clmCompany.Visible = true;
            clmFactory.Visible = true;
            if (grpType.Equals(GroupType.Factory))
            {
                return;
            }

            clmBuilding.Visible = true;
            if (grpType.Equals(GroupType.Building))
            {
                return;
            }

            clmLineName.Visible = true;
            if (grpType.Equals(GroupType.Line))
            {
                return;
            }

            clmMachinery.Visible = true;
        }

        private void tsmExcel_Click(object sender, EventArgs e)
        {
            // Writes without a dialog to a timestamped file in the document folder, using the
            // drawn data order and the searched condition.
            var excel = new OperationRateExcel();
            var output = Program.Viewer.DocPath + @"/OperationRateGraphData_" +
                         DateTime.Now.ToYYYYMMDD_HHMM() + ".xlsx";
            excel.OutPutExcel(this, CurrentGraphData, SearchedCondition, output);
        }

        private void tsmImage_Click(object sender, EventArgs e)
        {
            // The dialog is pre-filled with a timestamped PNG path; an empty result, such as after
            // cancelling, aborts the export.
            var selectName =
                KmSaveFileDialog.ShowAndOpen(this, "png",
                    Program.Viewer.DocPath + @"/OperationRateGraphImage_" +
                    DateTime.Now.ToYYYYMMDD_HHMM() + ".png");
            if (selectName.IsNullOrEmpty())
            {
                return;
            }

            DoImgOutput = true;
            var isSucsece = false;
            // The panel is temporarily undocked and enlarged so the whole grid fits below the
            // chart. Its contents are rendered to a bitmap, the chart is overlaid, and the image
            // is saved. Any exception is recorded with Program.SetErr and reported with the
            // failure toast. The finally block restores the dock, colour, splitter and label
            // height.
            pnlGraph.Execute(() =>
            {
                var dockOg = pnlGraph.Dock;
                var backColor = pnlGraph.BackColor;
                var befoWidth = pnlGraph.Width;
                var logPnlHeight = pnlLbl.Height;
                try
                {
                    dgvLabel.RefreshForPrint(() =>
                    {
                        pnlGraph.Dock = DockStyle.None;
                        pnlGraph.BackColor = Color.White;
                        pnlGraph.Width = Math.Max(dgvLabel.PreferredSize.Width, befoWidth);
                        // For example, a grid whose preferred size is 600×250 inside an 818-pixel
                        // panel gives an 818×650 image.
                        pnlGraph.Height = 400 + dgvLabel.PreferredSize.Height;
                        pnlLbl.Height = dgvLabel.PreferredSize.Height;
                        hSplitter.Visible = false;
                        using (var graphImgBmp = new Bitmap(pnlGraph.Width, pnlGraph.Height))
                        {
                            pnlGraph.DrawToBitmap(graphImgBmp, new Rectangle(0, 0, pnlGraph.Width, pnlGraph.Height));
                            AddGraphImg(graphImgBmp);
                            graphImgBmp.Save(selectName);
                        }
                    });
                    isSucsece = true;
                }
                catch (Exception er)
                {
                    Program.SetErr(er);
                    isSucsece = false;
                }
                finally
                {
                    pnlGraph.Dock = dockOg;
                    pnlGraph.BackColor = backColor;
                    hSplitter.Visible = true;
                    DoImgOutput = false;
                    pnlLbl.Height = logPnlHeight;
                }
            });

            // 完了メッセージ
            Toast.Show(isSucsece ? ResStr(8) : ResStr(9));
        }

        #endregion メソッド

        /// <summary>
        /// Asks the viewer to add a dashboard app of this form's type.
        /// </summary>
        private void editDashboardCtrl1_EditDashboard(object sender, EventArgs e)
        {
            Program.Viewer.AddDashboardApp(DashboardAppType.OperatingRateHistory);
        }

        /// <summary>
        /// フォームが閉じられた時実行される
        /// </summary>
        private void SearchForm_FormClosed(object sender, FormClosedEventArgs e)
        {
            // ONの時だけの値を更新して終了
            Seq.AppValues.Set(this, "PowerOnOnly", CurrentCond.PowerOnOnly);
            // The flag is saved before the dashboard check, so a standalone form also remembers it
            // for SetDefault.
            if (!IsDashboardApp)
            {
                // ダッシュボードでは無い場合は終了
                return;
            }

            if (!IsValidSearchedCondition)
            {
                return;
            }

            // Only the last searched condition is stored, never unsearched edits. The constructor
            // reads it back into CurrentCond the next time the form opens.
            SearchedCondition.AppValues.CopyFrom(Seq.AppValues);
            DashboardSeq.GetAppConfig().CopyFrom(SearchedCondition);
        }

        #region IDashboardApp メンバー

        /// <inheritdoc />
        public void UpdateAction(UpdateActionArgs args) => UpdateMcsForDashboard(args);

        /// <inheritdoc />
        public void SelectMcAction(UpdateActionArgs args) => UpdateMcsForDashboard(args);

        /// <summary>
        ///     Mc対象を変更して検索する
        /// </summary>
        private void UpdateMcsForDashboard(UpdateActionArgs args)
        {
            // もし検索済であれば設定を引き継ぐ
            if (SearchedCondition.IsValidated())
            {
                // The last searched settings are carried over, so only the targets change for this
                // search.
                CurrentCond.CopyFrom(SearchedCondition);
            }

            // 選択した対象設備を設定
            CurrentCond.TargetIds = args.McIdList.ToList();
            editor.Update(false);

            // 検索実行
            SearchAndDraw();
        }

        /// <inheritdoc />
        public bool OpenTimeChartAction(OpenTimeChartActionArgs args) => false;

        /// <inheritdoc />
        public void DrawCtrls()
        {
        }

        /// <inheritdoc />
        public bool IsAutoLoadDrawForm => false;

        /// <inheritdoc />
        public void OnVisibleChanged(bool visible)
        {
        }

        /// <summary>
        /// Read through Seq, which the constructor must assign before using this property.
        /// </summary>
        public AppDashboardSeq DashboardSeq => Seq.DashboardSeq;

        /// <summary>
        /// Decides the default targets in SetDefault and whether closing saves the condition.
        /// </summary>
        private bool IsDashboardApp => Seq.IsDashboardApp;

        #endregion IDashboardApp メンバー
    }
}
