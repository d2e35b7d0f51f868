/*
 * Hosts the stability limit-line screen: it loads one vibration measurement, plots its compliance
 * curve, lets the user edit calculation parameters, computes a limit line and lists cutting
 * conditions to compare against it. StateChangeAction is the entry point; it clears the form,
 * loads the data through LimitLineSeq inside a progress dialog, then draws the compliance graph,
 * the conditions table and the info text. The numeric boxes are bound to LimitLineSeq.CalcParam
 * through the Flow property and the editor's ConfigToCtl/CtlToConfig events. The calculate button
 * fills LimitLineSeq.GraphData and sets its LimitLineCalculated flag; both the red condition line
 * and the Excel export need that flag.
 */
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using Steema.TeeChart.Tools;
using Ralvero.Common;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Controls;
using EvlaTix.KMLib.Forms;
using EvlaTix.VibrationStabilityLimitLine.Seq;
using EvlaTix.VibrationStabilityLimitLine.MeasFuncs;
using EvlaTix.VibrationStabilityLimitLine.LimitLines;
using EvlaTix.ViewerPluginBase;
using GalleVio.AzureDb;
using GalleVio.SqlServerModel;
using Steema.TeeChart;
using Steema.TeeChart.Styles;

namespace EvlaTix.VibrationStabilityLimitLine.Forms
{
    /// <summary>
    /// LimitLine
    /// </summary>
    public partial class LimitLineForm : MdiChildFormBase, IStabilityForm
    {
        /// <summary>
        /// Container for designer components; it is released in Dispose only when disposing is
        /// true.
        /// </summary>
        private System.ComponentModel.IContainer components;
        private LinerPanel linerPanel1;
        private KmButton btnCancel;
        private Panel panel1;
        private MarkdownView mvMeasInfo;
        private LinerPanel linerPanel2;
        private PrimaryButton btnCalcGraphData;
        private Panel pnlCalcParam;
        private Caption caption2;
        private Editor editor;
        private KmSplitter kmSplitter1;
        private Panel panel2;
        private Panel panel3;
        private TableLayoutPanel tableLayoutPanel1;
        private Panel panel5;
        private Panel panel4;
        private KmDataGridView dgv;
        private Panel panel6;
        private LinerPanel linerPanel11;
        private LinerPanel linerPanel12;
        private Label label10;
        private NumericBox numCompRangeMin;
        private Label label9;
        private NumericBox numCompRangeMax;
        private Panel panel8;
        private LinerPanel linerPanel3;
        private NumericBox numCutEndAngle;
        private LinerPanel linerPanel4;
        private Label label1;
        private Panel panel7;
        private LinerPanel linerPanel13;
        private NumericBox numCutStartAngle;
        private LinerPanel linerPanel14;
        private Label label12;
        private Panel panel10;
        private LinerPanel linerPanel7;
        private NumericBox numMaxTimes;
        private LinerPanel linerPanel8;
        private Label label3;
        private Panel panel9;
        private LinerPanel linerPanel5;
        private NumericBox numCutterCount;
        private LinerPanel linerPanel6;
        private Label label2;
        private Panel panel15;
        private Panel panel14;
        private Panel panel11;
        private Panel panel13;
        private Panel panel12;
        private Panel panel20;
        private LinerPanel linerPanel17;
        private NumericBox numKr;
        private Panel panel21;
        private LinerPanel linerPanel18;
        private Label label6;
        private Panel panel18;
        private LinerPanel linerPanel15;
        private NumericBox numSpCutForce;
        private Panel panel19;
        private LinerPanel linerPanel16;
        private Label label5;
        private Panel panel16;
        private LinerPanel linerPanel9;
        private NumericBox numMinDivisions;
        private Panel panel17;
        private LinerPanel linerPanel10;
        private Label label4;
        private KmButton btnSelectSpCutForce;
        private TChartEx gLimitLine;
        private TChartEx gCompliance;
        private Panel panel;
        private LinerPanel linerPanel19;
        private KmButton btnCalcResultExport;
        private Points points1;
        private Caption caption1;
        private DataGridViewTextBoxColumn clmProcessName;
        private DataGridViewTextBoxColumn clmPartsNum;
        private DataGridViewTextBoxColumn clmPartsName;
        private DataGridViewTextBoxColumn clmMainPrgName;
        private DataGridViewTextBoxColumn clmS_Rpm;
        private DataGridViewTextBoxColumn clmS_mMin;
        private DataGridViewTextBoxColumn clmRpm_Meas;
        private DataGridViewTextBoxColumn clmF_min;
        private DataGridViewTextBoxColumn clmF_rev;
        private DataGridViewTextBoxColumn clmMeasFeedMin;
        private DataGridViewTextBoxColumn clmMeasFeedRev;
        private ColorLine colorLine1;

