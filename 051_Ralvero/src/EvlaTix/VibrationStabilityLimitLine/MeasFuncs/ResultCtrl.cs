/*
 * Shows one measurement result as three charts against frequency, and offers two ways to save it:
 * one that ends the measurement and one that goes on to limit-line creation. It also offers an
 * xlsx export. On load, each chart is reset. The result is then either loaded from stored data
 * (when IsResultShow is set) or created from the logged measurements, and finally drawn. Both save
 * buttons confirm only when IsResultShow is false, then share SaveAndNext, which gets or creates
 * the stored id and hands it to the next step.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Controls;
using EvlaTix.ViewerPluginBase;
using static EvlaTix.ViewerPluginBase.Program;

namespace EvlaTix.VibrationStabilityLimitLine.MeasFuncs
{
    using MeasSeq       = EvlaTix.VibrationStabilityLimitLine.Seq.MeasSeq;

    /// <summary>
    /// ResultCtrl 클래스
    /// </summary>
    public partial class ResultCtrl : KMLib.Controls.KmNavigationPage
    {
        #region ==================== properties ====================
        
        // 다음 버튼 사용 가능 여부
        public override bool CanUseNextButton => false;

        // 넓은 영역 사용
        public override bool IsLargeArea => true;

        // 이전 버튼 사용 가능 여부
        public override bool CanUsePrevButton => MeasSeq.CurrentFirstStepCtrl !=  typeof(ResultCtrl);

        // 측정 관련 조작을 정리한 클래스
        private MeasSeq          MeasSeq       { get; set; }

        // 측정 결과 관련하여 다루는 클래스
        private Seq.MeasResultSeq MeasResultSeq { get; set; }

        #endregion

        #region ==================== constructor ====================

        /// <summary>
        /// 생성자
        /// </summary>
        /// <param name="measSeq">측정 관련 조작을 정리한 클래스</param>
        public ResultCtrl(MeasSeq measSeq)
        {
            // Must run first, because it creates the captions and buttons whose texts are replaced
            // just below.
            InitializeComponent();

            // 캡션 문자열
            caption2.Text      = ResStr(     23); // ||Phase||             
            caption3.Text      = ResStr(     22); // ||Compliance||        
            caption4.Text      = ResStr(     21); // ||Coherence||         
            // These resource strings overwrite the placeholder texts set in the designer.
            btnResultExport.Text = ResStr(     24); // Export   

            // 배경색 설정
            pnlMain.BackColor = KMLib.Controls.Gui.BackColor;
            
            MeasSeq       = measSeq;
            // Must come after MeasSeq is assigned, since the result helper is built from its
            // logged result list.
            MeasResultSeq = new Seq.MeasResultSeq(MeasSeq.DataLoggingSeq.MeasResultList);
        }

        #endregion

        #region ==================== methods ====================

        /// <summary>
        /// グラフコントロールの一覧を取得します
        /// </summary>
        private List<TChartEx> GraphCtrls
        {
            // A new list is built on each read, so the load loop resets the charts in this order:
            // coherence, compliance, phase.
            get { return new List<TChartEx> { gCoherence, gCompliance, gTopology }; }
        }

        /// <summary>
        /// Y軸の名前を取得します
        /// </summary>
        /// <param name="graph">グラフ</param>
        /// <returns>Y軸の名前</returns>
        private string GetYAxisName(TChartEx graph)
        {
            if (graph == gTopology)   return ResStr(1);
            if (graph == gCoherence)  return ResStr(2);
            // Any chart other than the two above falls through to this name.
            return ResStr(3);  // gCompliance
        }

        /// <summary>
        /// グラフを初期化します
        /// </summary>
        /// <param name="graph">グラフ</param>
        private void GraphInit(TChartEx graph)
        {
            graph.Series.Clear();
            graph.AddDummySeries();

            graph.Zoom.SetParam();

            // パン操作なし
            graph.Panning.Allow = Steema.TeeChart.ScrollModes.None;

            // Both axes are switched to automatic before the titles are set; X is switched back to
            // manual further down, while Y stays automatic.
            graph.XAxis.Automatic = true;
            graph.YAxis.Automatic = true;

            // x軸
            graph.XAxis.Title.Text = ResStr(4); // Frequency

            // y軸
            graph.YAxis.Title.Text = GetYAxisName(graph);

            // ２軸はなし
            graph.Y2Axis.Visible = false;

            graph.XAxis.Automatic = false;
            // The X range comes from the shared frequency range rather than from the data, so all
            // three charts line up on the same span.
            graph.XAxis.Minimum   = Seq.DataLoggingSeq.FreqRange.Min;
            graph.XAxis.Maximum   = Seq.DataLoggingSeq.FreqRange.Max;

            // グラフの右端が見切れるのを抑止する
            graph.Panel.MarginRight = 30;

            graph.Zoom.SetParam();
            // The designer style allows horizontal panning, so it is turned off again after the
            // zoom parameters are reapplied to the new axis setup.
            graph.Panning.Allow = Steema.TeeChart.ScrollModes.None;
            graph.Refresh();
        }

        /// <summary>
        /// 画面全体の描画を行います
        /// </summary>
        protected override void DrawInner()
        {
            // The message resource is a format string filled with the number 5.
            lblMessage.Text          = ResStr( 5).FormatStr(5);

            // Both button labels depend on IsResultShow, so the same control reads differently
            // when opened to view a stored result.
            btnSaveAndEnd.Text   = MeasSeq.IsResultShow ? ResStr(6) : ResStr(7);
            btnSaveAndLimitLine.Text = MeasSeq.IsResultShow ? ResStr(8) : ResStr(9);
        }
        
        // 測定日時がかぶっています。そのまま続行しますか?
        private string DuplicateMsg => ResStr(10);

        /// <summary>
        /// バイブレーション終了ボタンクリックしたとき
        /// </summary>
        /// <param name="sender">sender 情報を含むオブジェクト</param>
        /// <param name="e">e 情報を含むオブジェクト</param>
        private void btnSaveAndEnd_Click(object sender, EventArgs e)
        {
            // The duplicate check runs in every case, but its result is only used for the
            // confirmation shown when IsResultShow is false.
            var isOverlapMeasDate = MeasSeq.CheckMeasDataDuplicate();

            // 測定画面から来た場合
            if (MeasSeq.IsResultShow.Not())
            {
                // 保存画面から遷移してきている場合、確認メッセージを出さない
                MsgBoxButtons ret;

                // A duplicate date gets a warning, otherwise a plain confirmation; anything but OK
                // returns before any save.
                if (isOverlapMeasDate)
                    // 測定日時がかぶっています。そのまま続行しますか?
                    ret = MsgBox.Show(DuplicateMsg, ResStr(11));
                else
                    ret = MsgBox.Show(ResStr(12), ResStr(13));

                // ×ボタンを押下された場合、処理終了
                if (ret.IsNotOk())
                    return;
            }

            // 保存処理と保存したデータのIDを返す
            SaveAndNext(x => MeasSeq.EndMeas());
        }

        /// <summary>
        /// バイブレーションを継続してリミットライン作成ボタンクリックしたとき
        /// </summary>
        /// <param name="sender">sender 情報を含むオブジェクト</param>
        /// <param name="e">e 情報を含むオブジェクト</param>
        private void btnSaveAndLimitLine_Click(object sender, EventArgs e)
        {
            var isOverlapMeasDate = MeasSeq.CheckMeasDataDuplicate();

            // 測定画面から来た場合
            if (MeasSeq.IsResultShow.Not())
            {
                MsgBoxButtons ret;

                // Same flow as the end button, but with its own message resources (14 to 16).
                if (isOverlapMeasDate)
                    // 測定日時がかぶっています。そのまま続行しますか?
                    ret = MsgBox.Show(DuplicateMsg, ResStr(14));
                else
                    ret = MsgBox.Show(ResStr(15), ResStr(16));

                // ×ボタンを押下された場合、処理終了
                if (ret.IsNotOk())
                    return;
            }

            // 保存処理と保存したデータのIDを返す
            SaveAndNext(x => MeasSeq.ToLimitLine(x, MeasSeq.TargetMc.McId, MeasSeq.IsResultShow));
        }

        /// <summary>
        /// Produces an id for the result and passes it to nextFunc: the existing id when viewing a
        /// stored result, otherwise the id returned by a new save.
        /// </summary>
        private void SaveAndNext(Action<string> nextFunc)
        {
            var dbData = MeasResultSeq.GetDataBaseResult();
            var dbId   = "";

            // 履歴から閲覧する時
            if (MeasSeq.IsResultShow)
            {
                // Viewing a stored result reuses its id, so nothing is written again.
                dbId = MeasSeq.ResultData.Id;
            }
            // 全く新しくデータ保存する
            else
            {
                // dbId is set inside the lambda; if the action never runs, nextFunc receives the
                // empty string set above.
                Skin.Progress(ResStr(17), () => dbId = MeasSeq.SaveMeasData(dbData));
            }

            // EndMeas ignores the id, while ToLimitLine gets it along with the target machine id
            // and the IsResultShow flag.
            nextFunc(dbId);
        }
        
        /// <summary>   
        /// [Excel]ボタンクリックしたとき
        /// </summary>
        /// <param name="sender">sender 情報を含むオブジェクト</param>
        /// <param name="e">e 情報を含むオブジェクト</param>
        private void btnResultExport_Click(object sender, EventArgs e)
        {
            // Any failure in naming, the dialog or the export is shown in an error box instead of
            // leaving the handler.
            try
            {
                // 出力ファイルパス
                var outFile = new FileInfo( ResStr(18).FormatStr( Viewer.DocPath,
                                                                  DateTime.Now.ToYYMMDD_HHMMSS(withoutSeparator: true)));

                // 「名前を付けて保存する」ダイアログを開く
                var file = outFile.SelectWriteFileAndOpen(this, "xlsx");

                // nullの場合
                if (file == null) return;

                // The charts are passed in the order phase, compliance, coherence, so the export
                // can read what is on screen.
                Skin.Progress(ResStr(19), () => MeasResultSeq.ExportResult(
                                                                file,
                                                                gTopology,
                                                                gCompliance,
                                                                gCoherence));

                // The toast only appears when the export returns without throwing.
                Toast.Show(ResStr(20));
            }
            catch (Exception ex)
            {
                ViewerPluginBase.Program.ShowErrMsgBox(ex);
            }
        }

        /// <summary>
        /// 画面が読み込まれたとき
        /// </summary>
        /// <param name="sender">sender 情報を含むオブジェクト</param>
        /// <param name="e">e 情報を含むオブジェクト</param>
        private void ResultCtrl_Load(object sender, EventArgs e)
        {
            // Charts are reset before the result is loaded or created, so drawing starts from
            // cleared series.
            foreach(var graph in GraphCtrls)
                GraphInit(graph);

            // When IsResultShow is set, the stored data is loaded; otherwise a fresh result is
            // computed from the logged data.
            if (MeasSeq.IsResultShow)
            {
                MeasResultSeq.SetResultFromDbData(MeasSeq.ResultData);
            }
            else
            {
                MeasResultSeq.CreateResult();
            }

            // The charts are filled before the rest of the screen is drawn.
            DrawGraph();

            // 画面全体を描画を行います
            Draw();
        }

        /// <summary>
        /// グラフを描画します
        /// </summary>
        private void DrawGraph()
        {
            var freq = MeasResultSeq.Freq;

            // The same frequency values form the X data of all three charts, each converted to a
            // new list of doubles.
            MeasGraphFunc.DrawTopologyGraph(gTopology      , freq.ToDbls().ToList(), MeasResultSeq.Phase       .ToDbls().ToList());
            MeasGraphFunc.DrawComplianceGraph(gCompliance  , freq.ToDbls().ToList(), MeasResultSeq.Amp         .ToDbls().ToList());
            MeasGraphFunc.DrawCoherenceGraph(gCoherence    , freq.ToDbls().ToList(), MeasResultSeq.Coherence   .ToDbls().ToList());
        }

        /// <summary>
        /// リソース文字列を取得します
        /// </summary>
        /// <param name="no">番号</param>
        /// <returns>リソース文字列</returns>
        private static string ResStr(int no)
        {
            // Strings are looked up by this control's section name and the given number.
            return ViewerPlugin.ResStr.Get("ResultCtrl", no);
        }

        #endregion
    }
}
