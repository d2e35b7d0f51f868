/*
 * Menu, mouse and resize handlers for the time chart view, plus the construction of per-day
 * concurrent-stop pie charts. The process combo is filled from operations dated inside the
 * configured range. Clicks on the sub graph open a cut result for its machine and path. The menu
 * items export cut results, images, sensor data and the chart as Excel. UpdatePieChart builds one
 * pie chart and one line panel per date, stores both in date-keyed dictionaries and adds them to
 * the pie chart scroll panel.
 */
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Controls;
using EvlaTix.KMLib.Forms;
using EvlaTix.KMLib.Operation;
using EvlaTix.KMLib.TimeChartFuncs;
using EvlaTix.KMLib.WorkerDataLinkages;
using EvlaTix.KMLib.Work;
using EvlaTix.KMV;
using EvlaTix.KMV.Forms;
using Steema.TeeChart.Styles;
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using ToolRelated = EvlaTix.KMLib.ToolRelated;
using GalleVio;
using GalleVio.LoadViews;

namespace EvlaTix.KMV.Controls
{
    /// <summary>時系列グラフビュー</summary>
    public partial class TimeChartView : LoadViewBase
    {
        /// <summary>工程名称一覧をセットする</summary>
        private void SetProcessNames()
        {
            // The "-" entry is shown with resource text 31 and is selected as the default once the
            // list is filled.
            var processStrs = new List<string>() { "-" };
            // Each operation list from every dictionary entry and path item is processed in
            // parallel, so the shared list is only appended under its lock.
            OperationsDic.Values.SelectMany(x => x.PathItems.Values).SelectMany(x => x.Values).AsParallel().ForAll(ops =>
            {
                // An operation is kept if either its begin or its end date lies in the configured
                // range and its type passes IsPrgExec(true). Line breaks are replaced by ":" so
                // each process becomes one combo line.
                var rt = ops.Where(x => x.EndDate.Date.IsBetween(Result.Config.BeginDate, Result.Config.EndDate) || x.BeginDate.Date.IsBetween(Result.Config.BeginDate, Result.Config.EndDate)).Where(x => x.Type.IsPrgExec(true)).Select(x => x.GetProcessStr(true).ReplaceCRLF(":")).Distinct().ToList();
                lock (processStrs) processStrs.AddRange(rt);
            });
            // Each parallel list was deduplicated only within itself, so the same process can
            // arrive from several lists and needs a second Distinct.
            processStrs = processStrs.Distinct().ToList();
            processStrs.Sort();
            cboPrgNo.Items.Set(processStrs, x => x.Equals("-") ? ResStr(31) : x);
            cboPrgNo.RefreshDropDownWidth();
            cboPrgNo.SelectItem("-");
        }

        /// <summary>グラフ横軸を書き換える</summary>
        private void subGraph_GetAxisLabel(object sender, Steema.TeeChart.GetAxisLabelEventArgs e)
        {
            if (sender == subGraph.XAxis)
            {
                var dt = e.LabelText.ToDateTime();
                // Whole days between the label and SubGraphMinDt. For example, a label 1 day 1.5
                // hours after the minimum gives Days = -1, which becomes 1.
                var days = Math.Max(Math.Abs((SubGraphMinDt - dt).Days), 0);
                // Labels on the first day show only the time. Later days get a "days." prefix, for
                // example "1." followed by the time.
                e.LabelText = (days > 0 ? $"{days}." : "") + dt.ToHHMMSS(false);
            }
        }

        /// <summary>サブグラフクリック時のイベントハンドラ</summary>
        private void subGraph_MouseClick(object sender, MouseEventArgs e)
        {
            if (e.Button != MouseButtons.Left) return;                                                                      // 左クリックでない場合は処理しない
            if (subGraph.MouseLeftDownDistance >= 10d) return;                                                              // MouseDown以降にマウスが移動した場合は処理しない
            if (SubGraphInfo.McInfo.MajorType.ResultSupport().Not()) { Toast.Show(this.ParentForm, ResStr(50), 3000); return; }         // 切削結果の未対応MCの場合はメッセージを表示して終了
            if (SubOperations.IsNullOrEmpty()) return;                                                                      // 稼働データリストが空の場合は終了
            var result = Result.Clone2();                                                                                   // 切削結果データはクローンから作成する（別スレッドでフィルタ処理をした際にクローン作成するときに競合させないように）
            result.Config.TargetMc = SubGraphInfo.McInfo;                                                                   // 切削結果から作成する時系列グラフは対象MC以外不要なので対象MCだけに絞る（ビューを閉じたときにデータ保存してしまうのを抑制）
            // The cut result form is opened through Skin.ExceptionMsg, starting at the first sub
            // operation's CutBeginDate, with no tool selected, for the sub graph's machine.
            Skin.ExceptionMsg(() => CutResultForms.CutResultMixin.Show(new CutResult(result) { TargetPathNo = SubGraphPathIndex }, SubOperations.First().CutBeginDate, ToolRelated.Tool.InvalidNo, SubGraphInfo.McInfo.McId));
        }

        /// <summary>時系列グラフ画面のサイズ変更時の処理</summary>
        private void TimeChartView_SizeChanged(object sender, EventArgs e)
        {
            // Bar heights are recalculated for the new size before the bar text is laid out on the
            // main graph.
            SetBarsHeightFromGraphSize();
            SetBarText(graph);
        }

