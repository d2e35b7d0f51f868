/*
 * Overlays one cut-result trend from several processing runs on a shared elapsed-time axis, and
 * draws a companion chart that compares the runs at one chosen time offset. GetGraphData reads one
 * CutResult per selected process-end record into GraphResults. DrawData then refreshes the trend
 * choices, draws one line series per run (DrawGraph, which finishes with DrawTimeValueGraph),
 * draws the program view and sets the axes. Shared state links the steps: SeriesVisibleSet is
 * keyed by each run's BeginDate, FirstSeries supplies the screen-to-value conversion, and
 * GraphXRange bounds the time-value lookup. The editor handlers copy settings between
 * OverlayConfig and the controls, and CreatePosStr builds the hover text.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Drawing;
using System.Linq;
using System.Text;
using System.Windows.Forms;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib;
using EvlaTix.KMLib.CutResults;
using EvlaTix.KMLib.Enums;
using EvlaTix.KMLib.Forms;
using EvlaTix.KMLib.Mc;
using EvlaTix.KMLib.Operation;
using EvlaTix.KMLib.ToolRelated;
using EvlaTix.KMLib.Work;
using EvlaTix.KMV;
using EvlaTix.ViewerPluginBase;
using GalleVio;
using GalleVio.AzureDb;
using GalleVio.AzureDb.SearchConditions;
using Steema.TeeChart;
using Steema.TeeChart.Drawing;
using Steema.TeeChart.Styles;

namespace EvlaTix.CutResultOverlayPlugin.Forms {
    /// <summary>
    /// 切断結果トレンドオーバレイ表示フォーム
    /// </summary>
    public sealed partial class CutResultOverlayForm : MdiChildFormBase {

        #region CreatePosStr

        /// <summary>
        /// 位置情報のGUI表示用文字列の生成
        /// </summary>
        /// <param name="pt">情報を表示する右下座標</param>
        /// <returns>GUI表示用文字列</returns>
        private string CreatePosStr(Point pt) {
            // まずはグラフの情報だけ表示
            List<string> elmStrList, valStrList;
            // The graph supplies its own label/value pairs first; without any drawn series or a
            // current result, those pairs are the whole text.
            graph.CreatePosInfo(pt, out elmStrList, out valStrList);
            if ((Series == null) || (NewResult == null)) {
                return graph.JoinPosInfo(elmStrList, valStrList);
            }

            // 拡張分の情報を追加
            int index = Math.Round(FirstSeries.XScreenToValue(pt.X).ToTimeSpanForTChart().TotalMilliseconds.Div(GetTrendInterval(NewResult)), 0).ToInt();  // トレンドインデックス
            PathResult path = NewResult.PathResults[NewResult.TargetPathNo];
            // The trend index comes from the cursor's X value taken as elapsed milliseconds,
            // divided by the trend interval and rounded; e.g. 1530 ms at a 100 ms interval gives
            // index 15. An index outside GraphDateTimes falls back to the graph-only text.
            if (GraphDateTimes.ContainsIndex(index).Not()) { return graph.JoinPosInfo(elmStrList, valStrList); }
            DateTime targetDate = GraphDateTimes[index];                                                                                       // 対象時刻
            // May yield null when no program span covers the time, which blanks the file-name and
            // block entries below.
            PrgSpan targetPrgSpan = path.PrgSpans.FindByBinarySearch(targetDate);                                           // 加工ファイル対応区間

            // 加工区間
            int toolNo = -1;
            // Every cut span is tested, so if spans of several tools cover the time, the last
            // matching tool index wins; toolNo stays -1 when none match.
            for (int i = 0; i < path.ToolSpans.Count; i++) {
                foreach (var cSpan in path.ToolSpans[i].CutSpans.Where(cSpan => { return (cSpan.BeginDate <= targetDate) && (cSpan.EndDate >= targetDate); })) {
                    toolNo = i;
                }
            }
            ToolSpan targetToolSpan = (path.ToolSpans.ContainsIndex(toolNo) ? path.ToolSpans[toolNo] : null);

            // 溶接作業区間
            var op = Operations.GetOperation(targetDate, NewResult.TargetPathNo);

            // 文字列情報に追加
            elmStrList.Add(ResStr("LBL_OPERATION_TYPE"));                                                                     // 作業種別
            // Each label is added together with exactly one value, empty when unknown, so the two
            // lists stay paired index for index.
            valStrList.Add(op == null ? "" : op.Type.Name());

            elmStrList.Add("X");                                                                                                                        // X軸値
            valStrList.Add(path.GetTrendStr(CutResultTrendType.AxisX, targetDate));
            elmStrList.Add("Y");                                                                                                                        // Y軸値
            valStrList.Add(path.GetTrendStr(CutResultTrendType.AxisY, targetDate));
            elmStrList.Add("Z");                                                                                                                        // Z軸値
            valStrList.Add(path.GetTrendStr(CutResultTrendType.AxisZ, targetDate));

            elmStrList.Add(ResStr("LBL_TOOL_NO"));                                                                        // 工具No.
            valStrList.Add((targetToolSpan == null) ? "" : targetToolSpan.ToolNoStr);

            elmStrList.Add(ResStr("LBL_TOOL_NAME"));                                                                      // 工具名
            // The tool name is looked up among the target path's tools by tool number, only when a
            // tool span was found.
            valStrList.Add((targetToolSpan == null) ? "" : NewResult.Tools.Paths[NewResult.TargetPathNo].Find(targetToolSpan.ToolNo).Name);

            elmStrList.Add(ResStr("LBL_MT_FILE_NAME"));                                                                    // 加工ファイル
            valStrList.Add((targetPrgSpan == null) ? "" : targetPrgSpan.PrgName);

            elmStrList.Add(ResStr("LBL_BLOCK_NO"));                                                                       // 位置情報
            valStrList.Add((targetPrgSpan == null) ? "" : targetPrgSpan.BlockNo.ToString());

            elmStrList.Add(ResStr("LBL_MATERIAL_TEMPERATURE_SIDE1"));                         // 切断側1 材料温度
            valStrList.Add(path.GetTrendStr(CutResultTrendType.Temp, targetDate));
            elmStrList.Add(ResStr("LBL_MATERIAL_TEMPERATURE_SIDE2"));                         // 切断側2 材料温度
            valStrList.Add(path.GetTrendStr(CutResultTrendType.SubTemp, targetDate));
            elmStrList.Add(ResStr("LBL_HEADER_TEMPERATURE_SIDE1"));                               // 切断側1 ヘッダ温度
            valStrList.Add(path.GetTrendStr(CutResultTrendType.HeaderTemp, targetDate));
            elmStrList.Add(ResStr("LBL_HEADER_TEMPERATURE_SIDE2"));                               // 切断側2 ヘッダ温度
            valStrList.Add(path.GetTrendStr(CutResultTrendType.SubHeaderTemp, targetDate));

            return graph.JoinPosInfo(elmStrList, valStrList);
        }

        #endregion

        #region CreateSearchCondition

        /// <summary>
        /// 検索条件の作成（加工終了データ検索用）
        /// </summary>
        /// <returns></returns>
        private ProcessEndSearchCondition CreateSearchCondition() {
            // The search covers only the configured machine within the configured date range.
            ProcessEndSearchCondition condition = new ProcessEndSearchCondition();
            CutResultOverlayConfig config = OverlayConfig;
            condition.SelectedMcIdList = new List<string> { config.TargetMc.McId };
            condition.FromDate = config.BeginDate;
            condition.ToDate = config.EndDate;
            return condition;
        }

        /// <summary>
        /// Same machine and date range as the end-record search, with the process-info filter also
        /// switched on and filled from procInfo.
        /// </summary>
        private ProcessStartSearchCondition CreateProcessStartSearchCondition(PipeProcessInfo procInfo) {
            ProcessStartSearchCondition condition = new ProcessStartSearchCondition();
            var config = OverlayConfig;
            condition.McIdFilterEnabled = true;
            condition.SelectedMcIdList = new List<string> { config.TargetMc.McId };
            condition.FromDate = config.BeginDate;
            condition.ToDate = config.EndDate;
            condition.ProcessInfoEnabled = true;
            condition.ProcessInfo = new PipeProcessInfo(procInfo);
            return condition;
        }
        #endregion

        #region CutResultOverlayForm_Load

        /// <summary>
        /// フォームロード
        /// </summary>
        private void CutResultOverlayForm_Load(object sender, EventArgs e) {
            // 初期化
            GraphInit();

            // フラグの更新
            if (EnableLoadDraw) {
                // Set before editor.Update so that the config-to-control handler rebuilds the
                // process-end table during this first update.
                ProcessEndChanged = true;
            }

            // コンフィグ→GUI反映
            editor.Update(false);

            // 加工ファイル・実行区間の選択変更→グラフ上の区間をハイライト表示する
            ctrlPrgView.SelectionChange += ctrlPrgView_SelectionChange;

            // 描画補助のロード
            if (EnableLoadDraw) {
                // Runs after the selection handler is attached, so the asynchronous load can
                // already react to program-view selections.
                AsyncWork.StartNow(LoadDraw);
            }
        }

        #endregion

        #region DisplayProcessResult

        /// <summary>
        /// 切断結果フォーム表示
        /// </summary>
        /// <param name="condition"></param>
        private void DisplayProcessResult(ProcessEnd condition) {
            // Opens the single-result form for the run that starts at this record's StartDate.
            Program.Viewer.ShowCutResultForm(OverlayConfig.TargetMc, condition.StartDate,-1);
        }

        #endregion

        #region DrawData

        /// <summary>
        /// 描画補助
        /// </summary>
        private void DrawData() {
            // 値の選択肢（トレンド）を新しい結果のトレンドで更新
            if (cboValue.Items.Count != TrendInfos.Count) {
                // The choices are rebuilt only when the trend count differs, and then the first
                // trend is selected.
                cboValue.Items.Set(TrendInfos.Indexes().ToList(), i => TrendInfos[i].NameWithUnit);
                if (cboValue.Items.Count > 0) { cboValue.SelectedIndex = 0; }
            }

            // まずはグラフ
            DrawGraph();

            // 加工プログラムビューを書く
            DrawPrgView();

            // 軸設定
            SetGraphAxis();
        }

        #endregion

        #region DrawGraph

        /// <summary>
        /// グラフ書く
        /// </summary>
        private void DrawGraph() {
            // With no results the current series and legend are left as they are.
            if (GraphResults.Count <= 0) { return; }
            graph.Series.Clear(true);
            legendView.ClearItem();
            FirstSeries = null;
            GraphDtUpdateFlag = true;
            var maxXs = new List<DateTime>();
            var minXs = new List<DateTime>();
            var visibleList = new List<Series>();
            float minY = 0;
            Skin.Log("トレンドデータ格納開始", () => {
                Skin.Progress("書込中...",() => {
                    // データごとに・・
                    for (int i = 0; i < GraphResults.Count; i++) {
                        CutResult res = GraphResults[i];  // 対象工作物
                        PathResult path = res.PathResults[res.TargetPathNo];  // 対象加法パス
                        var values = GetValidValues(path, res);
                        // Sample i is placed at i × interval milliseconds, so every run starts at
                        // X = 0 and runs line up by elapsed time; with a 10 ms interval the X
                        // values are 0, 10, 20 ms, and so on.
                        List<DateTime> dtList = values.Indexes().ToList().Select(x => (x * GetTrendInterval(res))).ToList().Select(x => TimeSpan.FromMilliseconds(x).ToDateTimeForTChart()).ToList();  // TChart用切断日時情報

                        // グラフデータ格納
                        Color color = graph.GetStandardColor(i);
                        Line series = graph.AddLineAndPointsSeries(dtList, values, color);  // 折線グラフアイテム（DateTime型のX値）
                        // After the loop this holds the last series added; CreatePosStr checks it
                        // for null to decide whether extra details can be shown.
                        Series = series;
                        // NaN samples become null points, so the line shows gaps there instead of
                        // plotting a value.
                        series.SetNullIfNaN();  // 空値格納
                        series.Title = res.BeginDate.ToYYMMDD_HHMMSS();
                        series.ShowInLegend = true;
                        series.LinePen.Width = 2;
                        // The begin date in Tag identifies the run later, in the time-value graph
                        // and as the visibility key.
                        series.Tag = res.BeginDate;
                        // Visibility is remembered per run across redraws; a run seen for the
                        // first time starts visible.
                        if (SeriesVisibleSet.ContainsKey(res.BeginDate)) {
                            series.Visible = SeriesVisibleSet[res.BeginDate];
                        }
                        else {
                            SeriesVisibleSet[res.BeginDate] = true;
                        }
                        series.Pointer.Visible = false;
                        series.DblClick += Series_DblClick;
                        // The first series becomes the reference used to turn cursor positions
                        // into time values.
                        if (FirstSeries == null) {
                            FirstSeries = series;
                        }

                        // minY is accumulated across passes, so after the loop it holds
                        // min(every run's minimum, 0). The X range uses the largest
                        // of the per-run maximums.
                        minXs.Add(dtList.MinOrDefault()); maxXs.Add(dtList.MaxOrDefault()); minY = Math.Min(minY, Math.Min(values.MinOrDefault(), 0));
                        if (series.Visible) {
                            visibleList.Add(series);
                        }
                    }

                    // Ｙ軸のタイトル
                    graph.YAxis.Title.Text = TrendInfo.NameWithUnit;
                });
            });
            // The lower X bound is the largest of the per-run minimums, which is 0 whenever every
            // run has data; e.g. runs spanning 0–5 s and 0–8 s give 0–8 s.
            GraphXRange = new Range<double>(minXs.MaxOrDefault().ToDblForTChart(), maxXs.MaxOrDefault().ToDblForTChart());  // X軸の範囲更新
            // Never positive, because 0 is included in the running minimum.
            SetYMin = minY;
            legendView.SetItems(GetLegendSeriesList(), new List<Series>(), visibleList);  // 折れ線一覧アイテム
            // Must follow the GraphXRange update, since the time-value graph checks the selected
            // offset against GraphXRange.Max.
            DrawTimeValueGraph();  // 時間値グラフ描画
            GraphDrawn = true;
        }

        /// <summary>
        /// 指定したY軸最小値
        /// </summary>
        public float SetYMin { get; set; }

        #endregion

        #region DrawPrgView

        /// <summary>
        /// 加工プログラムビュー描画
        /// </summary>
        private void DrawPrgView() {
            if (NewResult == null) { return; }
            // The viewer's load-result settings are copied in and then the target machine is
            // replaced, so the result is tied to the machine shown in this form.
            NewResult.LoadResult.Config.CopyFrom(Program.Viewer.Config.LoadResultConfig);  // 加工ロード結果コンフィグ
            NewResult.LoadResult.Config.TargetMc = OverlayConfig.TargetMc;                 // 指定した機械を対象にする
            ctrlPrgView.Init(new CutResultSeq(NewResult, NewResult.TargetPathNo, Tool.InvalidNo, false));  // 切断情報をセット
            ctrlPrgView.Draw();                                                                     // 描画
        }

        #endregion

        #region Show3dGraphForm

        /// <summary>
        /// ３次元グラフ（ヘッドパス、撮影位置）フォーム表示
        /// </summary>
        private void Show3dGraphForm() {
            if (NewResult == null) { return; }
            if (CanShowCutPathGraph.Not()) { return; }
            // Only runs whose visibility entry is true are passed to the 3D form.
            var res = GraphResults.Where(x => SeriesVisibleSet.ValueOrDefault(x.BeginDate)).ToList();
            // 最小値と最大値が等しい場合は範囲を広げる
            double min = graph.YAxis.Minimum;
            double max = graph.YAxis.Maximum;
            // A flat axis is widened by 1 on each side; e.g. min = max = 5 gives the range 4–6.
            int adjust = (min).NearlyEquals(max) ? 1 : 0;
            Range<double> event_validValueRange = new Range<double>(min - adjust, max + adjust);
            // 工具の選択がなければ全工具（工具リストを埋めるコードはまだない）
            var selectTool = cboTools.SelectedItem<Nameable<int>>() ?? new Nameable<int>(string.Empty, Tool.InvalidNo);
            // Making this form the owner keeps the 3D form linked to this window.
            CutPathGraphOverlayForm form = new CutPathGraphOverlayForm { Owner = this };
            form.Init(res, TrendInfo, event_validValueRange, ToolSupport, selectTool);
            Program.Viewer.AddChildForm(form);
        }
        #endregion

        #region DrawTimeValueGraph

        /// <summary>
        /// 時間値グラフ描画
        /// </summary>
        private void DrawTimeValueGraph() {
            // Decides whether the selected offset lies within the drawn time span.
            bool flag = SelectedMSecForTimeValue.IsBetween(0, GraphXRange.Max);

            // まず指定値には存在するならばトレンド値を格納する。
            graphTimeValue.Series.Clear();
            // With no usable offset or no series, the selection is reset to -1 and a dummy series
            // keeps the chart drawable with an empty title.
            if (flag.Not() || (FirstSeries == null)) {
                // 無いならば空データ
                SetCurrentMSecForTimeValue(-1);
                if (graphTimeValue.Series.Count <= 0) {
                    graphTimeValue.AddDummySeries();
                }
                graphTimeValue.YAxis.Title.Text = "";
                return;
            } else {
                // トレンドの値取得
                List<TimeValueGraphData> graphDatas = new List<TimeValueGraphData>();
                foreach (Line series in graph.Series) {
                    var procBeginDate = series.TagOrDefault<DateTime>();
                    var timeList = series.XValues.ToList();
                    var ts = SelectedMSecForTimeValue;
                    // Each series contributes the Y value at the X point nearest the offset, or 0
                    // if the series ends before it; e.g. a run ending at 4000 ms gives 0 for an
                    // offset of 5000 ms.
                    double value = timeList.MaxOrDefault() < ts ? 0 : series.YValues[timeList.GetNearestIndex(ts)];
                    graphDatas.Add(new TimeValueGraphData(procBeginDate, value));
                }

                //加工順や表示名にならないので処理時間ソートをします
                graphDatas.Sort((x, y) => {
                    return x.ProcessBeginDate.CompareTo(y.ProcessBeginDate);
                });


                // X is simply the position 0..n-1 in begin-date order, and the run labels are
                // attached below.
                Line series2 = graphTimeValue.AddAnyLineSeries(graphDatas.Indexes().ToList(), graphDatas.Select(x => x.Value).ToList(), Color.DeepSkyBlue);  // X軸インデックス
                StringList list = new StringList();
                foreach (string s in graphDatas.Select(x => x.GetLabelStr())) {
                    list.Add(s);
                }
                series2.Labels = list;
                series2.LinePen.Width = 3;
                series2.Marks.Visible = false;
                series2.Pointer.Visible = true;
                Axis axis = graphTimeValue.YAxis;
                // The Y minimum is the lower of the smallest value and 0; a negative minimum is
                // widened by 10%, e.g. -20 becomes -22, and then given a -10 offset.
                axis.Minimum = Math.Min(graphDatas.Select(x => x.Value).MinOrDefault(), 0);
                if (axis.Minimum < 0) {
                    axis.Minimum *= 1.1;
                }
                axis.MinimumOffset = (axis.Minimum == 0) ? 0 : -10;
                graphTimeValue.YAxis.Title.Text = TrendInfo.NameWithUnit;
            }
        }

        #endregion

        #region editor

        /// <summary>
        /// エディタ：コンフィグ→ユーザインタフェース
        /// </summary>
        private void editor_ConfigToCtl(object sender, EventArgs e) {
            CutResultOverlayConfig config = OverlayConfig;

            // 機械情報・加工プログラム
            lblMc.Text = config.TargetMc.McStr("\n");
            var processStr = config.TargetProcess.ToStr();
            // When there is no program name and the text equals the invalid-program placeholder,
            // nothing is shown.
            if (config.TargetProcess.PrgName.Equals("") && processStr.Equals(McPrgCode.InvalidPrgName)) {
                processStr = "";
            }
            lblProcess.Text = processStr;
            dtpStart.Value = config.BeginDate;
            dtpEnd.Value = config.EndDate;

            // 加工プログラムテーブルを更新
            if (ProcessEndChanged) {
                // The table is rebuilt only when the flag is set, and the flag is cleared so later
                // updates skip the rebuild.
                RefreshDgv();
                ProcessEndChanged = false;
            }

            // データ種別による表示制御
            lblTools.Visible = ToolSupport && CutResultOverlayDataTypeMixIn.IsHighSampling(GetGraphDataConfig.DataType).Not();
            cboTools.Visible = ToolSupport && CutResultOverlayDataTypeMixIn.IsHighSampling(GetGraphDataConfig.DataType).Not();
            // The log-number controls appear only for welder-robot machines.
            lblLogNo.Visible = OverlayConfig.TargetMc.MajorType.IsWelderRobot();
            cboLogNo.Visible = OverlayConfig.TargetMc.MajorType.IsWelderRobot();
            cboDataType.Items.Set(CutResultOverlayDataTypeMixIn.GetAll().ToList(), x => x.Name());
            cboDataType.SelectItem(config.DataType);
            // No setting name is shown until a high-sampling setting with an Id has been chosen.
            lblHighSamplingName.Text = (OverlayConfig.SelectedHighSpeedSampling.Id.IsNullOrEmpty() ? "" : OverlayConfig.SelectedHighSpeedSampling.SettingName);
            pnlHighSamplingConfig.Visible = config.DataType.IsHighSampling();
            pnlSelectProcess.Visible = (config.DataType != CutResultOverlayDataType.DataTable);

            // 3Dグラフボタンの表示
            bool anyVisible = SeriesVisibleSet.Values.Any(x => x);
            // Enabled only when the 3D graph is allowed and at least one run is visible.
            btnShowCutPathGraph.Enabled = CanShowCutPathGraph & anyVisible;

            // 選択件数を表示
            lblSelectedCount.Text = $"{SelectedEnds.Count}/{ProcessEnds.Count}";
        }

        /// <summary>
        /// プロセスエンドテーブル更新
        /// </summary>
        private void RefreshDgv() {
            // One row per record; column 0 is left untouched, and Tag keeps the record for later
            // lookups.
            dgvProcessEnd.Rows.Clear();
            dgvProcessEnd.RowCount = ProcessEnds.Count;
            for (int i = 0; i < ProcessEnds.Count; i++) {  // 取得した加工終了レコード分・・
                var proc = ProcessEnds[i];  // 加工終了情報（対象1件）
                var row = dgvProcessEnd.Rows[i];  // 対象行
                row.Tag = proc;
                row.Cells[1].Value = proc.StartDate;
                // An unset (default) end date is shown as an empty cell.
                row.Cells[2].Value = (proc.EndDate == default(DateTime) ? null : proc.EndDate);
                row.Cells[3].Value = proc.RunningTime;
            }
        }

        /// <summary>
        /// エディタ：ユーザインタフェース→コンフィグ
        /// </summary>
        private void editor_CtlToConfig(object sender, EventArgs e) {
            CutResultOverlayConfig config = OverlayConfig;
            // Only the date part is kept, so the range always begins and ends at midnight.
            config.BeginDate = dtpStart.Value.Date;
            config.EndDate = dtpEnd.Value.Date;
            config.DataType = cboDataType.SelectedItem<CutResultOverlayDataType>();
        }

        /// <summary>
        /// エディタ：コンフィグの妥当性化
        /// </summary>
        private void editor_Validate(object sender, EventArgs e) {
            OverlayConfig.Validated();
        }

        #endregion

        #region FormInvoke

        /// <summary>
        /// フォーム上で指定処理を実行する
        /// </summary>
        /// <param name="act">実行したい処理</param>
        private void FormInvoke(Action act) {
            // BeginInvoke queues the action on the form's UI thread and returns without waiting
            // for it.
            BeginInvoke(new Action(act));
        }

        #endregion

        #region GetGraphData

        /// <summary>
        /// グラフデータを取得する
        /// </summary>
        private void GetGraphData(List<ProcessEnd> selectEnds) {
            // 加工終了レコードごとに切断結果を読む（サーバの切断記録から）
            GraphResults.Clear();
            // このデータの種別と計測設定で描く
            GetGraphDataConfig.CopyFrom(OverlayConfig);
            Skin.CancelableProgress("加工終了レコード解析中・・・", _ => {
                foreach (var end in selectEnds) {
                    // 機械は写しを渡す（DrawPrgView が加工ロード結果コンフィグをこの機械へ読み込むため）
                    var res = new CutResult((MachineInfo)OverlayConfig.TargetMc.Clone());
                    // Each run uses a copy of the machine, so DrawPrgView can change that copy's
                    // load settings without touching the form's config. A run is added only when
                    // it reads fully and, for high-sampling types, when the selected measurement
                    // also loads.
                    var reader = new CutResultFileReader(end.StartDate);
                    // 読めない加工（高サンプリングでは選んだ設定の計測のない加工）はデータとしない
                    if (reader.ReadAll(res, OverlayConfig.TargetMc.McId) && (GetGraphDataConfig.DataType.IsHighSampling().Not() || HighSamplingFuncs.ReadHighSamplingData(reader, res, GetGraphDataConfig))) { GraphResults.Add(res); }
                }
                // 作業種別（有効なサンプルの判定）を読んだ加工の日について読む
                RefreshOperations(GraphResults.Select(x => x.BeginDate).ToList());
            });
        }

        /// <summary>
        /// 有効なインデックスを取得する
        /// </summary>
        /// <param name="dateTimes"></param>
        /// <returns></returns>
        private List<int> GetValidIndexes(CutResult res, List<DateTime> dateTimes, int selectedToolNo,int selectedLogNo, PathResult path) {
            // 速度ゼロ区間を除いた計測値を対象にする
            List<OperationType> typeList = Operations.GetOperationTypes(dateTimes, res.TargetPathNo);  // 作業種別リスト
            // The valid types are the program-execution types minus cut-speed-zero and pause
            // types, and a sample index is kept when its operation type is one of them.
            List<OperationType> validOpTypes = OperationTypeMixIn.PrgExecTypes.ToList();  // 有効な作業種別リスト
            validOpTypes = validOpTypes.Where(x => (x != OperationType.CutSpeedZero) && x.IsPause().Not()).ToList();
            List<int> validIndexes = typeList.Indexes().Where(x => validOpTypes.Contains(typeList[x])).ToList();  // 有効なデータインデックス

            // 工具番号が指定されていれば工具番号で絞り込み
            if (selectedToolNo != Tool.InvalidNo) {
                // A tool filter keeps only samples whose tool number matches the selection.
                List<int> toolNos = res.TargetPathResult.GetToolNos(dateTimes);
                validIndexes = validIndexes.Where(i => toolNos[i] == selectedToolNo).ToList();
            }
            // A log-number filter works the same way on the log number at each sample time.
            if (selectedLogNo != PrgSpan.InvalidLogNo) {
                List<int> logNos = res.TargetPathResult.GetLogNos(dateTimes);
                validIndexes = validIndexes.Where(i => logNos[i] == selectedLogNo).ToList();
            }
            // 溶接機ならば0.0の値は除く
            if (MachineMajorTypeMixIn.IsWelderGroup(res.MachineMajorType)) {
                // For welder machines, samples whose default trend value is near zero are also
                // dropped.
                var values = path.Trends[res.MachineMajorType.DefaultCutResultTrendType()];
                validIndexes = validIndexes.Where(i => values.ValueOrDefault(i).Nearly0().Not()).ToList();
            }
            return validIndexes;
        }

        #endregion

        private void ctrl_Change(object sender, EventArgs e) {
            // Any watched control change runs the editor's full update cycle.
            editor.Update();
        }

        private void ctrlPrgView_SelectionChange(object sender, EventArgs e) {
            var highLights = ctrlPrgView.HighLights;

            // With no plotted times there is nothing to map the highlight ranges onto.
            if (GraphDateTimes == null || GraphDateTimes.Count <= 0) return;

            var rangeListXAxisIndex = new List<KeyValuePair<int, int>>();

            foreach (var range in highLights) {
                // The sentinels mean "not found": begin is the first index at or after the range
                // start, and end is the first index at or after the range end.
                var beginIndex = int.MinValue;
                var endIndex = int.MaxValue;

                for(int i = 0; i < GraphDateTimes.Count; i++) {
                    var cutDate = GraphDateTimes[i];

                    if(cutDate >= range.BeginDate && beginIndex == int.MinValue) {
                        beginIndex = i;
                    }
                    
                    if(cutDate >= range.EndDate && endIndex == int.MaxValue) {
                        endIndex = i;
                    }

                    if (beginIndex != int.MinValue && endIndex != int.MaxValue) {
                        break;
                    }
                }

                // Times at 0, 1, 2, 3 s with a range of 1.2–1.8 s give begin = end = 2; moving
                // begin to 1 leaves a span of at least one step to draw.
                if(beginIndex == endIndex) beginIndex -= 1;   //開始と終了が同じ場合は開始を1つ前にずらす

                rangeListXAxisIndex.Add(new KeyValuePair<int, int>(beginIndex, endIndex));
            }

            // The index pairs are passed on in the same order as the program view's highlights.
            DrawHighLight(rangeListXAxisIndex);
        }
    }

    /// <summary>
    /// 時間値グラフ表示データ
    /// </summary>
    class TimeValueGraphData {
        /// <summary>
        /// One bar of the time-value chart: a run's begin date and its trend value at the selected
        /// offset.
        /// </summary>
        public readonly DateTime ProcessBeginDate;
        public readonly double Value;

        public TimeValueGraphData(DateTime beginDate, double value) {
            ProcessBeginDate = beginDate;
            Value = value;
        }
        /// <summary>
        /// コピー用ラベル文字列を生成する
        /// </summary>
        /// <returns></returns>
        public string GetLabelStr() {
            // The begin date and the value separated by a tab, so copied labels paste as two
            // columns.
            return $"{ProcessBeginDate.ToYYMMDD_HHMMSS()}{"\t"}{Value}";
        }
    }
}
