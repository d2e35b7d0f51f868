/*
 * Shows the outcome of the hob cutting-condition calculation for one configuration at a time,
 * chosen by index into Seq.CalcResults. Init fills the configuration combo box, loads the
 * condition panel and draws the chart, and later combo changes repeat those steps for the new
 * index. The chart is rebuilt from scratch on each draw: temperature curves first, then a
 * before-to-after arrow and point pair for rough and for finish machining. GetGraphImage borrows
 * the same chart to render any configuration to a bitmap, then restores the on-screen one.
 */
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib.Controls;
using Steema.TeeChart.Drawing;

namespace EvlaTix.CalcCutConditionOnHob.Controls {
  public partial class ResultCtrl : KmNavigationPage, IHobCondStepCtrl {
    public ResultCtrl() {
      InitializeComponent();
      Gui.Init(this);
      ControlMixIn.ChangeFont(this);

      this.clmBefoValues.HeaderText = ResStr(10);
      this.clmAftValue.HeaderText = ResStr(11);
      caption3.Text = ResStr(12);
      caption2.Text = ResStr(13);
      caption1.Text = ResStr(14);
      btnOutResult.Text = ResStr(15);
      label1.Text = ResStr(16);
      this.pnlMain.BackColor = Gui.BackColor;
    }

    #region プロパティ
    /// <summary>
    /// Index into Seq.CalcResults, and every draw reads through CurrentResult; a value outside that
    /// list makes CurrentResult throw.
    /// </summary>
    private int CurrentCalcResultIndex { get; set; }
    private Result CurrentResult { get { return Seq.CalcResults[this.CurrentCalcResultIndex]; } }
    /// <summary>
    /// Always false, so the navigation page offers no step after this one.
    /// </summary>
    public override bool CanUseNextButton { get { return false; } }
    #endregion
    #region 初期化
    /// <summary>
    /// Seq must be assigned before this runs, since every line below reads from it.
    /// </summary>
    public void Init() {
      // The result step is the one whose graphs ResultToExcel draws into the workbook
      Seq.ResultCtrl = this;
      this.CurrentCalcResultIndex = 0;
      // Items are the result indexes, but the label shows index plus one, so index 0 reads as
      // configuration 1.
      cboTargetConfig.Items.Set(Seq.CalcResults.Indexes().ToList(), x => StringMixIn.FormatStr(ResStr(1), x + 1));
      cboTargetConfig.SelectItem(this.CurrentCalcResultIndex);

      ctrlCondition.Init(Seq, this.CurrentResult.ResultConfig);
      ctrlCondition.ConfigToCtl();

      InitGraph();
      DrawGraph();
    }
    /// <summary>
    /// Axes are switched to manual with a floor of 0; DrawGraph sets only the maxima.
    /// </summary>
    private void InitGraph() {
      graph.AddDummySeries();
      graph.XAxis.Title.Text = ResStr(2);
      graph.YAxis.Title.Text = ResStr(3);
      graph.XAxis.Automatic = false;
      graph.XAxis.Minimum = 0.0;
      graph.YAxis.Automatic = false;
      graph.YAxis.Minimum = 0.0;
      graph.Legend.Visible = true;
      graph.Legend.Alignment = Steema.TeeChart.LegendAlignments.Right;
      graph.Legend.Shadow.Visible = false;
      graph.Zoom.SetParam();
    }
    #endregion

    #region 画面表示


    /// <summary>
    /// Clearing first keeps series from the previously shown configuration from piling up, since
    /// every helper only adds.
    /// </summary>
    private void DrawGraph() {
      var (maxCutRate, maxApValue) = CurrentResult.GetMaxV_Ap();

      graph.Series.Clear();
      //温度グラフを描写
      DrawTempGraph();

      DrawPointGraph(true);
      DrawPointGraph( false);
      //軸の範囲設定(座標を描かないのでここで描く)
      graph.XAxis.Maximum = maxApValue * 1.5;
      graph.YAxis.Maximum = maxCutRate * 1.5;
      graph.XAxis.SetLimit(0, graph.XAxis.Maximum);
      graph.YAxis.SetLimit(0, graph.YAxis.Maximum);

    }
    /// <summary>
    /// Redraws the chart for configNo at a fixed 1174 x 299 size and captures it; the finally block
    /// puts back the dock, the index and the drawing even if rendering throws.
    /// </summary>
    public Bitmap GetGraphImage(int configNo) {

      DockStyle oldDockstile = graph.Dock;
      int oldConfigNo = this.CurrentCalcResultIndex;
      try {
        this.CurrentCalcResultIndex = configNo;
        DrawGraph();
        // Undocking stops the parent panel from overriding the fixed size; restoring Dock in
        // finally hands sizing back to the layout.
        graph.Dock = DockStyle.None;
        graph.Size = new Size(1174, 299);
        return graph.RefreshForPrint(() => {
          graph.Refresh();
          return graph.CreateBitmap();
        });
      } finally{
        graph.Dock = oldDockstile;
        CurrentCalcResultIndex = oldConfigNo;
        DrawGraph();
        graph.Refresh();
      }
    }
    /// <summary>
    /// isRough picks the rough-machining child results; false picks the finish ones.
    /// </summary>
    private void DrawPointGraph(bool isRough) {

      double befCutRate = isRough ? CurrentResult.BefoRoughChildRes.CutRate : CurrentResult.BefoFinishChildRes.CutRate;
      double befCutDepth = isRough ? CurrentResult.BefoRoughChildRes.CuttingDepthAp : CurrentResult.BefoFinishChildRes.CuttingDepthAp;
      double aftCutRate = isRough ? CurrentResult.AftRoughChildRes.CutRate : CurrentResult.AftFinishChildRes.CutRate;
      double aftCutDepth = isRough ? CurrentResult.AftRoughChildRes.CuttingDepthAp : CurrentResult.AftFinishChildRes.CuttingDepthAp;

      var xValue = new List<double> { befCutDepth, aftCutDepth };
      var yValue = new List<double> { befCutRate, aftCutRate };
      var label = "(" + (isRough ? ResStr(4) : ResStr(9)) + ")";
      var legend = new List<string>{
            StringMixIn.FormatStr(ResStr(5),label),
            StringMixIn.FormatStr(ResStr(6),label)
      };

      // The arrow is added before the points so the points draw over its ends.
      CreateArrowSeries(xValue[0], yValue[0], xValue[1], yValue[1]);
      //矢印に被せる形で点を描く
      for (int i = 0; i < xValue.Count; i++) {
        var serise = graph.AddPointSeries(xValue[i], yValue[i], Color.DeepSkyBlue);
        serise.Pointer.Pen.Visible = true;
        serise.Pointer.Pen.Width = 2;
        serise.Pointer.HorizSize = 5;
        serise.Pointer.VertSize = 5;
        // Index 0 is the before point and gets a gray outline; index 1, the after point, gets
        // orange-red.
        serise.Pointer.Pen.Color = i == 0 ? Color.Gray : Color.OrangeRed;
        serise.Title = legend[i];
        serise.Marks.Init();
        serise.Marks.Visible = true;
        serise.Marks.Style = Steema.TeeChart.Styles.MarksStyles.SeriesTitle;
        serise.Marks.Arrow.Visible = true;
        serise.Marks.ArrowLength = 10;
        serise.Marks.Font = graph.XAxis.Labels.Font.Clone() as ChartFont;
        serise.Marks.Shadow.Visible = false;
      }
    }

