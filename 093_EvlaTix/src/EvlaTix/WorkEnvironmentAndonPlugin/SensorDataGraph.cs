/*
 * A WinForms control that plots sensor trends against a one-day time axis on a TeeChart graph.
 * Draw rebuilds one custom vertical axis for each visible graph item config whose trend type is in
 * Result. It then adds a line series tied to each axis and applies fixed or automatic Y scaling.
 * Config comes from the plugin's shared settings, so Result should be assigned before Draw is
 * called. The settings button edits that config and redraws, and hovering shows interpolated
 * values for every line.
 */
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using Steema.TeeChart;
using Ralvero.Common.Data;
using Ralvero.Common.UI;

using Axis = Steema.TeeChart.Axis;
using EvlaTix.KMLib.Controls;

namespace EvlaTix.WorkEnvironmentAndonPlugin {
  partial class SensorDataGraph : UserControl {

    SensorDataConfig Config => ViewerPlugin.Config.SensorData;
    public SensorDataResult Result { get; set; } = new SensorDataResult();
    List<Axis> TrendAxes { get; } = new List<Axis>();

    /// <summary>
    /// Keeps configs marked visible whose trend type also appears in the current Result, so hidden
    /// items and items with no data get no axis.
    /// </summary>
    public List<GraphItemConfig> VisibleGraphItemConfigs =>
      Config.Graph.Values.Where(x => x.Visible).ToList()
        .Where(x => Result.TrendTypes.Contains(x.TrendType)).ToList();