        /// <summary>
        /// メインシーケンス
        /// </summary>
        public MainSeq Seq { get; set; }
        /// <summary>
        /// The cutting condition bound to the selected grid row, or null when no row is selected;
        /// FormInit resets it and DrawConditionRpmLine draws nothing while it is null.
        /// </summary>
        private LatestCuttingCondition2 SelectedLatestCondition { get; set; }

        /// <summary>
        /// Created once with the form and kept for its lifetime; it holds the measurement data,
        /// CalcParam, the calculated graph data and the calculated flag that the methods below
        /// share.
        /// </summary>
        internal LimitLineSeq LimitLineSeq { get; set; } = new LimitLineSeq();

        /// <summary>
        /// LimitLine 表示フォーム
        /// </summary>
        public LimitLineForm(MainSeq seq)
        {
            // Must run before Gui.Init and the resource assignments below, which all touch the
            // designer controls.
            InitializeComponent();

            // イニシャライズ
            Gui.Init(this);
            this.ChangeFont();
            this.RefreshTabIndex();

            // リソース系
            btnCancel.Text = ResStr(13); //キャンセル
            btnCalcGraphData.Text = ResStr(14); //計算
            label6.Text = ResStr(15); //接線方向切削抵抗に対する半径方向の比
            btnSelectSpCutForce.Text = ResStr(16); //選択
            label5.Text = ResStr(17); //比切削抵抗[MPa]
            label4.Text = ResStr(18); //最小分割数
            label3.Text = ResStr(19); //最大次数
            label2.Text = ResStr(20); //刃数
            label1.Text = ResStr(21); //切削終了角度[rad]
            label12.Text = ResStr(22); //切削開始角度[rad]
            label10.Text = ResStr(23); //コンプライアンス解析範囲[Hz]
            caption2.Text = ResStr(24); //条件

            clmProcessName.HeaderText = ResStr(25); //工程名
            clmPartsNum.HeaderText = ResStr(26); //品番
            clmPartsName.HeaderText = ResStr(27); //品名
            clmMainPrgName.HeaderText = ResStr(28); //メインプログラム
            clmRpm_Meas.HeaderText = ResStr(29); //回転数（計測時）
            clmMeasFeedMin.HeaderText = ResStr(30); //送り速度mm/minまたはmm/rev（計測値）
            clmMeasFeedRev.HeaderText = ResStr(31); //ｍｍ／rev？（計測値）

            caption1.Text = ResStr(32); //リミットライン
            points1.Marks.Font.Name = ResString.FontName;

            btnCalcResultExport.Text = ResStr(33); //診断結果(Excel)出力

            this.Text = ResStr(34); //加工条件選択

            // The sequence is stored on both the form and LimitLineSeq; the cancel and error paths
            // use LimitLineSeq.MainSeq to return to the data list.
            this.Seq = seq;
            LimitLineSeq.MainSeq = seq;

            mvMeasInfo.ForeColor = Gui.TextColor;
        }

        /// <summary>
        /// Shortcut to the parameter object held by LimitLineSeq, which is the object Flow binds
        /// the numeric boxes to.
        /// </summary>
        internal CalcParam CalcParam => LimitLineSeq.CalcParam;

        #region グラフ描画

        /// <summary>
        /// Builds a new list on each access; it is used to apply the same initialisation or reset
        /// to both charts.
        /// </summary>
        private List<TChartEx> GraphList => new List<TChartEx> { gCompliance, gLimitLine };