    /// <summary>
    /// One arrow from the before point to the after point, kept out of the legend so only the two
    /// points are listed.
    /// </summary>
    private void CreateArrowSeries(double x1, double y1, double x2, double y2) {
      // create arrows to points
      var s2 = new Steema.TeeChart.Styles.Arrow();
      graph.Series.Add(s2);
      s2.Add(x1, y1, x2, y2, Color.DeepSkyBlue);
      s2.ArrowHeight = 20;
      s2.ArrowWidth = 20;
      s2.ShowInLegend = false;
      s2.Pointer.Pen.Width = 3;
    }
    /// <summary>
    /// 温度取得したデータに対してグラフの描写
    /// 当該関数には出力を制御するチェックを付けない。
    /// 制御は呼び出し元の引数で持つようにする。
    /// </summary>
    private void DrawTempGraph() {

      int count = CurrentResult.TempGraph.Count;
      var g = new Hsv(Color.Blue);
      // One gradient step per temperature curve, running from blue to red in key order.
      var grades = g.GetGradation(new Hsv(Color.Red), count);
      for (int i = 0; i < CurrentResult.TempGraph.Count; i++) {
        double temp = CurrentResult.TempGraph.Keys.ToList()[i];
        XyList<double> list = CurrentResult.TempGraph[temp];

        // Blending 20 % toward white lightens the curves so the point marks stand out.
        var line = graph.AddLineSeries(list.Xs, list.Ys, grades[i].ToColor().Blend(Color.White, 0.2));
        line.LinePen.Width = 2;
        line.Title = StringMixIn.FormatStr(ResStr(7), temp.ToInt());
        line.ShowInLegend = true;
      }
    }
    #endregion
    public int StepNo { get { return 3; } }
    public CalcHobConditionSeq Seq { get; set; }
    #region イベント
    /// <summary>
    /// Draw refreshes the result grids through DrawInner, and DrawGraph then rebuilds the chart for
    /// the new index.
    /// </summary>
    private void cboTargetConfig_SelectionChangeCommitted(object sender, EventArgs e) {
      this.CurrentCalcResultIndex = cboTargetConfig.SelectedItem<int>();
      ctrlCondition.Config = this.CurrentResult.ResultConfig;
      ctrlCondition.ConfigToCtl();
      Draw();
      DrawGraph();
    }
    protected override void DrawInner() {
      ctrlRoughResult.Draw(CurrentResult.BefoRoughChildRes, CurrentResult.AftRoughChildRes);
      ctrlFinishResult.Draw(CurrentResult.BefoFinishChildRes, CurrentResult.AftFinishChildRes);
      this.dgvSumResult.RowCount = 1;

      // Without the designer's four columns the cells below would be out of range, so the summary
      // row is left blank.
      if (this.dgvSumResult.ColumnCount < 4) {
        return;
      }
      this.dgvSumResult[0, 0].Value = ResStr(8);
      this.dgvSumResult[1, 0].Value = CurrentResult.BeforeSumCutTime;
      // A negative after-change time is shown as 0.
      this.dgvSumResult[2, 0].Value = CurrentResult.AftSumCutTime < 0 ? 0 : CurrentResult.AftSumCutTime;
      this.dgvSumResult.ResizeAutoHeight();
    }
    private void btnOutResult_Click(object sender, EventArgs e) {
      ResultToExcel.Output(Seq);
    }

    #endregion
    /// <summary>
    /// Looks up localized text by this class's name and a message number.
    /// </summary>
    private static string ResStr(int no) { return ViewerPlugin.ResStr.Get(nameof(ResultCtrl), no); }

    /// <summary>
    /// Explicit interface member that forwards to the page's own Draw, which in turn calls
    /// DrawInner.
    /// </summary>
    void IHobCondStepCtrl.Draw() {
      base.Draw();
    }
  }
}