    public SensorDataGraph() {
      InitializeComponent();

      // In the designer, the plugin configuration and resource strings are not touched.
      if (ViewerPluginBase.Program.IsDesignMode) return;

      InitGraph();
      btnGraphSetting.Text = ResStr(2);                               //表示値設定
    }
    void InitGraph() {
      Graph.ShowPosLabel = true;
      // A dummy date-time series keeps the time axis formatted while there is no real data.
      Graph.AddDummySeries().XValues.DateTime = true;

      // The X range runs from day 0 to day 1 with a one-minute increment, all converted to
      // TeeChart's double units.
      Graph.XAxis.SetParam(true, IntMixIn.Day(0).ToDblForTChart(), IntMixIn.Day(1).ToDblForTChart(), IntMixIn.Minute(1).ToDblForTChart());
      Graph.XAxis.Title.SetParam(false, null, ResStr(1));                             //時刻
      Graph.XAxis.Labels.SetParam(true, 10*ControlMixIn.ForcedFontSizeRate);
      Graph.XAxis.Labels.DateTimeFormat = "HH:mm";
      Graph.XAxis.SetLimit(Graph.XAxis.Minimum, Graph.XAxis.Maximum);
      Graph.YAxis.SetParam(false, 0, 100);
      Graph.YAxis.SetLimit(Graph.YAxis.Minimum, Graph.YAxis.Maximum);
      Graph.Panel.SetMargin(null, 20, 30, 30);

      Graph.Zoom.SetParam();
      Graph.Panning.Allow = Steema.TeeChart.ScrollModes.Both;
      Graph.CreatePosStr = CreatePosStr;

      Graph.Refresh();
    }
    string CreatePosStr(Point pt) {
      var xs = new List<string>();
      var ys = new List<string>();

      // The mouse pixel becomes an axis value, which is then turned into a time span for the
      // HH:MM:SS label.
      var valueX = Graph.XAxis.CalcPosPoint(pt.X);
      var ts = valueX.ToTimeSpanForTChart();
      (xs, ys).Add(Graph.XAxis.Title.Text, ts.ToHHMMSS());

      foreach( var line in Graph.Series.ToList().OfType<Steema.TeeChart.Styles.BaseLine>()) {
        // Each line is read at the cursor time by interpolation, and a non-value shows as an empty
        // entry.
        var valueY = line.GetYByInterpolation(valueX);
        (xs, ys).Add(line.Title, valueY.IsValue() ? valueY.ToString("G5") : "");
      }
      return Graph.JoinPosInfo(xs, ys);
    }
    public void Draw() {
      // The order matters: old series and axes go first, and new series attach to the rebuilt
      // axes.
      Graph.ResetZoom();
      Graph.Series.Clear();
      RefreshTrendAxes();
      foreach( var axis in TrendAxes) DrawGraph(axis);
      if( Graph.Series.IsNullOrEmpty()) {
        Graph.AddDummySeries().XValues.DateTime = true;
      }
      RefreshYAxisScale();
      Graph.Refresh();
    }
    void DrawGraph(Axis axis) {
      var config = axis.TagOrDefault<GraphItemConfig>();
      // Only axes tagged with a config by RefreshTrendAxes are drawn.
      if( config == null) return;

      var xs = Result.Times.ToList(x => x.ToDateTimeForTChart());
      var result = Result.Items.ValueOrDefault(config.TrendType);
      var ys = result.Values;
      // In dark mode the line colour is blended 20% toward white, while the axis text keeps the
      // unblended config colour.
      var color = config.Color.Blend(Color.White, Gui.DarkMode ? 0.2 : 0);
      var line = Graph.AddLineSeries<DateTime, float>(xs, ys, color);
      line.Title = result.NameAndUnit;
      // NaN samples become null points, so gaps in the data show as breaks in the line.
      line.SetNullIfNaN();
      line.TreatNaNAsNull = true;
      line.CustomVertAxis = axis;

      axis.Title.Font.Color = config.Color;
      axis.Labels.Font.Color = config.Color;
      axis.Grid.Color = Gui.GraphGridColor;
      axis.Grid.UseStyling = true;
      axis.Grid.Style = System.Drawing.Drawing2D.DashStyle.Dot;
      axis.MinorGrid.Color = Gui.GraphGridColor;
      axis.MinorGrid.UseStyling = true;
      axis.MinorGrid.Style = System.Drawing.Drawing2D.DashStyle.Dot;

      axis.Automatic = config.IsAutoScale;
    }
    void RefreshYAxisScale() {
      foreach( var axis in TrendAxes) {
        var config = axis.TagOrDefault<GraphItemConfig>();
        if( config == null) return;

        if( !config.IsAutoScale) {
          axis.Minimum = config.Min;
          axis.Maximum = config.Max;
        }
        // A fixed scale with equal Min and Max, for example 5 and 5, falls back to the same
        // treatment as auto scale: the maximum is adjusted and the minimum is set to 0.
        if(config.IsAutoScale || config.Min.NearlyEquals(config.Max)) {
          GetSameScaleAxes(config, axis).AdjustMax();
          axis.Minimum = 0;
        }
        axis.SetLimitMin(axis.Minimum);
        axis.SetLimitMax(axis.Maximum);
      }
    }
    /// <summary>
    /// Auto-scaled axes whose trend types share a scale group are adjusted together, while a fixed
    /// axis is adjusted alone.
    /// </summary>
    List<Axis> GetSameScaleAxes(GraphItemConfig config, Axis axis) {
      if( config.IsAutoScale) {
        var types = config.TrendType.GetSameScaleTypes();
        return TrendAxes.Where(x => {
          var itemConfig = x.TagOrDefault<GraphItemConfig>();
          if( itemConfig == null) return false;
          return itemConfig.IsAutoScale && types.Contains(itemConfig.TrendType);
        }).ToList();
      } else {
        return new List<Axis> { axis };
      }
    }
    void RefreshTrendAxes() {
      var configs = VisibleGraphItemConfigs;
      // Previous custom axes are removed from the chart first, so repeated redraws do not pile up
      // axes.
      foreach( var axis in TrendAxes) Graph.Axes.Custom.Remove(axis);
      TrendAxes.Clear();

      foreach( var(config, index) in configs.AndIndex()) {
        var axis = Graph.AddAxis();
        axis.Init();
        axis.SetZoomable(true);
        axis.AxisPen.Color = Gui.GraphLineColor;
        axis.Title.Caption = Result.NameAndUnit(config.TrendType);
        axis.Title.Visible = true;
        axis.Title.Font.SizeFloat = 10 * Ralvero.Common.UI.ControlMixIn.ForcedFontSizeRate;
        axis.Labels.Font.SizeFloat = 10 * Ralvero.Common.UI.ControlMixIn.ForcedFontSizeRate;
        axis.Title.Font.Color = Gui.GraphTextColor;
        axis.Title.Angle = 90;
        axis.PositionUnits = Steema.TeeChart.PositionUnits.Pixels;
        // Each axis sits 50 pixels further left, so index 0 is at 0 and index 2 is at -100.
        axis.RelativePosition = -50*index;
        axis.Labels.Angle = 90;
        axis.Tag = config;

        TrendAxes.Add(axis);
      }
      // Leaves 50 pixels of margin per axis, so three axes give 150.
      Graph.Panel.MarginLeft = (50 * configs.Count).ToOver(50);
    }
    void btnGraphSetting_Click(object sender, EventArgs e) {
      // Draw re-reads the edited config, so changes to visibility and scale take effect at once.
      Config.EditGraph(ParentForm);
      Draw();
    }
    static string ResStr(int no) => ViewerPlugin.ResStr.Get("SensorDataGraph", no);
  }
}
