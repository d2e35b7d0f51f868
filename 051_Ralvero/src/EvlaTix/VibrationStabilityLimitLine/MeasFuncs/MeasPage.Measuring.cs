/*
 * Polls a data-logging sequence on each timer tick and redraws the live acceleration and hammer
 * signals. Once a hit is complete, it either rejects a double hit or calculates the hit and plots
 * phase, compliance and coherence against frequency. The page stores no measurement data of its
 * own: counts, flags and results are read from the DataLoggingSeq reached through the MeasSeq
 * given to the constructor. Load sets up the four charts. The buttons redo the current hit, reset
 * everything, or save and then either navigate on or clear the charts.
 */
using System.Collections.Generic;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;

using Ralvero.Common;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib.Controls;

using Steema.TeeChart;
using Steema.TeeChart.Drawing;
using Steema.TeeChart.Styles;

using ViewerPlugin = EvlaTix.VibrationStabilityLimitLine.ViewerPlugin;

namespace EvlaTix.VibrationStabilityLimitLine.MeasFuncs
{
    public partial class MeasPage : EvlaTix.KMLib.Controls.KmNavigationPage
    {
        private System.ComponentModel.IContainer components;
        private System.Windows.Forms.Label lblMessage;
        private System.Windows.Forms.Timer timer;
        private System.Windows.Forms.Panel panel1;
        private LinerPanel linerPanel1;
        private System.Windows.Forms.Panel panel2;
        private System.Windows.Forms.Label label1;
        private LinerPanel linerPanel2;
        private KmButton btnAllReset;
        private System.Windows.Forms.Panel panel5;
        private KmButton btnReMeas;
        private System.Windows.Forms.Panel panel4;
        private KmButton btnSave;
        private System.Windows.Forms.Panel panel3;
        private System.Windows.Forms.Panel panel6;
        private System.Windows.Forms.TableLayoutPanel tableLayoutPanel1;
        private System.Windows.Forms.Panel panel9;
        private System.Windows.Forms.Panel panel8;
        private System.Windows.Forms.Panel panel7;
        private LinerPanel linerPanel3;
        private System.Windows.Forms.Panel panel11;
        private TChartEx gCoherence;
        private Caption caption4;
        private System.Windows.Forms.Panel panel10;
        private TChartEx gCompliance;
        private Caption caption3;
        private TChartEx gTopology;
        private Caption caption2;
        private TChartEx gRealTimeData;
        private Caption caption1;

        /// <summary>
        /// Fills the captions, button texts and label from resource entries 19 to 26, then keeps
        /// the sequence that every later read of DataLoggingSeq goes through.
        /// </summary>
        public MeasPage(Seq.MeasSeq measSeq)
        {
            InitializeComponent();

            caption4.Text = ResStr(19);
            caption3.Text = ResStr(20);
            caption2.Text = ResStr(21);
            caption1.Text = ResStr(22);

            btnAllReset.Text = ResStr(23);
            btnReMeas.Text = ResStr(24);
            btnSave.Text = ResStr(25);

            label1.Text = ResStr(26);

            pnlMain.BackColor = EvlaTix.KMLib.Controls.Gui.BackColor;

            MeasSeq = measSeq;
        }

        Seq.MeasSeq MeasSeq { get; }

        /// <summary>
        /// Set when a double-hit warning is shown and cleared in ResetMeas; while it is true,
        /// timer_Tick skips both the double-hit check and the calculation for the completed hit.
        /// </summary>
        public bool DoubleHitMsgShown { get; set; }

        public override bool IsLargeArea => true;

        public override bool CanUseNextButton => false;

        Seq.DataLoggingSeq DataLoggingSeq => MeasSeq.DataLoggingSeq;

        /// <summary>
        /// A new list is built on each access, so changing the returned list never changes the
        /// page's charts; Load and GraphClear both walk it.
        /// </summary>
        List<TChartEx> GraphCtrls => new(){ gCoherence, gCompliance, gRealTimeData, gTopology };

        void Draw()
        {
            lblMessage.Text = ResStr(1).FormatStr(5, DataLoggingSeq.CurrentMeasNum, 5);
            // Save and re-measure stay disabled until the sequence reports the current hit as
            // calculated, so neither can act on an unfinished hit.
            btnSave.Enabled = DataLoggingSeq.HittingDataCalculated;
            btnReMeas.Enabled = DataLoggingSeq.HittingDataCalculated;

            DrawRealTimeGraph();
        }