        /// <summary>
        /// グラフ初期化
        /// </summary>
        private void GraphInit(TChartEx graph)
        {
            // 初期化
            graph.Series.Clear();
            // A dummy series is added right after clearing, before axes and zoom are configured.
            graph.AddDummySeries();

            graph.Zoom.SetParam(); // ズーム 後のscroll処理が必要

            graph.Panning.Allow = ScrollModes.Both; // 後のscroll処理が必要

            // 軸関連
            graph.XAxis.Automatic = true;
            graph.YAxis.Automatic = true;
            graph.XAxis.Title.Text = GetXAxisName(graph);
            graph.YAxis.Title.Text = GetYAxisName(graph);
            graph.Y2Axis.Visible = false;

            // The X axis is switched back to manual and fixed to the data-logging frequency range
            // for both charts; DrawLimitLineGraph later overrides the limit-line chart to an rpm
            // range.
            graph.XAxis.Automatic = false;
            graph.XAxis.Minimum = DataLoggingSeq.FreqRange.Min;
            graph.XAxis.Maximum = DataLoggingSeq.FreqRange.Max;
            graph.Panel.MarginRight = 30;

            graph.Zoom.SetParam(); // ズーム 後のscroll処理が必要

            graph.Panning.Allow = ScrollModes.Both;

            graph.Refresh();
        }

        /// <summary>
        /// Only gCompliance gets the frequency and vibration titles; any other chart gets the rpm
        /// and feed titles.
        /// </summary>
        private string GetXAxisName(TChartEx graph) => graph == gCompliance
            ? ResStr(1) //周波数（Hz）
            : ResStr(2); //回転速度（rpm）
        private string GetYAxisName(TChartEx graph) => graph == gCompliance
            ? ResStr(3) //正規化振動値
            : ResStr(4); //送り速度（mm/min）
        #endregion

        private void DrawComplianceGraph()
        {
            // Relies on StateChangeAction having loaded MeasData; frequency and amplitude arrays
            // are converted to double lists for plotting.
            VibrationAnalysisMeasData data = LimitLineSeq.MeasData;
            gCompliance.DrawComplianceGraph(data.Freq.ToDbls().ToList(), data.Amp.ToDbls().ToList());

            // The band is redrawn after the curve so it matches the current compliance range.
            DrawComplianceRangeBand();
        }
        /// <summary>
        /// コンプライアンスの範囲のバンドを描画
        /// </summary>
        private void DrawComplianceRangeBand()
        {
            // Clearing all tools first keeps exactly one band on the chart, since this runs again
            // on every ConfigToCtl.
            gCompliance.Tools.Clear();
            var highlightColor = Color.FromKnownColor(KnownColor.Highlight);
            ColorBand band = new ColorBand();
            band.Pen.Color = highlightColor;
            // Alpha 32 of 255 keeps the shaded range translucent, and DrawBehind keeps it under
            // the curve so the curve stays visible.
            band.Brush.Color = Color.FromArgb(32, highlightColor);
            // Dragging is disabled, so the band edges change only through the range numeric boxes.
            band.StartLine.AllowDrag = false;
            band.EndLine.AllowDrag = false;
            band.StartLine.Draw3D = false;
            band.EndLine.Draw3D = false;
            band.DrawBehind = true; 
            band.Active = true;
            // For example, ComplianceRangeMin 100 and ComplianceRangeMax 500 shade 100 to 500 Hz
            // on the X axis.
            band.Start = CalcParam.ComplianceRangeMin;
            band.End = CalcParam.ComplianceRangeMax;
            band.Axis = gCompliance.XAxis;
            gCompliance.Tools.Add(band);
        }

        /// <summary>
        /// Builds a fresh binding on every access, pairing each numeric box with a CalcParam
        /// property and a range property; ConfigToCtl and CtlToConfig therefore always work against
        /// the current CalcParam.
        /// </summary>
        private Ralvero.Common.UI.EditorFlow<CalcParam> Flow
        {
            get {
                var flow = new Ralvero.Common.UI.EditorFlow<CalcParam>(CalcParam);

                flow.Add(numCompRangeMin, x => x.ComplianceRangeMin, x => x.ComplianceHzRange);
                flow.Add(numCompRangeMax, x => x.ComplianceRangeMax, x => x.ComplianceHzRange);

                flow.Add(numCutStartAngle, x => x.CutStartAngle, x => x.RadRange);
                flow.Add(numCutEndAngle, x => x.CutEndAngle, x => x.RadRange);

                flow.Add(numCutterCount, x => x.CutterCount, x => x.IntRange);
                flow.Add(numMaxTimes, x => x.MaxTimes, x => x.IntRange);
                flow.Add(numMinDivisions, x => x.MinDivisions, x => x.IntRange);
               
                flow.Add(numSpCutForce, x => x.SpecificCutForce, x => x.SpCutForceRange);
                flow.Add(numKr, x => x.Kr, x => x.DoubleRange);

                return flow;
            }
        }