        /// <summary>切削結果出力メニュークリック</summary>
        private void tsmOutputCutResult_Click(object sender, EventArgs e)
        {
            var frm = new BatchOutputCutResultForm(GetFirstCutResult());
            // Nothing is output unless the dialog returns OK; its dates, times, path and interval
            // drive the output.
            if (frm.ShowDialogAndDispose(this).IsNotOk()) return;
            OutputCutResults(frm.BeginDate, frm.EndDate, frm.BeginTime, frm.EndTime, frm.SavePath, frm.Interval);
        }

        /// <summary>画像保存メニュークリック</summary>
        private void tsmOutputImage_Click(object sender, EventArgs e)
        {
            MakeImageFile();
        }

        /// <summary>ENOCEAN生データExcel出力</summary>
        private void tsmOutputSensorDataExcel_Click(object sender, EventArgs e)
        {
            // One (machine, date) pair is passed for each index info.
            var infos = IndexInfos.ToList(x => (x.McInfo, x.Date));
            Program.PluginMng.WriteEnOceanSensorDataExcels(infos);
        }

        /// <summary>時系列グラフのExcel出力メニュークリック</summary>
        private void tsmTimeChart_Click(object sender, EventArgs e)
        {
            // The default name is the graph type name plus the current time as yyyyMMddHHmmss,
            // placed under the document path.
            string writePath = KmSaveFileDialog.ShowAndOpen(this, new List<string>() { "xlsx" }, "{0}\\{1}_{2:yyyyMMddHHmmss}".FormatStr(Program.DocPath, Result.Config.GraphType.Name(""), System.DateTime.Now));
            if (writePath.IsNullOrEmpty()) return;
            // The success toast is shown only when the progress run returns true; otherwise an
            // exception is thrown.
            if (Skin.Progress(ResStr(32), () => new ExcelOutPutSeq(VisibleInfos, OperationsDic, InfoMcErrors, null, null).OutPut(writePath)).Not()) Program.ThrowException();
            Toast.Show(ResStr(34));
        }

        /// <summary>同時停止円グラフ帯を作成する</summary>
        private void UpdatePieChart(DateTime date, List<OperationConcurrentTime> concurrentTimes)
        {
            var tce = MakeTChart();                                                                                 // 円グラフ作成
            var curPie = MakePie();                                                                                 // 円グラフのシリーズ作成
            tce.Series.Add(curPie);
            tce[0].Clear();
            var dic = new Dictionary<int, double>();
            // Starts at 1, the whole day. Each concurrency level's share is subtracted, and the
            // remainder is stored under key 0.
            var value = 1d;                                                                                         // 休止割合
            if (concurrentTimes.Count != 0)
            {
                int maxConcurrentStopBarCount = concurrentTimes.Max(x => x.ConcurrentNumber);                       // 最大同時稼働数
                // Every level from 1 to the maximum gets an entry, with a rate of 0 if no span has
                // that level.
                for (int i = 1; i <= maxConcurrentStopBarCount; i++)
                {
                    var stopTimes = concurrentTimes.Where(x => x.ConcurrentNumber == i).Select(x => x.Span()).Sum();     // 休止時間
                    // Share of a 24-hour day, for example 6 hours at level 2 gives 21600 / 86400 =
                    // 0.25.
                    double dRate = stopTimes.TotalSeconds / new TimeSpan(1, 0, 0, 0).TotalSeconds;                      // 割合
                    value -= dRate;                                                                                     // 休止を引く
                    dic.Add(i, dRate);
                }
            }
            // With no concurrent times, key 0 alone holds 1, so the pie is a single full slice.
            dic.Add(0, value);                                                                                      // 休止
            var keys = dic.Keys.ToList();                                                                           // キーを取得
            keys.Sort();                                                                                            // 並び替え
            // Descending order adds the highest concurrency level first and key 0 last.
            keys.Reverse();                                                                                         // 逆順
            foreach (var key in keys)
                tce[0].Add(dic[key], ResStr(42).FormatStr(key), Gui.GetBarGraphColor(key).Blend(Color.Black, 0.2));
            var tcl = MakeLine();                                                                                   // 円グラフの有無帯 パネルを作成 
            // Dictionary.Add throws on a repeated key, so each date can be built only once until
            // its entries are removed.
            DateConcurrentStopLines.Add(date, tcl);             
            pnlPieChartScroll.Controls.Add(tcl);                                                                    // ScrollableControlに貼り付け
            DateConcurrentStopPieCharts.Add(date, tce);
            pnlPieChartScroll.Controls.Add(tce);
        }

        /// <summary>グラフ帯設定ボタンクリック</summary>
        private void btnBandEdit_Click(object sender, EventArgs e)
        {
            // ApplyAction redraws the graph while the band dialog is open, and the graph is
            // redrawn again after it closes.
            new TimeChartBandForm() { ApplyAction = () => DrawGraph(true) }.ShowDialogAndDispose(Program.MainForm).IfNotOkThenCancel();
            DrawGraph(true);
        }

        /// <summary>リソースの解放</summary>
        protected override void Dispose(bool disposing)
        {
            // Designer components are released only on an explicit dispose, not from a finalizer.
            if (disposing && (components != null)) components.Dispose();
            base.Dispose(disposing);
        }
    }
}