        void DrawRealTimeGraph()
        {
            var accData = DataLoggingSeq.GetAdValue(1);
            var hammerData = DataLoggingSeq.GetAdValue(2);

            // All series are dropped and rebuilt on every call rather than updated in place.
            gRealTimeData.Series.Clear();

            // One x list is built from the acceleration sample count and shared by both series,
            // dividing each index by 16000: sample 8000 plots at 0.5 and sample 64000 at 4, the
            // right edge fixed in GraphInit.
            var x = Enumerable.Range(0, accData.Count).Select(x => x / 16000d).ToList();

            var accSeries = gRealTimeData.AddLineSeries(x, accData, Color.CornflowerBlue);
            accSeries.ShowInLegend = true;
            accSeries.Title = ResStr(2);

            var hammerSeries = gRealTimeData.AddLineSeries(x, hammerData, Color.IndianRed);
            // The hammer signal uses the secondary axis, which GraphInit makes visible and titles
            // only for this chart.
            hammerSeries.CustomVertAxis = gRealTimeData.Y2Axis;
            hammerSeries.ShowInLegend = true;
            hammerSeries.Title = ResStr(3);

            gRealTimeData.Refresh();
        }

        void GraphInit(TChartEx graph)
        {
            graph.Series.Clear();
            graph.AddDummySeries();

            graph.Zoom.SetParam();

            graph.Panning.Allow = ScrollModes.Both;

            graph.XAxis.Automatic = true;
            graph.YAxis.Automatic = true;

            graph.XAxis.Title.Text = GetXAxisName(graph);
            graph.YAxis.Title.Text = GetYAxisName(graph);

            // Automatic x scaling set above is overridden in both branches. The real-time chart
            // gets a fixed 0 to 4 range, a second y axis and a legend; the frequency charts get
            // the range limits from DataLoggingSeq.FreqRange.
            if (graph == gRealTimeData)
            {
                graph.Y2Axis.Visible = true;
                graph.Y2Axis.Automatic = true;
                graph.Y2Axis.Title.Text = ResStr(4);

                graph.XAxis.Automatic = false;
                graph.XAxis.Minimum = 0d;
                graph.XAxis.Maximum = 4d;

                graph.Legend.Visible = true;
                graph.Legend.Alignment = LegendAlignments.Top;
                graph.Legend.Transparency = 20;
                graph.Legend.Shadow.Width = 0;
                graph.Legend.Shadow.Height = 0;
                graph.Legend.Font.Size = 9;
            }
            else
            {
                graph.Y2Axis.Visible = false;

                graph.XAxis.Automatic = false;
                graph.XAxis.Minimum = EvlaTix.VibrationStabilityLimitLine.Seq.DataLoggingSeq.FreqRange.Min;
                graph.XAxis.Maximum = EvlaTix.VibrationStabilityLimitLine.Seq.DataLoggingSeq.FreqRange.Max;

                graph.Panel.MarginRight = 30;
            }

            graph.Refresh();
        }

        string GetXAxisName(TChartEx graph)
        {
            // All three frequency charts share one x title, and any other chart gets the real-time
            // title.
            if (graph.EqualsAny(gTopology, gCompliance, gCoherence))
            {
                return ResStr(5);
            }
            else
            {
                return ResStr(6);
            }
        }

        string GetYAxisName(TChartEx graph)
        {
            if (graph == gTopology)
            {
                return ResStr(7);
            }
            else if (graph == gCoherence)
            {
                return ResStr(8);
            }
            else if (graph == gCompliance)
            {
                return ResStr(9);
            }
            else
            {
                return ResStr(10);
            }
        }


        void timer_Tick(object sender, System.EventArgs e)
        {
            Draw();

            // Nothing beyond redrawing happens until the sequence reports the hit as complete. The
            // HittingDataCalculated guard keeps the result from being calculated again on later
            // ticks.
            if (DataLoggingSeq.HittingDataComp)
            {
                if (DataLoggingSeq.HittingDataCalculated.Not() && DoubleHitMsgShown.Not())
                {
                    if (DataLoggingSeq.DoubleHitCheck())
                    {
                        // The flag is set before the modal box opens because timer ticks can still
                        // arrive while it is shown; without the flag, each of them could open
                        // another warning.
                        DoubleHitMsgShown = true;
                        MsgBox.Show
                        (
                            text: ResStr(11),
                            caption: ResStr(12),
                            buttons: MsgBoxButtons.Ok,
                            icon: MessageBoxIcon.Hand
                        );
                        // The reset clears the flag again, so the next completed hit is checked
                        // anew; returning skips calculation for the rejected hit.
                        ResetMeas();
                        return;
                    }
                    else
                    {
                        // Calculation must come first because DrawResultGraph reads
                        // CurrentMeasResult, which it fills.
                        DataLoggingSeq.CalcHittingData();
                        DrawResultGraph();
                    }
                }
            }
        }