        private void Draw()
        {
            // The info box height is the preferred height of its text plus a fixed 100 pixels.
            mvMeasInfo.Text = LimitLineSeq.GetInfoMdText();
            //高さの調整
            int offset = 100;
            mvMeasInfo.Height = mvMeasInfo.Font.PreferredHeight(mvMeasInfo.Text) + offset;

            //高さを合わせる
            btnSelectSpCutForce.Height = numSpCutForce.Height;
        }

        /// <summary>
        /// 状態変更イベント
        /// </summary>
        public void StateChangeAction(StateChangeEventArgs args)
        {
            // Order matters: FormInit clears old graphs, rows and selection, then Init,
            // SetMeasResult and GetDbData load the new data, and only then are graphs, table and
            // info text drawn.
            try
            {
                FromMeasSeq = args.FromMeasSeq;
                // フォーム初期化
                FormInit();

                // データを取得する
                Skin.Progress(ResStr(5), //指定した計測データの表示をロード中…
                    () =>
                    {
                        // 下地データを作っておく
                        LimitLineSeq.Init();
                        LimitLineSeq.SetMeasResult(args.MeasDataId, args.DataMcId);//ここで計測データをロード

                        LimitLineSeq.GetDbData();
                    });

                // 描画処理
                DrawComplianceGraph();

                DrawCuttingCond();

                // As in btnSelectSpCutForce_Click, Update(false) is the call used after CalcParam
                // has been changed in code rather than through the controls.
                editor.Update(false);
                Draw();
            }
            catch (Exception e)
            {
                // On any failure the error is recorded, shown, and the form returns to the data
                // list with false rather than FromMeasSeq.
                Program.SetErr(e);
                MsgBox.Show(ResStr(6).FormatStr(e.Message), ResStr(7) //表示エラー//診断ツール
                    , icon: MessageBoxIcon.Error);

                LimitLineSeq.MainSeq.ShowDataList(false);
            }
        }

        /// <summary>
        /// Copied from the state-change arguments and passed back to ShowDataList on cancel.
        /// </summary>
        public bool FromMeasSeq { get; set; }

        /// <summary>
        /// Resets selection, series, zoom and table rows; DrawConditionRpmLine here only clears the
        /// limit-line tools, because the selection is already null.
        /// </summary>
        private void FormInit()
        {
            // 加工条件
            SelectedLatestCondition = null;

            // グラフの初期化
            GraphList.ForEach(x =>
            {
                x.Series.Clear();
                x.ResetZoom();
            });

            // 加工条件の表の初期化
            dgv.RowCount = 0;
            dgv.ClearSelection();
            DrawConditionRpmLine();
        }

        /// <summary>キャンセル</summary>
        private void btnCancel_Click(object sender, EventArgs e)
        {
            // Term runs before the data list is shown again.
            LimitLineSeq.Term();

            LimitLineSeq.MainSeq.ShowDataList(FromMeasSeq);
        }

        /// <summary>
        /// After CalcParam values are copied into the controls, the compliance band and info text
        /// are redrawn so they reflect the same values.
        /// </summary>
        private void editor_ConfigToCtl(object sender, EventArgs e)
        {
            Flow.ConfigToCtl();
            DrawComplianceRangeBand();
            Draw();
        }
        private void editor_CtlToConfig(object sender, EventArgs e)
        {
            // Copies the control values back into CalcParam through a fresh binding.
            Flow.CtlToConfig();
        }
        private void ctrl_change(object sender, EventArgs e)
        {
            // Shared change handler for the editable controls; every change runs editor.Update().
            editor.Update();
        }

        /// <summary>計算</summary>
        private void btnCalcGraphData_Click(object sender, EventArgs e)
        {
            // CalcGraphData uses the current CalcParam; the rpm line is redrawn afterwards because
            // DrawConditionRpmLine draws nothing until the limit line is calculated.
            LimitLineSeq.CalcGraphData();

            DrawLimitLineGraph();
            DrawConditionRpmLine();
        }

