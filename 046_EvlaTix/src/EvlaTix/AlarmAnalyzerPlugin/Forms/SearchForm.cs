/*
 * Alarm analysis screen. The left panel edits the search condition and analysis config held by
 * _Seq: date range, selected machines, and alarm-number and alarm-content filters. The editor's
 * ConfigToCtl, CtlToConfig and Validate events copy values between those controls and that state,
 * and most input handlers end in editor.Update(). Update and Load check the condition, then run
 * _Seq.Analyze() off the UI thread and rebuild the grid, one row per result after the header rows,
 * with bar cells scaled to each column's min and max. Selecting a row draws a per-alarm line graph
 * for that machine; clicking a line or legend item highlights it, and a double-click opens a time
 * chart. The config is saved when the form closes.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;
using System.Drawing;
using GalleVio;
using Ralvero.Common;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Controls;
using EvlaTix.KMLib.Forms;
using EvlaTix.KMV.Controls;
using GalleVio.AzureDb.SearchConditions;
using static EvlaTix.ViewerPluginBase.Program;
using AggregateInterval = EvlaTix.AlarmAnalyzerPlugin.AggregateInterval;

namespace EvlaTix.AlarmAnalyzerPlugin.Forms
{
    /// <summary>
    /// アラーム分析検索画面
    /// </summary>
    public partial class SearchForm : MdiChildFormBase
    {
        #region プロパティ

        /// <summary>メニューID</summary>
        /// <remarks>ビューワープラグインマネージャ向け</remarks>
        public override string MenuId => ViewerPlugin.MenuId;

        /// <summary>アラーム分析のシーケンス</summary>
        private AlarmAnalyzeSeq _Seq { get; }

        /// <summary>DataGridViewのシーケンス</summary>
        private DgvSeq DgvSeq { get; }

        /// <summary>分析と描画を行うかどうか</summary>
        private bool DoAnalyzeAndDraw { get; set; }

        /// <summary>
        /// グラフの集計期間
        /// </summary>
        private AggregateInterval GraphAggType { get; set; }

        /// <summary>
        /// グラフの対象設備
        /// </summary>
        private string GraphTargetMc { get; set; }

        /// <summary>
        /// グラフでの説明で表示する順番
        /// </summary>
        private AlarmLegendOrderType LegendOrderType { get; set; }

        /// <summary>
        /// 検索条件
        /// </summary>
        private GalleVio.AzureDb.SearchConditions.AlarmSearchCondition Condition { get { return _Seq.CurrentCondition; } }

        /// <summary>
        /// 分析設定
        /// </summary>
        private Config Config { get { return _Seq.CurrentConfig; } }

        /// <summary>集計結果が有効ではない時の値</summary>
        private readonly string InvalidValueStr = "-";

        #endregion

        #region コンストラクタ

        /// <summary>
        /// Chains to the parameterless constructor first, so _Seq is still null while the controls
        /// and resources are set up there; nothing in that constructor reads it.
        /// </summary>
        public SearchForm(AlarmAnalyzeSeq seq) : this()
        {
            _Seq = seq;
        }

        /// <summary>
        /// コンストラクタ
        /// </summary>
        public SearchForm()
        {
            // Designer setup must run first, because every later line reads controls it creates.
            InitializeComponent();

            // In the designer, only the layout is wanted, so Gui, fonts, DgvSeq and resource texts
            // are skipped.
            if (IsDesignMode)
            {
                return;
            }

            Gui.Init(this);
            ControlMixIn.ChangeFont(this);

            // DgvSeq wraps the same grid instance and owns its header rows, added columns, sorting
            // and column visibility.
            DgvSeq = new DgvSeq(dgv);

            // Column Tags carry the aggregate kind; dgv_CellFormatting and the AlarmMsg width cap
            // read the kind from Tag, so these three fixed columns are treated like the added
            // ones.
            clmAllCount.Tag = DgvClmAggChildType.TotalCount;
            clmAllIncreaseRate.Tag = DgvClmAggChildType.IncreaseRate;
            clmAllTime.Tag = DgvClmAggChildType.TotalTime;

            // Texts set in the designer are overwritten here with numbered strings from ResStr,
            // keyed by this class name.
            btnClmVisibleSw.Text = ResStr(6);
            btnUpdate.Text = ResStr(7);

            #region グラフのフォント

            // グラフ
            graph.Axes.Bottom.Labels.Font.Name = ResString.FontName;
            // Every axis, title, header, footer and legend font is replaced with
            // ResString.FontName, including axes the designer hides (Right, Top).
            graph.Axes.Bottom.Title.Font.Name = ResString.FontName;
            graph.Axes.Depth.Labels.Font.Name = ResString.FontName;
            graph.Axes.Depth.Title.Font.Name = ResString.FontName;
            graph.Axes.DepthTop.Labels.Font.Name = ResString.FontName;
            graph.Axes.DepthTop.Title.Font.Name = ResString.FontName;
            graph.Axes.Left.Labels.Font.Name = ResString.FontName;
            graph.Axes.Left.Title.Font.Name = ResString.FontName;
            graph.Axes.Right.Labels.Font.Name = ResString.FontName;
            graph.Axes.Right.Title.Font.Name = ResString.FontName;
            graph.Axes.Top.Labels.Font.Name = ResString.FontName;
            graph.Axes.Top.Title.Font.Name = ResString.FontName;
            graph.Footer.Font.Name = ResString.FontName;
            graph.Header.Font.Name = ResString.FontName;
            graph.Legend.Font.Name = ResString.FontName;
            graph.Legend.Title.Font.Name = ResString.FontName;
            graph.SubFooter.Font.Name = ResString.FontName;
            graph.SubHeader.Font.Name = ResString.FontName;

            #endregion

            // リソース
            label1.Text = ResStr(8);
            clmCountry.HeaderText = ResStr(9);
            clmCompany.HeaderText = ResStr(10);
            clmFactory.HeaderText = ResStr(11);
            clmBuilding.HeaderText = ResStr(12);
            clmLineName.HeaderText = ResStr(13);
            clmMachineName.HeaderText = ResStr(14);
            clmAllIncreaseRate.HeaderText = ResStr(15);
            clmAllCount.HeaderText = ResStr(16);
            clmAllTime.HeaderText = ResStr(17);
            btnOutToExcel.Text = ResStr(18);
            pnlMcSearch.Text = ResStr(19);
            btnMcSelect.Text = ResStr(20);
            labelSelectedMc.Text = ResStr(21);
            dateRangeCtrl.Text = ResStr(22);

            // 設定画面の枠名
            ConfigTitle = ResStr(23);
            // タイトル
            this.Text = ResStr(24);

            // The bool box's true side means ordering the legend by alarm number and its false
            // side by total count; editor_CtlToConfig and editor_ConfigToCtl map it the same way.
            boolLegendOrder.FalseText = ResStr(32);
            boolLegendOrder.TrueText = ResStr(33);
            label2.Text = ResStr(34);
            btnAlarmNo.Text = ResStr(35);
            lblSelectedAlarmNo.Text = ResStr(36);
            chkAlarmNo.Text = ResStr(37);
            btnAlarmContent.Text = ResStr(38);
            lblSelectedAlarmContent.Text = ResStr(39);
            chkAlarmContent.Text = ResStr(40);
        }

        #endregion

        #region プライベートメソッド

        /// <summary>
        /// 分析と描画
        /// </summary>
        private void AnalyzeAndDraw()
        {
            // Called from a background task in btnUpdate_Click and SearchForm_Load: analysis runs
            // on that thread, and grid and graph work is marshalled to the UI thread.
            try
            {
                // While true, dgv_SelectionChanged ignores events, because resizing and refilling
                // the grid and ClearSelection would otherwise pick a row and draw its graph
                // mid-refresh.
                DoAnalyzeAndDraw = true;

                #region 分析

                // 分析内容の取得
                _Seq.Analyze();

                #endregion

                #region 描画

                // Results are fetched before the UI invoke, so the UI thread only fills controls.
                var data = _Seq.GetDgvData();

                // 画面部品にセット
                ControlMixIn.InvokeIfRequired(this, () =>
                {
                    // Order matters: rows are filled first, then the old sort is dropped, then
                    // GraphReset empties GraphTargetMc so that Draw hides the machine label and
                    // legend-order panel until a row is picked.
                    DrawDgv(data, _Seq.AllMc);

                    // ソート状態をリセットする
                    DgvSeq.ResetSort();

                    // グラフをリセット
                    GraphReset();

                    // 再描画
                    Draw();
                });

                #endregion
            }
            catch (Exception ex)
            {
                // タイムアウトエラーはタイムアウトだと分かるようにする
                if (_Seq.SearchAlarmTimeOut)
                {
                    // 集計処理中にタイムアウトエラーが発生しました
                    ShowErrMsgBox(ResStr(25));
                }
                else
                {
                    // Any other failure is shown as is; the SearchAlarmTimeOut flag on the
                    // sequence picks the timeout message instead.
                    ShowErrMsgBox(ex);
                }
            }
            finally
            {
                // Cleared in finally so a failed analysis does not leave row selection permanently
                // ignored.
                DoAnalyzeAndDraw = false;
            }
        }

        /// <summary>
        /// 列表示設定ボタン
        /// </summary>
        private void btnClmVisibleSw_Click(object sender, EventArgs e)
        {
            // The dialog works on clones of the current column entries, so Cancel leaves Config
            // untouched.
            var frm = new ClmVisibleForm();

            frm.Dgv = dgv;
            frm.ClmVisibleInfo = Config.ClmVisibleInfo.Select(x => x.Clone()).ToList();            // 現在と同じ列表示状態にする

            // Any result other than OK discards the dialog's edits.
            if (frm.ShowDialogAndDispose().IsNotOk())
            {
                return;
            }

            // Clear and AddRange replace the contents of the existing list, so the list object
            // held by Config stays the same.
            Config.ClmVisibleInfo.Clear();
            Config.ClmVisibleInfo.AddRange(frm.ClmVisibleInfo);

            // 設定反映
            DgvSeq.SetClmVisible(Config.ClmVisibleInfo);
        }

        /// <summary>
        /// マシン選択ボタン
        /// </summary>
        private void btnMcSelect_Click(object sender, EventArgs e)
        {
            // Machine selection is delegated to the sequence; editor.Update() afterwards is the
            // same refresh used after every other input change here.
            _Seq.McSelect(this);

            editor.Update();
        }

        /// <summary>
        /// EXCEL出力ボタン
        /// </summary>
        private void btnOutToExcel_Click(object sender, EventArgs e)
        {
            try
            {
                // Exports whatever the grid currently shows, in its current sort and column
                // visibility; the toast follows only if no exception was thrown.
                ExcelSeq.WriteResult(this, dgv);

                Toast.Show(ResStr(1));
            }
            catch (Exception ex)
            {
                ShowErrMsgBox(ex);
            }
        }

        /// <summary>
        /// 更新ボタン
        /// </summary>
        private void btnUpdate_Click(object sender, EventArgs e)
        {
            // 検索条件の精査
            CheckCondition();

            // CheckCondition runs on the UI thread before any background work is queued.
            Skin.Async(() =>
            {
                try
                {
                    // Controls are disabled through Invoke because this body runs off the UI
                    // thread; the finally re-enables them however AnalyzeAndDraw ends.
                    Invoke(new System.Action(() =>
                    {
                        SetChildControlsEnabled(false);
                    }));

                    AnalyzeAndDraw();
                }
                finally
                {
                    Invoke(new System.Action(() =>
                    {
                        SetChildControlsEnabled(true);
                    }));
                }
            });
        }

        /// <summary>
        /// Checks the condition before analysis: at least one machine is required, and each enabled
        /// alarm filter needs at least one entry. Each failure goes to ThrowException with a shared
        /// title.
        /// </summary>
        private void CheckCondition()
        {
            // Title shared by all three messages below.
            var title = ResStr(26);

            if (Condition.SelectedMcIdList.IsNullOrEmpty())
            {
                ThrowException(title, ResStr(27));
            }

            // A disabled filter is never checked; editor_CtlToConfig also empties its list when
            // the filter is turned off.
            if (Condition.AlarmNoFilterEnabled && Condition.SelectedAlarmNoList.IsNullOrEmpty())
            {
                ThrowException(title, ResStr(28));
            }

            if (Condition.AlarmContentFilterEnabled && Condition.SelectedAlarmContentList.IsNullOrEmpty())
            {
                ThrowException(title, ResStr(29));
            }
        }

        /// <summary>
        /// 説明領域サイズを算出
        /// </summary>
        private int CalcLegendWidth()
        {
            // 最小サイズ
            const int minWidth = 100;

            // 描画できていないタイミング
            if (graph.Width <= 0)
            {
                // Before layout gives the chart a width, the legend gets the fixed minimum.
                return minWidth;
            }

            // グラフ表示部分に対しての画面占有率で大きさを算出
            return Math.Max((graph.Width * 0.4).ToInt(), minWidth);
        }

        /// <summary>
        /// DataGridViewの追加列ごとに値の範囲（最小・最大）を算出する。
        /// </summary>
        private Dictionary<DgvClmKey, Dictionary<DgvClmAggChildType, Range<double>>> CalcValueRange(List<AlarmAnalyzeResult> data)
        {
            // Builds, for each added column key and each numeric aggregate kind, the min and max
            // over all results; DrawDgv uses these to scale the bar cells of the added columns.
            var returnValue = new Dictionary<DgvClmKey, Dictionary<DgvClmAggChildType, Range<double>>>();

            // The keys are copied with ToList before iterating.
            foreach (var key in DgvSeq.AddColumns.Keys.ToList())
            {
                returnValue[key] = new Dictionary<DgvClmAggChildType, Range<double>>();

                foreach (var type in DgvClmAggChildTypeMixin.GetNumericTypeList())
                {
                    // With no results, every range is (0,0), so the bars still get valid axis
                    // limits.
                    if (data.Count <= 0)
                    {
                        returnValue[key][type] = new Range<double>(0, 0);
                        continue;
                    }

                    // A result with no entry for this key's number is read as an empty
                    // AlarmAggregateData rather than skipped, so its value still takes part in the
                    // range.
                    var range = GetMinMaxWithoutNAN(data.Select(x => (double)DgvClmAggChildTypeMixin.GetCellValue(type, x.TopData[key.Type].ValueOrDefault(key.No, new AlarmAggregateData()))));
                    returnValue[key][type] = range;
                }
            }

            return returnValue;
        }

        /// <summary>
        /// 編集エリア.
        /// コントロール要素が変更された時はデータをセットする
        /// </summary>
        private void Ctrl_CtlChangeThenDraw(object sender, EventArgs e)
        {
            // The editor update runs first so Config and GraphAggType hold the new combo or
            // bool-box value before the graph is redrawn.
            editor.Update();

            // Without a selected machine there is no graph to rebuild.
            if (GraphTargetMc.IsNullOrEmpty())
            {
                return;
            }

            DrawGraph();
        }

        /// <summary>
        /// 水平の棒グラフセルを作成
        /// </summary>
        private DataGridViewHBarChartCell CreateHBarCell(double min, double max, double value)
        {
            // Values that fail IsValue draw a zero-length bar and show InvalidValueStr as text;
            // dgv_SortCompare depends on that exact string to recognise them.
            return new DataGridViewHBarChartCell
            {
                ChartValue = value.IsValue() ? value : 0,
                BarStyle = Steema.TeeChart.Styles.BarStyles.Rectangle,
                ChartColor = Color.Orange.Blend(Color.Black, 0.25),
                Value = value.IsValue() ? value : InvalidValueStr,
                ChartRightMargin = 10,
                XAxisMax = max,
                XAxisMin = Math.Min(min, 0),
            };
        }


        /// <summary>
        /// 編集エリア.
        /// コントロールが操作された時はデータをセットする
        /// </summary>
        private void Ctrl_CtlChange(object sender, ConfigCtlChangeEventArgs e)
        {
            // Date range changes only update the condition; nothing is redrawn until Update is
            // pressed.
            editor.Update();
        }

        /// <summary>
        /// 編集エリア.
        /// チェック状態が変更された時はデータをセットする
        /// </summary>
        private void Ctrl_CtlChange(object sender, EventArgs e)
        {
            // Shared by both filter checkboxes; the editor round trip ends in Draw, which shows or
            // hides each filter's search panel.
            editor.Update();
        }

        /// <summary>
        /// DataGridViewのヘッダー行がクリックされた時はソートする
        /// </summary>
        private void dgv_CellClick(object sender, DataGridViewCellEventArgs e)
        {
            // Header rows are ordinary grid rows at the top (column headers are hidden), so only
            // clicks on rows below HeaderRowCount are ignored here and clicks on those header rows
            // sort.
            if (!(0 <= e.RowIndex && e.RowIndex < DgvSeq.HeaderRowCount))
            {
                return;
            }

            // Sorting is delegated to DgvSeq, which raises dgv_SortCompare for each row pair.
            DgvSeq.Sort(e.ColumnIndex);
        }

        private void dgv_CellFormatting(object sender, DataGridViewCellFormattingEventArgs e)
        {
            // Numeric doubles get the format of their column's aggregate kind; everything else is
            // marked formatted and shown unchanged.
            var column = dgv.Columns[e.ColumnIndex];

            // Columns without a Tag, non-numeric kinds, nulls and strings such as "-" skip
            // formatting.
            if (column.Tag == null || column.TagOrDefault<DgvClmAggChildType>().IsNumeric().Not() || e.Value == null || e.Value is string)
            {
                e.FormattingApplied = true;
                return;
            }

            var type = column.TagOrDefault<DgvClmAggChildType>();

            // Cast is safe here because only non-null, non-string values on numeric columns reach
            // it.
            e.Value = ((double)e.Value).ToString(DgvClmAggChildTypeMixin.CellFormat(type));
        }

        /// <summary>
        /// データグリッドビューで行を選択した時は、該当する設備IDのグラフを描画
        /// </summary>
        private void dgv_SelectionChanged(object sender, EventArgs e)
        {
            // Suppressed while AnalyzeAndDraw is refilling the grid.
            if (DoAnalyzeAndDraw)
            {
                return;
            }

            if (dgv.SelectedRows.Count <= 0)
            {
                return;
            }

            // Header rows carry no AlarmAnalyzeResult Tag and end here as null.
            var data = dgv.SelectedRows[0].TagOrDefault<AlarmAnalyzeResult>();

            if (data == null)
            {
                return;
            }

            // Reselecting the row already graphed does nothing, so the graph is not rebuilt.
            if (GraphTargetMc != data.McId)
            {
                // The graph is built before Draw so the machine label and legend-order panel
                // appear together with it.
                GraphTargetMc = data.McId;
                DrawGraph();
                Draw();
            }
        }

        /// <summary>
        /// リストをソートする
        /// </summary>
        private void dgv_SortCompare(object sender, DataGridViewSortCompareEventArgs e)
        {
            // Rows without a Tag (the header rows) are ordered only against tagged rows: the sign
            // follows dgv.SortOrder, and two untagged rows compare equal.
            DataGridViewRow row1 = dgv.Rows[e.RowIndex1];
            DataGridViewRow row2 = dgv.Rows[e.RowIndex2];
            if (row1.Tag == null || row2.Tag == null)
            {
                if (row1.Tag == null && row2.Tag == null)
                {
                    e.SortResult = 0;
                }

                if (row1.Tag != null && row2.Tag == null)
                {
                    e.SortResult = dgv.SortOrder.Equals(SortOrder.Ascending) ? 1 : -1;
                }

                if (row1.Tag == null && row2.Tag != null)
                {
                    e.SortResult = dgv.SortOrder.Equals(SortOrder.Ascending) ? -1 : 1;
                }
                e.Handled = true;
                return;
            }
            // Compares with the current culture; for each column from the clicked one to the last,
            // a tie moves to the next column.
            var comparer = new System.Collections.Comparer(System.Globalization.CultureInfo.CurrentCulture);
            int result = 0;
            // Example: sorting on the count column with equal counts falls through to the time
            // column and later columns until one differs.
            for (int i = e.Column.Index; i < dgv.ColumnCount; i++)
            {
                // A cell showing InvalidValueStr becomes NaN; a null value becomes an empty
                // string.
                object val1 = (row1.Cell(i).Value ?? string.Empty).Equals(InvalidValueStr) ? double.NaN : row1.Cell(i).Value ?? string.Empty;
                object val2 = (row2.Cell(i).Value ?? string.Empty).Equals(InvalidValueStr) ? double.NaN : row2.Cell(i).Value ?? string.Empty;

                // Double.Equals treats NaN as equal to NaN, so these checks detect invalid cells;
                // two invalid cells leave result at 0 and move on to the next column.
                if (val1.Equals(double.NaN) || val2.Equals(double.NaN))
                {
                    // The sign here depends on dgv.SortOrder; in ascending order an invalid cell
                    // compares greater than a valid one.
                    if (val1.Equals(double.NaN) && val2.Equals(double.NaN).Not())
                    {
                        result = dgv.SortOrder.Equals(SortOrder.Ascending) ? 1 : -1;
                    }
                    if (val1.Equals(double.NaN).Not() && val2.Equals(double.NaN))
                    {
                        result = dgv.SortOrder.Equals(SortOrder.Ascending) ? -1 : 1;
                    }
                }
                else
                {
                    // Both values are real here, so the culture comparer decides.
                    result = comparer.Compare(val1, val2);
                }
                if (result != 0)
                {
                    break;
                }
            }

            // Handled tells the grid to use this result instead of its default comparison.
            e.SortResult = result;
            e.Handled = true;
        }

        /// <summary>
        /// 描画
        /// </summary>
        private void Draw()
        {
            // 選択設備
            labelSelectedMc.Text = string.Format(ResStr(2), Condition.SelectedMcIdList.Count);

            // グラフ表示設備
            if (lblMcName.Visible = GraphTargetMc.IsNullOrEmpty().Not())
            {
                // A McId missing from AllMc falls back to an empty MachineInfo, so the label still
                // formats.
                var info = _Seq.AllMc.FirstOrDefault(x => x.McId.Equals(GraphTargetMc)) ?? new MachineInfo();

                lblMcName.Text = string.Format(ResStr(3), info.ToDisplayString());
            }
            // Legend ordering is only offered while a machine's graph is shown.
            pnlLegendOrder.Visible = GraphTargetMc.IsNullOrEmpty().Not();

            // Each filter's search panel is shown only when that filter is enabled.
            pnlAlarmNoSearch.Visible = Condition.AlarmNoFilterEnabled;
            pnlAlarmContentSearch.Visible = Condition.AlarmContentFilterEnabled;

            DrawCount(lblSelectedAlarmNo, chkAlarmNo.Text, Condition.SelectedAlarmNoList);
            DrawCount(lblSelectedAlarmContent, chkAlarmContent.Text, Condition.SelectedAlarmContentList);
        }

        private void DrawCount(Label lbl, string name, IList items)
        {
            // A null list is shown as count 0.
            lbl.Text = ResStr(30).FormatStr(name, items != null ? items.Count : 0);
        }

        /// <summary>
        /// DataGridView描画
        /// </summary>
        private void DrawDgv(List<AlarmAnalyzeResult> data, List<MachineInfo> seqSelectedMcInfos)
        {
            // 行数を分析結果の件数とヘッダー行数の合計とする
            var rowCount = data.Count + DgvSeq.HeaderRowCount;
            // Example: 3 results and HeaderRowCount 2 give 5 rows, with result 0 written to row 2;
            // RowCount is assigned only when it changes.
            if (dgv.RowCount != rowCount)
            {
                dgv.RowCount = rowCount;
            }

            // 棒グラフ表示用に最小、最大を抜き出す
            var minMax_AllCountIncreaseRate = data.Count > 0 ? GetMinMaxWithoutNAN(data.Select(x => x.AllCountIncreaseRate)) : new Range<double>(0, 0);
            // Total count is converted to double for the range, but passed unconverted to
            // CreateHBarCell below.
            var minMax_AllTotalCount = data.Count > 0 ? GetMinMaxWithoutNAN(data.Select(x => x.AllTotalCount.ToDbl())) : new Range<double>(0, 0);
            var minMax_AllTotalTime = data.Count > 0 ? GetMinMaxWithoutNAN(data.Select(x => x.AllTotalTime)) : new Range<double>(0, 0);

            var minMaxValues = CalcValueRange(data);

            for (var i = 0; i < data.Count; i++)
            {
                var item = data[i];
                // The machine is looked up by McId in the list passed in (AllMc from
                // AnalyzeAndDraw); if it is not found, all location cells stay empty.
                var info = seqSelectedMcInfos.FirstOrDefault(x => x.McId.Equals(item.McId)) ?? new MachineInfo();
                var setRow = dgv.Rows[i + DgvSeq.HeaderRowCount];
                // The row Tag is what dgv_SelectionChanged and dgv_SortCompare read back.
                setRow.Tag = item;

                setRow.Cell(clmCountry).Value = info.Country;
                setRow.Cell(clmCompany).Value = info.Company;
                setRow.Cell(clmFactory).Value = info.Factory;
                setRow.Cell(clmBuilding).Value = info.Building;
                setRow.Cell(clmLineName).Value = info.LineName;
                setRow.Cell(clmMachineName).Value = info.Name;

                // The whole cell object is replaced rather than its value, so every refresh
                // creates fresh bar cells with the current scale.
                setRow.Cells[clmAllIncreaseRate.Index] = CreateHBarCell(minMax_AllCountIncreaseRate.Min, minMax_AllCountIncreaseRate.Max, item.AllCountIncreaseRate);
                setRow.Cells[clmAllCount.Index] = CreateHBarCell(minMax_AllTotalCount.Min, minMax_AllTotalCount.Max, item.AllTotalCount);
                setRow.Cells[clmAllTime.Index] = CreateHBarCell(minMax_AllTotalTime.Min, minMax_AllTotalTime.Max, item.AllTotalTime);

                foreach (var (key, cols) in DgvSeq.AddColumns)
                {
                    // Same fallback to an empty AlarmAggregateData as in CalcValueRange, so bars
                    // and ranges agree.
                    var aggData = item.TopData[key.Type].ValueOrDefault(key.No, new AlarmAggregateData());

                    foreach (var col in cols)
                    {
                        var type = col.TagOrDefault<DgvClmAggChildType>();
                        var value = DgvClmAggChildTypeMixin.GetCellValue(type, aggData);
                        // Numeric kinds get a bar scaled by the range computed for this key and
                        // kind; others become plain text cells.
                        if (DgvClmAggChildTypeMixin.IsNumeric(type))
                        {
                            var range = minMaxValues[key][type];
                            setRow.Cells[col.Index] = CreateHBarCell(range.Min, range.Max, (double)value);
                        }
                        else
                        {
                            setRow.Cells[col.Index] = new DataGridViewTextBoxCell
                            {
                                Value = value,
                            };
                        }
                    }
                }
            }

            // No row stays selected after a refill, so no graph is shown until the user picks a
            // row.
            dgv.ClearSelection();

            // 列の幅を整える
            dgv.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells);
            // 件名の長さが尋常ではないので、列の幅が大きくならないようにする
            foreach (DataGridViewColumn col in dgv.Columns)
            {
                // Only columns tagged as AlarmMsg are capped at 500 pixels after autosizing; all
                // others keep their autosized width.
                if (col.Tag == null || col.TagOrDefault<DgvClmAggChildType>().Equals(DgvClmAggChildType.AlarmMsg).Not())
                {
                    continue;
                }

                if (col.Width > 500)
                {
                    col.Width = 500;
                }
            }
        }

        /// <summary>
        /// グラフ描画
        /// </summary>
        private void DrawGraph()
        {
            // Runs under a progress display and starts from a cleared, unzoomed chart.
            Skin.Progress(ResStr(4), () =>
            {
                graph.ResetZoom();

                // １度クリアしてから処理する
                graph.Series.Clear();

                // Series come from the sequence for the current machine and interval, ordered by
                // Config.GraphLegendOrderType.
                DrawGraphData(_Seq.GetGraphDatas(GraphTargetMc, GraphAggType, Config.GraphLegendOrderType));

                // The chart is refreshed before the X axis upper limit is read, and that limit is
                // then fixed to the value read.
                graph.YAxis.AdjustMax();

                // 再描画させる
                graph.Refresh();

                // 表示最小値をデフォルトの 0 で固定にする
                graph.XAxis.SetLimitMin(0);
                // Both axes are pinned to start at 0.
                graph.XAxis.SetLimitMax(graph.XAxis.Maximum);
                graph.YAxis.SetLimitMin(0);

                // Legend width is recalculated each time and then filled from the chart's series.
                pnlLegend.Width = CalcLegendWidth();
                legendView.SetItems(graph);
            });
        }

        /// <summary>
        /// One line series per alarm key; point i has the i-th count as its value and the i-th time
        /// string as its label.
        /// </summary>
        private void DrawGraphData(List<(AlarmKey key, List<string> timeList, List<int> countList)> graphDatas)
        {
            foreach (var ((key, timeList, countList), i) in graphDatas.AndIndex())
            {
                // Index positions are used as X values; the time strings only serve as labels.
                var indexList = countList.Indexes().ToList();
                var valueList = countList.ToList();
                var labelList = timeList.ToList();

                // A single point cannot draw a line, so it is doubled into a flat segment: count
                // [5] with label ["t"] becomes values [5,5] and labels ["t","t"].
                if (countList.Count == 1)
                {
                    indexList.Add(indexList.Last() + 1);
                    valueList = valueList.Concat(valueList).ToList();
                    labelList = labelList.Concat(labelList).ToList();
                }

                // Colors follow the series position, darkened by 20%.
                var line = graph.CreateAnyLineSeries<int, int, Steema.TeeChart.Styles.Line>(indexList, valueList, graph.GetStandardBarColor(i).Blend(Color.Black, 0.2));

                graph.Series.Add(line);

                // Width 2 matches the normal width HighlightingSeries restores.
                line.LinePen.Width = 2;
                line.Labels.AddRange(labelList);
                line.Title = key.ToGraphSeriesTitle();
                line.ShowInLegend = true;
                // The AlarmKey in Tag is what a double-click in graph_ClickedSeries passes on to
                // the time chart.
                line.Tag = key;
            }
        }

        /// <summary>
        /// 編集エリア.
        /// データを編集エリアにセットする
        /// </summary>
        private void editor_ConfigToCtl(object sender, EventArgs e)
        {
            // Fills the controls from the current condition and config, then Draw refreshes the
            // labels that depend on them.
            dateRangeCtrl.Min = Condition.FromDate;
            dateRangeCtrl.Max = Condition.ToDate;

            chkAlarmNo.Checked = Condition.AlarmNoFilterEnabled;
            chkAlarmContent.Checked = Condition.AlarmContentFilterEnabled;

            // GraphAggType is form state rather than part of Config, so it is restored only within
            // this session.
            cboGraphAggType.SelectItem(GraphAggType);

            boolLegendOrder.Value = Config.GraphLegendOrderType == AlarmLegendOrderType.AlarmNo;

            Draw();
        }

        /// <summary>
        /// 編集エリア.
        /// データを編集エリアから読み取る
        /// </summary>
        private void editor_CtlToConfig(object sender, EventArgs e)
        {
            // Reads the controls back into the condition and config.
            Condition.FromDate = dateRangeCtrl.Min;
            Condition.ToDate = dateRangeCtrl.Max;
            Condition.AlarmNoFilterEnabled = chkAlarmNo.Checked;

            // Turning a filter off discards its entries, so re-enabling it starts from an empty
            // list.
            if (Condition.AlarmNoFilterEnabled.Not())
            {
                Condition.SelectedAlarmNoList = new List<string>();
            }

            Condition.AlarmContentFilterEnabled = chkAlarmContent.Checked;

            if (Condition.AlarmContentFilterEnabled.Not())
            {
                Condition.SelectedAlarmContentList = new List<string>();
            }

            // Read from the combo; Load fills its items before the first editor.Update.
            GraphAggType = cboGraphAggType.SelectedItem<AggregateInterval>();

            Config.GraphLegendOrderType = boolLegendOrder.Value ? AlarmLegendOrderType.AlarmNo : AlarmLegendOrderType.TotalCount;
        }

        /// <summary>
        /// 編集エリア.
        /// 読み取った後に必須チェックとして利用する
        /// </summary>
        private void editor_Validate(object sender, EventArgs e)
        {
            // TimeSpan.Days counts whole days only, so part of a day is ignored.
            var secondSpan = Condition.ToDate - Condition.FromDate;

            // 期間の日数差が偶数の場合は +１する
            if (secondSpan.Days % 2 == 0)
            {
                // Example: a span of 2 days becomes 3, a span of 0 becomes 1, and a span of 3 is
                // left unchanged, so the stored day span is always odd.
                Condition.ToDate = Condition.ToDate.AddDays(1);
            }

            // 項目が null の時は空にする
            Condition.SelectedAlarmNoList = Condition.SelectedAlarmNoList ?? new List<string>();
            // After this, both lists are non-null for CheckCondition and DrawCount.
            Condition.SelectedAlarmContentList = Condition.SelectedAlarmContentList ?? new List<string>();
        }

        /// <summary>
        /// Returns the min and max of the values for which IsValue holds, or (0,0) when none
        /// qualify.
        /// </summary>
        private Range<double> GetMinMaxWithoutNAN(IEnumerable<double> doubleList)
        {
            // Example: {2, NaN, 7} gives (2,7) if IsValue rejects NaN; an input where every value
            // is rejected gives (0,0).
            var list = doubleList.Where(x => x.IsValue()).ToList();

            if (list.Count <= 0)
            {
                return new Range<double>(0, 0);
            }

            var minValue = list.Min();
            var maxValue = list.Max();

            return new Range<double>(minValue, maxValue);
        }

        /// <summary>
        /// Handles clicks only while a machine's graph is shown.
        /// </summary>
        private void graph_ClickedSeries(object sender, Steema.TeeChart.Styles.Series s, int valueIndex, MouseEventArgs e)
        {
            // Nothing to act on without a selected machine.
            if (GraphTargetMc.IsNullOrEmpty())
            {
                return;
            }

            // クリック回数が１回の場合は、明示化するだけ
            if (e.Clicks <= 1)
            {
                // 該当系列を強調表示する
                HighlightingSeries(s);
                // A single click only highlights the series and returns.
                return;
            }

            // ２回クリックの場合は、該当系列のカレンダーを表示する
            if (s.Tag is AlarmKey key)
            {
                // アラームIDと設備ID、カレンダー対象範囲を指定してカレンダーを表示
                _Seq.DisplayTimeChartIncludingAlarm(GraphTargetMc, key);
            }
        }

        /// <summary>
        /// Intentionally left empty.
        /// </summary>
        private void graph_SizeChanged(object sender, EventArgs e)
        {
        }

        /// <summary>
        /// グラフ初期化
        /// </summary>
        private void GraphInit()
        {
            // Called once from Load: a dummy series gives the empty chart something to lay out
            // before any data exists.
            graph.Series.Clear();
            graph.AddDummySeries();

            graph.Zoom.SetParam();
            // Panning in both directions, and automatic axes, are enabled for the empty chart;
            // DrawGraph later fixes the minimum of both axes at 0.
            graph.Panning.Allow = Steema.TeeChart.ScrollModes.Both;
            graph.XAxis.Automatic = true;
            graph.YAxis.Automatic = true;

            // These margins replace the designer's values.
            graph.Panel.MarginRight = 30;
            graph.Panel.MarginBottom = 30;
            graph.Panel.MarginLeft = 30;
            graph.Panel.MarginTop = 10;

            // 表示をオフ
            graph.XAxis.Title.Visible = false;

            // Y軸部分の名称設定
            graph.YAxis.Title.Text = ResStr(5);

            // 目盛り
            graph.YAxis.Increment = 1;
            // Increment 1 on both axes gives one tick per index position and whole-number count
            // steps.
            graph.XAxis.Increment = 1;
            graph.XAxis.MinorTicks.Visible = false;

            // フォント設定
            graph.SetAllFontName(this.Font.Name);
            // Axis titles follow the form's font size, which ControlMixIn.ChangeFont set in the
            // constructor.
            graph.XAxis.Title.Font.SizeFloat = this.Font.Size;
            graph.YAxis.Title.Font.SizeFloat = this.Font.Size;

            // 現在位置インジケータ
            graph.ShowPosLabel = false;

            // 再描画
            graph.Refresh();

            // 説明領域を更新
            pnlLegend.Width = CalcLegendWidth();

            // 説明エリア
            legendView.ForeColor = Gui.TextColor;
            // The legend font is set to size 10 and gets an orange highlight color, used when a
            // series is highlighted.
            legendView.Font = legendView.Font.CreateSizeChangedFont(10);
            legendView.HighlightForeColor = Color.Orange.Blend(Color.White, 0.1);

            // The method ends here.
            return;
        }

        /// <summary>
        /// グラフ領域をリセットする
        /// </summary>
        private void GraphReset()
        {
            // An empty target makes Draw hide the machine label and legend-order panel, and makes
            // graph clicks and combo changes do nothing.
            GraphTargetMc = "";

            graph.Series.Clear();

            legendView.ClearItem();
        }

        /// <summary>
        /// Reached from both a single graph click and a legend item click.
        /// </summary>
        private void HighlightingSeries(Steema.TeeChart.Styles.Series s)
        {
            // Width 6 for the chosen line and 2 for the rest, so highlighting another series
            // resets the previous one.
            foreach (var series in graph.Series)
            {
                // 指定した系列の線を太くする、それ以外は通常どおり
                (series as Steema.TeeChart.Styles.Line).LinePen.Width = s == series ? 6 : 2;
            }

            // 該当項目だけにするための説明を絞る
            legendView.SetItems(graph, List.New(s));
            // The legend is cut down to just this series and scrolled to it.
            legendView.ScrollAt(s);

            return;
        }

        /// <summary>
        /// 列の設定情報を初期化
        /// </summary>
        /// <remarks>保存した値の展開では、非表示に設定された項目が表示されないので</remarks>
        private void InitClmVisibleInfo()
        {
            // The saved entries are joined by EqualsKey with the defaults, so columns with no
            // saved entry also get one.
            var defaultInfo = DgvSeq.CreateDefaultVisibleInfo();

            // Saved entries come first, so their visibility is not overwritten by the defaults.
            var initInfo = Config.ClmVisibleInfo.Union(defaultInfo, (x, y) => x.EqualsKey(y)).ToList();

            // Contents are replaced in place, keeping the list instance Config holds.
            Config.ClmVisibleInfo.Clear();
            Config.ClmVisibleInfo.AddRange(initInfo);
        }

        private void legendView_ItemClick(object sender, LegendViewItemClickEventArgs e)
        {
            // Same highlighting as a single click on the line.
            HighlightingSeries(e.Item.Series);
        }

        private void SearchForm_FormClosed(object sender, FormClosedEventArgs e)
        {
            // The analysis config, including column visibility and legend order, is saved when the
            // form closes.
            _Seq.SaveConfig();
        }

        /// <summary>
        /// The order is needed: combo items before the editor reads them, column info and columns
        /// before visibility is applied, and controls filled before the first analysis uses the
        /// condition.
        /// </summary>
        private void SearchForm_Load(object sender, EventArgs e)
        {
            // Nothing below runs in the designer.
            if (IsDesignMode)
            {
                return;
            }

            // 集計単位 リストアイテム設定
            cboGraphAggType.Items.Set(AggregateIntervalMixIn.GetAll(), x => x.Name());

            // Must run before DgvSeq.SetClmVisible, so every column has an entry.
            InitClmVisibleInfo();

            // DataGridView 設定
            DgvSeq.InitClm();

            // 可視化をして見せる（編集エリアで値をセットする前にグリッドビューを表示）
            dgv.Visible = true;

            // グラフ
            GraphInit();

            // 列表示状態を保存情報の表示形態と同じにする
            DgvSeq.SetClmVisible(Config.ClmVisibleInfo);

            // 編集エリアに初期値をセットする。
            editor.Update(false);

            // Same pattern as btnUpdate_Click, but without CheckCondition, so the first analysis
            // runs with the stored condition.
            Skin.Async(() =>
            {
                Invoke(new System.Action(() =>
                {
                    SetChildControlsEnabled(false);
                }));

                try
                {
                    AnalyzeAndDraw();
                }
                finally
                {
                    Invoke(new System.Action(() =>
                    {
                        SetChildControlsEnabled(true);
                    }));
                }
            });
        }

        /// <summary>
        /// アラームNo入力ボタン
        /// </summary>
        private void btnAlarmNo_Click(object sender, EventArgs e)
        {
            // Alarm numbers are checked before the dialog accepts them; returning false rejects
            // the entered list.
            SelectItems(chkAlarmNo.Text, Condition.SelectedAlarmNoList, x =>
            {
                // Any entry with a character other than 0–9 rejects the whole list; an empty
                // string has no such character and passes.
                if (x.Any(y => y.IsMatch("[^0-9]")))
                {
                    // アラームNo は0-9の数字のみです
                    MsgBox.Show(ResStr(31));
                    return false;
                }

                return true;
            });
        }

        /// <summary>
        /// アラーム内容入力ボタン
        /// </summary>
        private void btnAlarmContent_Click(object sender, EventArgs e)
        {
            // Alarm content has no validation function.
            SelectItems(chkAlarmContent.Text, Condition.SelectedAlarmContentList);
        }

        /// <summary>
        /// Opens the shared item-entry dialog; on return, srcItems.Initialize(items) writes the
        /// result back into the list passed in.
        /// </summary>
        private void SelectItems(string name, List<string> srcItems, System.Func<List<string>, bool> validateFunc = null)
        {
            var items = srcItems ?? new List<string>();

            // The dialog receives items by ref and may replace it with the edited list.
            AnyClass.SelectItems(this, name, ref items, validateFunc);

            srcItems.Initialize(items);

            // Refreshes the condition and the count labels through the editor.
            editor.Update();
        }

        /// <summary>
        /// リソース文字列を取得する
        /// </summary>
        static string ResStr(int no)
        {
            // Strings are looked up by this class name and a number, so renaming the class changes
            // every lookup key.
            return ViewerPlugin.ResStr.Get(nameof(SearchForm), no);
        }

        #endregion
    }
}