        void DrawResultGraph()
        {
            var result = DataLoggingSeq.CurrentMeasResult;

            var freq = result.Frequency;

            // All three result charts use the same frequency array as x values.
            MeasGraphFunc.DrawTopologyGraph(gTopology, freq, result.Phase);
            MeasGraphFunc.DrawComplianceGraph(gCompliance, freq, result.Amp);
            MeasGraphFunc.DrawCoherenceGraph(gCoherence, freq, result.Coherence);
        }

        void GraphClear()
        {
            // Only series are removed; the axis ranges, titles and legend set in GraphInit stay in
            // place.
            GraphCtrls.ForEach(x => x.Series.Clear());
        }

        void MeasPage_Load(object sender, System.EventArgs e)
        {
            foreach (var graph in GraphCtrls)
            {
                GraphInit(graph);
            }
        }

        void btnReMeas_Click(object sender, System.EventArgs e)
        {
            //再測定：[A–]番目の測定をやり直します。よろしいですか？A－：文字列で  ファイル連番
            if (MsgBox.Show
            (
                text: ResStr(13).FormatStr(DataLoggingSeq.CurrentMeasNum),
                caption: ResStr(14),
                buttons: MsgBoxButtons.OkCancel
            ).IsNotOk())
            {
                return;
            }
            ResetMeas();
        }

        void ResetMeas()
        {
            // Shared by the re-measure button and the double-hit path in timer_Tick. It clears the
            // current hit in the sequence, re-enables the double-hit check and empties the charts.
            DataLoggingSeq.ResetCurrentMeas();
            DoubleHitMsgShown = false;
            GraphClear();
        }

        void btnSave_Click(object sender, System.EventArgs e)
        {
            //保存：[A–]番目の結果を保存し、次の測定を行います。よろしいですか？A－：文字列で  ファイル連番
            if (MsgBox.Show
            (
                text: ResStr(15).FormatStr(DataLoggingSeq.CurrentMeasNum),
                caption: ResStr(16),
                buttons: MsgBoxButtons.OkCancel
            ).IsNotOk())
            {
                return;
            }

            // When SaveAndNextMeas returns true, the page navigates on; otherwise it stays and
            // clears the charts for the next hit.
            if (DataLoggingSeq.SaveAndNextMeas())
            {
                GoForward();
            }
            else
            {
                GraphClear();
            }
        }


        public override void GoForward()
        {
            // The next page is chosen by MeasSeq from this page's runtime type.
            var nextPage = MeasSeq.GetNextPage(this.GetType());
            NavigationFrame.Navigate(nextPage);
        }

        void btnAllReset_Click(object sender, System.EventArgs e)
        {
            //全体リセット
            if (MsgBox.Show
            (
                text: ResStr(17),
                caption: ResStr(18),
                buttons: MsgBoxButtons.OkCancel
            ).IsNotOk())
            {
                return;
            }

            // The whole sequence is reset after confirmation and the charts are emptied, while the
            // page stays where it is.
            DataLoggingSeq.AllReset();
            GraphClear();
        }

        public void NavigateFunc(bool isBack)
        {
            // Navigation direction is passed straight to the sequence, which decides what to do
            // with it.
            DataLoggingSeq.NavigateFunc(isBack);
        }

        /// <summary>
        /// Looks up numbered strings stored under this class's name, so each number above refers to
        /// an entry for MeasPage.
        /// </summary>
        static string ResStr(int no) => ViewerPlugin.ResStr.Get(nameof(MeasPage), no);

        #region 破棄

        /// <summary>
        /// 使用されているリソースに後処理を実行します。
        /// </summary>
        /// <param name="disposing">マネージ リソースを破棄する場合は true、破棄しない場合は false です。</param>
        protected override void Dispose(bool disposing)
        {
            // components stays null when the designer created nothing that needs disposing, hence
            // the check before disposing it.
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        #endregion
    }
}