        /// <summary>
        /// リミットラインを描画
        /// </summary>
        private void DrawLimitLineGraph()
        {
            // Points with a negative limit value are dropped and the rest are sorted by rpm; for
            // example rpm {3000, 1000, 2000} with values {1.2, -0.5, 0.8} keeps (3000, 1.2) and
            // (2000, 0.8) and plots (2000, 0.8) then (3000, 1.2). The loop indexes AlimList by
            // RpmList's count.
            gLimitLine.Series.Clear();
            GraphData graphData = LimitLineSeq.GraphData;

            var rpmList = new List<double>();
            var alimList = new List<double>();
            for (int i = 0; i < graphData.RpmList.Count; i++)
            {
                // 負の値は描画しない
                if (graphData.AlimList[i] < 0) { continue; }
                rpmList.Add(graphData.RpmList[i]);
                alimList.Add(graphData.AlimList[i]);
            }
            // Zip pairs rpm (Item1) with limit value (Item2) so both stay aligned through the
            // sort.
            var sortedPoints = rpmList.Zip(alimList).OrderBy(x => x.Item1).ToList();

            Points series = gLimitLine.AddPointsSeries(
                sortedPoints.ToList(x => x.Item1),
                sortedPoints.ToList(x => x.Item2),
                Color.LightSkyBlue);
            // Small 3 by 3 markers without an outline.
            series.Pointer.Pen.Visible = false;
            series.Pointer.HorizSize = 3;
            series.Pointer.VertSize = 3;

            // Fixed axes of 0 to 6000 on X and 0 to 5 on Y; points outside that window are not in
            // view until the user zooms or pans.
            gLimitLine.XAxis.Automatic = false;
            gLimitLine.XAxis.Minimum = 0;
            gLimitLine.XAxis.Maximum = 6000;
            gLimitLine.YAxis.Automatic = false;
            gLimitLine.YAxis.Minimum = 0;
            gLimitLine.YAxis.Maximum = 5;
        }

        /// <summary>
        /// 比切削抵抗を選択
        /// </summary>
        private void btnSelectSpCutForce_Click(object sender, EventArgs e)
        {
            // Update() runs before the dialog opens; if the dialog does not return OK, CalcParam
            // is left unchanged.
            editor.Update();
            var form = new SelectSpCutForceForm(Seq);
            if (form.ShowDialogAndDispose().IsNotOk())
            {
                return;
            }
            // The Kc value calculated in the dialog replaces the specific cutting force, then
            // Update(false) follows this direct write to CalcParam.
            CalcParam.SpecificCutForce = form.CalculatedKc;

            editor.Update(false);
        }

        /// <summary>診断結果(Excel)出力</summary>
        private void btnCalcResultExport_Click(object sender, EventArgs e)
        {
            // ファイルを出力する前の確認
            if (LimitLineSeq.LimitLineCalculated.Not())
            {
                MsgBox.Show(ResStr(8), ResStr(9)); //計算を行いリミットラインを描いてください//計算されていません
                return;
            }

            // ファイルの選択
            var initFile = new System.IO.FileInfo(
                ResStr(10).FormatStr(Program.Viewer.DocPath, DateTime.Now.ToYYMMDD_HHMMSS(true))); //{0}//診断結果{1}
            var selFile = initFile.SelectWriteFileAndOpen(this, "xlsx");

            if (selFile == null) { return; }

            Skin.Progress(ResStr(11), //エクセル出力中…
                () =>
                {
                    // Both charts are handed to the export alongside the sequence's own data.
                    LimitLineSeq.ExportToExcel(selFile, gLimitLine, gCompliance);
                });

            Toast.Show(ResStr(12)); //出力が完了しました
        }

        /// <summary>
        /// フォーム読込時
        /// </summary>
        private void LimitLineForm_Load(object sender, EventArgs e)
        {
            // Both charts are initialised once on load; StateChangeAction later only clears their
            // series and zoom.
            GraphList.ForEach(GraphInit);

            // 書式変更
            ValueColumnList.ForEach(x =>
            {
                // Up to three decimals, with trailing zeros dropped: 1234.5678 shows as 1234.568
                // and 2.5 as 2.5.
                x.DefaultCellStyle.Format = "0.###";
            });
        }

