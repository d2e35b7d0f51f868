/*
 * Loads process-end records, turns each selected cut result into a filtered list of trend values,
 * draws them on a TeeChart graph with a time cursor, and exports the drawn data to Excel. LoadDraw
 * calls RefreshProcessEnds to search process ends and starts, picks the targets from the shared
 * configuration or from the selected begin date and maximum count, then on the form thread runs
 * GetGraphData and DrawData and updates the editor and grid checks. GetValidValues keeps only the
 * samples at the valid indexes, and rebuilds the shared GraphDateTimes only while
 * GraphDtUpdateFlag is set. A click on the graph turns the X position into elapsed milliseconds,
 * moves the time-value cursor and selects the matching date in the program view. WriteDataToExcel
 * writes program name, block, operation, tool numbers and trend values as side-by-side columns
 * that match GraphDateTimes row by row.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;
using Ralvero.Common.Data;
using Ralvero.Common.UI;

namespace EvlaTix.CutResultOverlayPlugin.Forms
{
    using System.Diagnostics;
    using System.Drawing;
    using Ralvero.Common.Data.EPPlus;
    using EvlaTix.KMLib;
    using EvlaTix.KMLib.Controls;
    using EvlaTix.KMLib.Forms;
    using EvlaTix.KMLib.Mc;
    using EvlaTix.KMLib.Operation;
    using EvlaTix.KMLib.ShareConfigs;
    using EvlaTix.KMLib.Work;
    using EvlaTix.KMV;
    using EvlaTix.ViewerPluginBase;
    using GalleVio;
    using GalleVio.AzureDb;
    using Steema.TeeChart;
    using Steema.TeeChart.Styles;
    using Steema.TeeChart.Tools;

    /// <summary>
    /// このプラグインで表示するフォーム
    /// フォーム名は変更しないでください。
    /// </summary>
    public sealed partial class CutResultOverlayForm : MdiChildFormBase
    {
        #region 静的参照

        /// <summary>
        /// Both overloads read the plugin's localized strings from the "CutResultOverlay" section,
        /// one by key name and one by resource number.
        /// </summary>
        private static string ResStr(string name) => ViewerPlugin.ResStr.Get("CutResultOverlay", name);

        private static string ResStr(int no)
        {
            return ViewerPlugin.ResStr.Get("CutResultOverlay", no);
        }

        #endregion

        #region メソッド

        /// <summary>
        /// Chooses values and dates in one of two ways: for high-sampling data types
        /// HighSamplingFuncs supplies both, and the tool and log numbers stay invalid; otherwise
        /// the path trend and the result dates at the trend interval are used, filtered by the tool
        /// and log combo selections when those combos have items. If the selected value index has
        /// no TrendInfo, an empty list is returned and GraphDateTimes is left as it was.
        /// </summary>
        private List<float> GetValidValues(PathResult path, CutResult res)
        {
            var trends = new List<float>();
            var dtList = new List<DateTime>();
            var selectedToolNo = KMLib.ToolRelated.Tool.InvalidNo;
            var selectedLogNo = PrgSpan.InvalidLogNo;

            if (CutResultOverlayDataTypeMixIn.IsHighSampling(GetGraphDataConfig.DataType))
            {
                var selectedIndex = cboValue.SelectedItem<int>();
                var info = TrendInfos.ValueOrDefault(selectedIndex);
                if (info == null)
                {
                    return trends;
                }

                var ret = HighSamplingFuncs.GetValidValues(path, res, info);
                trends = ret.Item1;
                dtList = ret.Item2;
            }
            else
            {
                var selectedIndex = cboValue.SelectedItem<int>();
                if (cboTools.Items.Count > 0)
                {
                    selectedToolNo = cboTools.SelectedItem<int>();
                }

                if (cboLogNo.Items.Count > 0)
                {
                    selectedLogNo = cboLogNo.SelectedItem<int>();
                }

                var info = TrendInfos.ValueOrDefault(selectedIndex);
                if (info == null)
                {
                    return trends;
                }

                trends = path.GetTrend(info);
                dtList = res.GetDates(GetTrendInterval(res));
            }

            return Skin.Log("GetValidValues", () =>
            {
                var indexes = GetValidIndexes(res, dtList, selectedToolNo, selectedLogNo, path);

                // Indexes past the end of the trend are skipped, so the result can be shorter than
                // the index list; for example, with 5 trend values and indexes {0, 3, 7}, only the
                // values at 0 and 3 are returned.
                trends = indexes.Where(x => x <= trends.Count - 1)
                    .Select(x => trends[x])
                    .ToList();

                // GraphDateTimes is rebuilt and sorted only while the flag is set, and then the
                // flag is cleared, so later calls leave the time axis unchanged until the flag is
                // set again.
                if (GraphDtUpdateFlag)
                {
                    GraphDateTimes = indexes.Select(i => dtList[i]).ToList();
                    GraphDateTimes.InsertSort();
                    GraphDtUpdateFlag = false;
                }

                return trends;
            });
        }

        private void graph_MouseClick(object sender, MouseEventArgs e)
        {
            if (e.Button != MouseButtons.Left)
            {
                //左クリックのみ
                return;
            }

            // A press that moved 10 or more pixels is treated as a pan or zoom drag, not a click.
            if (graph.MouseLeftDownDistance >= 10)
            {
                //ドラッグした場合
                return;
            }

            if (FirstSeries == null)
            {
                return;
            }

            if (NewResult == null)
            {
                return;
            }

            // The pixel X is turned into the chart's date-double value, then into a TimeSpan, so
            // value is the elapsed time in milliseconds from the graph's origin.
            var value = FirstSeries.XScreenToValue(e.X).ToTimeSpanForTChart().TotalMilliseconds;

            SetCurrentMSecForTimeValue(value);

            // The sample index is the elapsed value divided by the trend interval, rounded;
            // Math.Round rounds halves to even, so 1250 / 500 = 2.5 gives index 2. An index
            // outside GraphDateTimes only updates the time-value graph.
            var index = Math.Round(value.Div(GetTrendInterval(NewResult)), 0).ToInt();
            if (GraphDateTimes.ContainsIndex(index))
            {
                var dt = GraphDateTimes[index];
                ctrlPrgView.Select(dt);
                graph.Refresh();
            }

            DrawTimeValueGraph();
        }

        /// <summary>
        /// グラフのフォントサイズを調整
        /// </summary>
        private void SetGraphFontSize(TChartEx graph)
        {
            // Used for both the main graph and the time-value graph, so both get the same 12-point
            // axis text.
            graph.XAxis.Title.Font.Size = 12;
            graph.XAxis.Labels.Font.Size = 12;
            graph.YAxis.Title.Font.Size = 12;
            graph.YAxis.Labels.Font.Size = 12;
        }

        /// <summary>
        /// グラフの初期化処理
        /// </summary>
        private void GraphInit()
        {
            // Makes sure at least one series exists before the axes are set up.
            if (graph.Series.Count == 0)
            {
                graph.AddDummySeries();
            }

            graph.XAxis.Title.Visible = true;
            graph.XAxis.Title.Text = ResStr(44);
            graph.XAxis.Visible = true;
            graph.XAxis.Labels.Visible = true;
            // The 0 to 100 ranges are only a starting point; Automatic is switched on afterwards
            // so the data sets the range. X values are elapsed times shown as HH:mm:ss with a
            // one-second step.
            graph.XAxis.Minimum = 0;
            graph.XAxis.Maximum = 100;
            graph.XAxis.Labels.DateTimeFormat = "HH:mm:ss";
            graph.XAxis.Increment = TimeSpan.FromSeconds(1).ToDblForTChart();
            graph.XAxis.Automatic = true;

            graph.YAxis.Title.Text = ResStr(45);
            graph.YAxis.Minimum = 0;
            graph.YAxis.Maximum = 100;
            // Leaves 28 pixels of headroom above the highest Y value.
            graph.YAxis.MaximumOffset = 28;
            graph.YAxis.Automatic = true;

            TChartExMixIn.SetParam(graph.Zoom);
            graph.Panel.MarginBottom = 0;

            graph.YAxis.SetLimitMin(0);
            graph.Y2Axis.SetLimitMin(0);
            graph.XAxis.SetLimitMin(0);

            graph.Legend.Visible = false;
            graph.Legend.Font.Size = 10;
            graph.Legend.Color = graph.BackColor;
            graph.Legend.Shadow.Width = 0;
            graph.Legend.Shadow.Height = 0;
            graph.Legend.ColumnWidthAuto = true;
            graph.Legend.Pen.Visible = false;

            // The cursor starts at -1 with its pen hidden; SetCurrentMSecForTimeValue moves it and
            // shows it only for non-negative times. AllowDrag is false, so only graph clicks move
            // it.
            var timeTool = graph.XAxis.AddLineTool(-1, Color.Red);
            TimeValueCursor = timeTool;
            TimeValueCursor.AllowDrag = false;
            TimeValueCursor.Pen.Width = 3;
            TimeValueCursor.Pen.Visible = false;
            TimeValueCursor.DrawBehind = false;

            legendView.ForeColor = Gui.TextColor;
            legendView.Font = legendView.Font.CreateSizeChangedFont(10);
            graph.Panning.Allow = ScrollModes.Both;
            graph.Panel.MarginLeft = 10;
            graph.Refresh();

            SetGraphFontSize(graph);
            // Also sets up the second, time-value graph, so GraphInit covers both charts.
            TimeGraphInit();
        }

        /// <summary>
        /// グラフ軸の調整
        /// </summary>
        private void SetGraphAxis()
        {
            // Zoom history is cleared because the axis ranges below are reset, and undoing a zoom
            // would otherwise go back to ranges from before the reset.
            graph.Zoom.HistorySteps.Clear();

            var yAxis = new List<Axis>
            {
                graph.YAxis,
                graph.Y2Axis,
            };
            foreach (var ay in yAxis)
            {
                // In auto mode the chart is refreshed after Automatic is set, so the automatic
                // range exists before the limits are applied, and the lower limit is then SetYMin.
                // In manual mode range and limits are both fixed to the configured YMin and YMax.
                if (GraphConfig.YAxisIsAuto)
                {
                    ay.Automatic = true;
                    graph.Refresh();

                    ay.SetLimit();
                    ay.SetLimitMin(SetYMin);
                }
                else
                {
                    ay.Automatic = false;
                    ay.SetMinMax(GraphConfig.YMin, GraphConfig.YMax);
                    ay.SetLimitMin(GraphConfig.YMin);
                    ay.SetLimitMax(GraphConfig.YMax);
                }
            }

            graph.Refresh();
        }

        /// <summary>
        /// データの読み込みと描画
        /// </summary>
        private void LoadDraw()
        {
            try
            {
                // UI changes go through FormInvoke, and child controls stay disabled until the
                // finally block turns them back on.
                FormInvoke(() => SetChildControlsEnabled(false));

                //工程終了情報を取得
                RefreshProcessEnds();
                ProcessSearchDataType = OverlayConfig.DataType;

                //最新の一覧から、表示対象を取得する
                var targetEnds = new List<ProcessEnd>();
                var maxCount = OverlayConfig.MaxCount;
                // With no shared process ends, ProcessEnds is already sorted newest first, so
                // cutting the list to MaxCount keeps the newest ends that start on or before the
                // selected begin date; for example, with MaxCount 3 and 5 matches, the 3 newest
                // are kept.
                if (ShareProcessEnds.Count <= 0)
                {
                    targetEnds = ProcessEnds.Where(x => x.StartDate <= OverlayConfig.SelectedBeginDate).ToList();
                    if (targetEnds.Count > maxCount)
                    {
                        targetEnds.Resize(maxCount);
                    }
                }
                else
                {
                    // Shared ends are matched by exact begin and end dates. Ends with no match are
                    // dropped, and MaxCount does not apply here.
                    foreach (var ends in ShareProcessEnds)
                    {
                        var current = ProcessEnds.FirstOrDefault(x => x.StartDate == ends.BeginDate && x.EndDate == ends.EndDate);
                        if (current != null)
                        {
                            targetEnds.Add(current);
                        }
                    }
                }

                FormInvoke(() =>
                {
                    try
                    {
                        // With no targets nothing is redrawn, and splitMain keeps its current
                        // visibility.
                        if (targetEnds.Count <= 0)
                        {
                            return;
                        }

                        //テーブルを変更し、グラフを再計算＆再描画
                        ProcessEndChanged = true;

                        GetGraphData(targetEnds);
                        DrawData();

                        //エクセル出力に必要な情報が取れたのでエディタUIを更新
                        editor.Update(false);

                        //対象の工程が変われば、チェックも変更する。画面に描画される時しか発生しないので。
                        SetDgvCheck(targetEnds);

                        splitMain.Visible = true;
                    }
                    catch
                    {
                        // On a drawing failure the graph area is hidden, and the exception is
                        // rethrown so that the outer catch reports it through Program.SetErr.
                        splitMain.Visible = false;
                        throw;
                    }
                });
            }
            catch (Exception ex)
            {
                Program.SetErr(ex);
            }
            finally
            {
                // Runs whether loading succeeded or failed, so the controls are always turned back
                // on and CheckGraphData always runs.
                FormInvoke(() =>
                {
                    SetChildControlsEnabled(true);
                    Refresh();

                    CheckGraphData();
                });
            }
        }

        private void SetDgvCheck(List<ProcessEnd> targetEnds)
        {
            // Column 0 is checked for each row whose tagged ProcessEnd is among the targets; rows
            // without a ProcessEnd tag are not touched.
            for (var i = 0; i < dgvProcessEnd.RowCount; i++)
            {
                var row = dgvProcessEnd.Rows[i];
                var end = row.TagOrDefault<ProcessEnd>();
                if (end != null)
                {
                    row.Cells[0].Value = targetEnds.Contains(end);
                }
            }
        }

        private void outputShortcutFileCtrl1_OutputShortcut(object sender, EventArgs e)
        {
            // Stores a copy of the overlay settings and the begin and end dates of the selected
            // ends; these are the pairs that LoadDraw later matches through ShareProcessEnds.
            // Calculated records whether the graph had been drawn.
            var config = new KMV.DataShareFuncs.ShareConfigs.CutResultOverlayShareConfig
            {
                TargetType = TargetFormType.CutResultOverlay
            };

            config.Config.CopyFrom(OverlayConfig);
            foreach (var end in SelectedEnds)
            {
                var shareEnd = new KMV.DataShareFuncs.ShareConfigs.OverlayProcessEndConfig
                {
                    BeginDate = end.StartDate,
                    EndDate = end.EndDate
                };
                config.ProcessEnds.Add(shareEnd);
            }

            config.Calculated = GraphDrawn;

            if (ShareFileMngLib.OutputShareConfig(config).Not())
            {
                Program.ShowErrMsgBox();
            }
        }

        private void processEndsCtrl_GetButtonClick(object sender, EventArgs e)
        {
            // High-sampling types need a selected sampling condition id; without one a message is
            // shown and nothing is searched.
            if (CutResultOverlayDataTypeMixIn.IsHighSampling(OverlayConfig.DataType) && OverlayConfig.SelectedHighSpeedSampling.Id.IsNullOrEmpty())
            {
                MsgBox.Show(ResStr(61));
                return;
            }
            RefreshProcessEnds();
            // Marks the process list as changed and records which data type the search used, then
            // updates the editor UI.
            ProcessEndChanged = true;
            ProcessSearchDataType = OverlayConfig.DataType;
            editor.Update(false);
        }

        private void RefreshOperations(List<DateTime> dates)
        {
            // Operations is replaced only after Read returns, so a failed read leaves the previous
            // operations in place.
            var ope = new Operations();
            ope.Read(OverlayConfig.TargetMc, dates);
            Operations = ope;
        }

        private void RefreshProcessEnds()
        {
            var ends = new List<ProcessEnd>();
            // For the Process type, the target process comes from SearchProcessInfos. If it is
            // still the default, the message is shown and return leaves only the lambda, so
            // ProcessEnds becomes an empty list.
            Skin.ForcedCancelableProgress(ResStr(34), _ =>
            {
                if (OverlayConfig.DataType == CutResultOverlayDataType.Process)
                {
                    var config = OverlayConfig;
                    var pii = SearchProcessInfos();
                    HighSamplingFuncs.SetTargetProcess(config, pii);
                    if (OverlayConfig.TargetProcess.IsDefault)
                    {
                        MsgBox.Show(ResStr(62));
                        return;
                    }
                }
                ends = SearchTargetProcesses();

                if (OverlayConfig.DataType == CutResultOverlayDataType.Process)
                {
                    //高頻度サンプリング対象の工程は絞り込む
                    var ope = ReadOperations(OverlayConfig.BeginDate, OverlayConfig.EndDate);
                    var validProcessList = ope.HighSamplingMeasInfos.Where(x => x.CondId == OverlayConfig.SelectedHighSpeedSampling.Id).ToList();
                    // An end is kept only if a high-sampling measurement of the selected condition
                    // began cutting within one second of the end's start, using NearlyEquals.
                    ends = ends.Where(x => validProcessList.Any(y => y.CutBeginDate.NearlyEquals(x.StartDate, 1.Sec()))).ToList();
                }
            });

            ProcessEnds = ends;
            // Sorted by StartDate, newest first, which LoadDraw relies on when it cuts the list to
            // MaxCount.
            ProcessEnds.Sort((x, y) => y.StartDate.CompareTo(x.StartDate));
        }

        /// <summary>
        /// 工程終了のリストを読み込む
        /// </summary>
        private List<ProcessEnd> SearchTargetProcesses()
        {
            // Merges process-end records with process starts. A start is added as an end only when
            // no existing end has the same StartDate once milliseconds are removed; for example,
            // an end at 10:00:00.400 hides a start at 10:00:00.900.
            var condition = CreateSearchCondition();
            var pipeProcessInfo = new PipeProcessInfo(OverlayConfig.TargetProcess);
            var ends = Program.Viewer.Service.SearchDwhProcessEnd(condition, pipeProcessInfo);

            var startCondition = CreateProcessStartSearchCondition(OverlayConfig.TargetProcess);
            var starts = Program.Viewer.Service.SearchDwhProcessStart(startCondition, int.MaxValue, 0);
            var endFromStart = starts.ResultList.Select(ProcessStartToEnd).ToList();



            var ret = new List<ProcessEnd>(ends);

            var set = new HashSet<DateTime>(ends.Select(x => x.StartDate.WithoutMsec()));

            foreach (var x in endFromStart)
            {
                var dt = x.StartDate.WithoutMsec();
                if (!set.Contains(dt))
                {
                    ret.Add(x);
                }
            }

            return ret;
        }

        private static ProcessEnd ProcessStartToEnd(ProcessStart start)
        {
            // EndDate is left at default because a start record carries no end time.
            return new ProcessEnd { McId = start.McId, StartDate = start.StartDate, EndDate = default };
        }

        /// <summary>
        /// 指定の経過時間(ms)を、主液温タイムバリューのカーソルとキーにセット
        /// </summary>
        private void SetCurrentMSecForTimeValue(double msec)
        {
            // A non-negative time is stored as a TeeChart date-double both as the selected key and
            // as the cursor position. A negative value such as -1 is stored unchanged and hides
            // the cursor pen.
            if (msec >= 0)
            {
                var dt = TChartMixIn.ToDateTimeForTChart(TimeSpan.FromMilliseconds(msec)).ToDblForTChart();
                SelectedMSecForTimeValue = dt;
                TimeValueCursor.Value = dt;
            }
            else
            {
                SelectedMSecForTimeValue = msec;
                TimeValueCursor.Value = msec;
            }

            TimeValueCursor.Pen.Visible = msec >= 0;
        }


        /// <summary>
        /// Writes the text and fills the cell with colors[i], so i must be a valid index into
        /// colors. The cell is centered and wrapped, and its column is auto-fitted.
        /// </summary>
        private static void SetValueAndStyle(OfficeOpenXml.ExcelWorksheet sheet, int row, int col, string str, List<Color> colors, int i)
        {
            sheet.WriteCell(row, col, str);
            sheet.Cells[row, col].Style.Fill.PatternType = OfficeOpenXml.Style.ExcelFillStyle.Solid;
            sheet.Cells[row, col].Style.Fill.BackgroundColor.SetColor(colors[i]);
            sheet.Cells[row, col].Style.HorizontalAlignment = OfficeOpenXml.Style.ExcelHorizontalAlignment.Center;
            sheet.Cells[row, col].Style.VerticalAlignment =
                OfficeOpenXml.Style.ExcelVerticalAlignment.Center;
            sheet.Column(col).AutoFit();
            sheet.Cells[row, col].Style.WrapText = true;
        }

        #region 主液温タイムバリューグラフ

        private void TimeGraphInit()
        {
            // The time-value graph uses text labels on X, has no X title or legend, and keeps a
            // fixed Y minimum with an automatic maximum.
            var graph = graphTimeValue;
            graph.XAxis.Title.Visible = false;
            graph.Legend.Visible = false;

            var ax = graph.XAxis;
            ax.Labels.Visible = true;
            ax.Labels.Style = AxisLabelStyle.Text;

            ax.Automatic = true;
            ax.MaximumOffset = 10;
            ax.MinimumOffset = 10;

            var ay = graph.YAxis;
            ay.AutomaticMaximum = true;
            ay.AutomaticMinimum = false;
            ay.MaximumOffset = 20;

            graph.Panel.MarginBottom = 25;
            graph.Panel.MarginRight = 30;
            graph.Panel.MarginLeft = 10;
            SetGraphFontSize(graph);
        }

        #endregion　主液温タイムバリューグラフ

        #region Excel出力

        private bool WriteDataToExcel(string path)
        {
            // Program spans and operation types are both looked up for GraphDateTimes, so each
            // output row stands for one graph time.
            var findPrgSpans = NewPathResult.GetPrgSpans(GraphDateTimes);
            var opes = Operations.GetOperationTypes(GraphDateTimes, NewResult.TargetPathNo);
            var values = CreateExcelOutData();

            var jop = ExcelEPPlus.Write(path, (wb) =>
                {
                    var sheet = wb.Worksheets.First();

                    //ヘッダー書き込み
                    WriteExcelHeader(sheet, values);

                    // Columns start at 1: program name, block and operation come first; then, when
                    // ToolSupport is true, one tool column per value set; then one column per
                    // value set for each trend key. For example, 2 value sets, tools on and 3 keys
                    // use columns 1 to 11.
                    var outCol = 0;
                    outCol++;

                    //プログラム名
                    for (var i = 0; i < findPrgSpans.Count; i++)
                    {
                        sheet.WriteCell(ExcelDataWriteStartRow + i, outCol, findPrgSpans[i].PrgName);
                    }

                    outCol++;

                    //ブロック
                    for (var i = 0; i < findPrgSpans.Count; i++)
                    {
                        sheet.WriteCell(ExcelDataWriteStartRow + i, outCol, findPrgSpans[i].BlockNo);
                    }

                    outCol++;

                    //動作
                    for (var i = 0; i < findPrgSpans.Count; i++)
                    {
                        sheet.WriteCell(ExcelDataWriteStartRow + i, outCol, opes[i].Name());
                    }

                    //ツールデータ
                    if (ToolSupport)
                    {
                        for (var index = 0; index < values.Count; index++)
                        {
                            //Toolデータの書き込み
                            var data = values[index];
                            outCol++;
                            for (var i = 0; i < data.ToolNos.Count; i++)
                            {
                                sheet.WriteCell(ExcelDataWriteStartRow + i, outCol, data.ToolNos[i]);
                            }
                        }
                    }

                    //トレンドデータ
                    foreach (var key in values.FirstOrDefault().TrendValues.Keys.ToList())
                    {
                        for (var index = 0; index < values.Count; index++)
                        {
                            var value = values[index];
                            outCol++;

                            var tValues = value.TrendValues[key];
                            for (var i = 0; i < tValues.Count; i++)
                            {
                                sheet.WriteCell(ExcelDataWriteStartRow + i, outCol, ToWriteValue(tValues[i]));
                            }
                        }
                    }
                })
                ;
            return jop;
        }

        private double ToWriteValue(float value)
        {
            // The float is formatted as text and parsed back, so the cell gets the float's printed
            // decimal (0.1f becomes 0.1) rather than the longer double that a direct widening of
            // 0.1f would give.
            return value.ToString().ToDbl();
        }

        #endregion
        #endregion
    }
}