        /// <summary>
        /// 加工条件を表に描画
        /// </summary>
        private void DrawCuttingCond()
        {
            // Row count is set first so every cell can be written by index.
            List<LatestCuttingCondition2> condList = LimitLineSeq.CuttingConditions;

            dgv.RowCount = condList.Count; // 行数を変更
            for (int i = 0; i < condList.Count; i++)
            {
                LatestCuttingCondition2 cond = condList[i];
                dgv[clmProcessName, i].Value = cond.ProcessName;
                dgv[clmPartsNum, i].Value = cond.WorkPartsNo;
                dgv[clmPartsName, i].Value = cond.WorkPartsName;
                dgv[clmMainPrgName, i].Value = cond.MainPrgName;
                // Spindle speed is the larger of tool-axis and work-axis speed with null taken as
                // 0; tool null and work 1500 gives 1500.
                dgv[clmS_Rpm, i].Value = Math.Max(
                    cond.ToolAxisRev.GetValueOrDefault(),
                    cond.WorkAxisRev.GetValueOrDefault());
                dgv[clmS_mMin, i].Value = cond.SMPerMin;
                dgv[clmRpm_Meas, i].Value = Math.Max(
                    cond.MeasToolRev.GetValueOrDefault(),
                    cond.MeasWorkRev.GetValueOrDefault());
                dgv[clmF_min, i].Value = cond.FMmMin;
                dgv[clmF_rev, i].Value = cond.FMmRev;
                dgv[clmMeasFeedMin, i].Value = cond.MeasFeedRate;
                dgv[clmMeasFeedRev, i].Value = cond.MeasRoundFeedRate;

                // The row keeps its condition so dgv_SelectionChanged can recover it.
                dgv.Rows[i].Tag = cond; //紐づけ
            }
            dgv.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells);
            dgv.ClearSelection();
        }

        /// <summary>
        /// The numeric columns that receive the "0.###" format on load.
        /// </summary>
        private List<DataGridViewColumn> ValueColumnList => new List<DataGridViewColumn>
        {clmS_Rpm , clmS_mMin, clmRpm_Meas, clmF_min, clmF_rev, clmMeasFeedMin, clmMeasFeedRev};

        private void editor_Validate(object sender, EventArgs e)
        {
            // 保存開始前のバリデート
            CalcParam.Validate();
        }

        /// <summary>
        /// Only the first selected row is used, and only if its tag holds a condition; the rpm line
        /// is then redrawn.
        /// </summary>
        private void dgv_SelectionChanged(object sender, EventArgs e)
        {
            // 選択加工条件の紐づけ
            if (dgv.SelectedRows.Count > 0 && dgv.SelectedRows[0].TagOrDefault<LatestCuttingCondition2>() != null)
            {
                SelectedLatestCondition = dgv.SelectedRows[0].TagOrDefault<LatestCuttingCondition2>();
            }
            else
            {
                SelectedLatestCondition = null;
            }
            DrawConditionRpmLine();
        }

        /// <summary>
        /// Every call first removes all tools from the limit-line chart, so a stale line never
        /// remains.
        /// </summary>
        private void DrawConditionRpmLine()
        {
            // 描画削除
            gLimitLine.Tools.Clear();
            if (LimitLineSeq?.LimitLineCalculated != true) { return; }
            if (SelectedLatestCondition == null) { return; }
            // Uses the same larger-of-two-speeds rule as the table's spindle column, drawn as a
            // red 2-pixel vertical line on the bottom (rpm) axis.
            var rpm = Math.Max(SelectedLatestCondition.ToolAxisRev.GetValueOrDefault(),
                SelectedLatestCondition.WorkAxisRev.GetValueOrDefault());

            var condLine = new ColorLine();
            condLine.AllowDrag = false;
            condLine.Axis = gLimitLine.Axes.Bottom; //X軸（下の軸）
            condLine.Pen.Color = Color.Red;
            condLine.Value = rpm;
            condLine.Pen.Width = 2;
            gLimitLine.Tools.Add(condLine);
        }

        /// <summary>
        /// Resource lookups are keyed by this class's name plus the entry number.
        /// </summary>
        private static string ResStr(int no) => ViewerPlugin.ResStr.Get(nameof(LimitLineForm), no);

        protected override void Dispose(bool disposing)
        {
            if (disposing && components != null)
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }
    }
}
