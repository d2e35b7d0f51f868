/*
 * Extension helpers for TeeChart axes, series and charts. They fit axis ranges to data, pick tick
 * steps, keep a view inside stored limits, zoom, add line, band and annotation tools, and choose
 * palette colors. Axis methods that need limits, zoom state, tools or scroll bars reach the
 * hosting TChartEx through GetTChartEx and become no-ops, or return NaN, false or null, when the
 * chart's parent is not one. The in-view helpers fold per-series results into per-axis results,
 * and the AdjustMinMax and AdjustMax callers use them. Two annotation subclasses override
 * CalcTempPosition to pin their text to a donut center or to axis values.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Drawing;
using System.Windows.Forms;
using Steema.TeeChart;
using Steema.TeeChart.Styles;
using Steema.TeeChart.Tools;
using Ralvero.Common.Data;
using Utils = Ralvero.Common.Utils;

namespace Ralvero.Common.UI {
    public static class AxisMixIn {
        /// <summary>
        /// Gives every axis in the set one shared range covering all their data, then widens it by
        /// margin times its span on both sides. For example, data 10..20 with margin 0.1 gives r =
        /// 10 and a final range of 9..21. With inView the range comes only from points visible on
        /// the perpendicular axis.
        /// </summary>
        public static void AdjustMinMax(
            this IEnumerable<Steema.TeeChart.Axis> axes, double margin,
            double minLimit = double.NaN, 
            double maxLimit = double.NaN, bool inView = false) {

            // A null or empty set leaves every axis untouched.
            var ax = axes == null ? null : axes.CastOrToList();
            if (ax.IsNullOrEmpty()) { return; }

            double min = double.PositiveInfinity, max = double.NegativeInfinity;
            foreach (var ax1 in ax) {
                if (inView) {
                    min = MinInView(ax1).ToUnder(min);
                    max = MaxInView(ax1).ToOver(max);
                } else {
                    // Automatic is switched on before CalcMinMax so a range fixed by an earlier
                    // call to this method is not what gets measured.
                    ax1.Automatic = true;
                    double min1 = 0D, max1 = 0D;
                    ax1.CalcMinMax(ref min1, ref max1);
                    min = min1.ToUnder(min);
                    max = max1.ToOver(max);
                }
            }
            // If no series has a visible point, the fold stays at its infinite seeds or NaN, so
            // the range collapses to 0 and later becomes -1..1.
            if (inView && (!min.IsValue() || !max.IsValue())) {
                min = max = 0D;
            }
            // The limits only ever widen the range; they act as values that must be included. Data
            // 10..20 with minLimit 0 becomes 0..20 before the margin is added.
            if (minLimit.IsNaN().Not()) { min = Math.Min(min, minLimit); }
            if (maxLimit.IsNaN().Not()) { max = Math.Max(max, maxLimit); }
            double r = max - min;
            // A zero-width range, such as a single value of 5, cannot be scaled by a margin, so it
            // becomes 4..6 instead.
            if (r <= 0D) { max = min + 1D; min -= 1D; } else { min -= r * margin; max += r * margin; }
            foreach (var ax1 in ax) {
                // Automatic is turned off so TeeChart keeps the fixed bounds instead of
                // recomputing them.
                ax1.Automatic = false; ax1.Minimum = min; ax1.Maximum = max;
            }
        }
        /// <summary>
        /// Wraps a single axis in a list so it follows the same rules as the multi-axis overload.
        /// </summary>
        public static void AdjustMinMax(
            this Steema.TeeChart.Axis axis, double margin,
            double minLimit = double.NaN,
            double maxLimit = double.NaN, bool inView = false) {

            List.New(axis).AdjustMinMax(margin, minLimit, maxLimit, inView);
        }
        /// <summary>
        /// Works like AdjustMinMax, but the bottom of the range is pinned to the min argument and
        /// the margin is added only at the top. With min 0, a data max of 50 and margin 0.1, the
        /// result is 0..55.
        /// </summary>
        public static void AdjustMax(
            this IEnumerable<Steema.TeeChart.Axis> axes, double margin,
            double min = 0D, double maxLimit = double.NaN, bool inView = false) {

            var ax = axes == null ? null : axes.CastOrToList();
            if (ax.IsNullOrEmpty()) { return; }

            // The computed minimum is discarded. Outside view mode max starts at 0, so an
            // all-negative data set still ends at 0 or above before the margin.
            double dummy = 0D, max = inView ? double.NaN : 0D;
            foreach (var ax1 in ax) {
                if (inView) {
                    double maxV = MaxInView(ax1);
                    // NaN from an axis with no visible points is skipped, so one empty axis cannot
                    // wipe out the maximum found on the others.
                    if (maxV.IsValue()) { max = max.IsValue() ? maxV.ToOver(max) : maxV; }
                } else {
                    ax1.Automatic = true;
                    double max1 = 0D;
                    ax1.CalcMinMax(ref dummy, ref max1);
                    max = max1.ToOver(max);
                }
            }
            // When nothing is visible, the top collapses onto min and the zero-width rule below
            // yields min..min+1.
            if (inView && !max.IsValue()) { max = min; }
            if (maxLimit.IsNaN().Not()) { max = Math.Max(max, maxLimit); }
            double r = max - min;
            if (r <= 0D) { max = min + 1D; } else { max += r * margin; }
            foreach (var ax1 in ax) {
                ax1.Automatic = false; ax1.Minimum = min; ax1.Maximum = max;
            }
        }
        public static void AdjustMax(
            this Steema.TeeChart.Axis axis, double margin,
            double min = 0D, double maxLimit = double.NaN, bool inView = false) {

            List.New(axis).AdjustMax(margin, min, maxLimit, inView);
        }
        /// <summary>
        /// Sets the tick increment to a round step near width/count, chosen from 1, 2, 2.5, 5 or 10
        /// times a power of ten. For example, a 0..130 axis with count 5 gives 26, so keta is 10
        /// and the mantissa 2.6 becomes 2.5, for an increment of 25.
        /// </summary>
        public static void AdjustDiv(this Steema.TeeChart.Axis axis, int count, double minIncrement = 0D) {
            double increment = Skin.Invoke(delegate {
                // A non-positive count asks for a single division spanning the whole axis.
                if (count <= 0) { return axis.Width(); }
                double v = (axis.Maximum - axis.Minimum) / count;
                v = v.Abs();
                if (v.Nearly0()) { return 0D; }
                double logV = Math.Log10(v);
                double keta = Math.Pow(10D, Math.Floor(logV));
                // The mantissa is rounded to 5 places so floating error near a decade boundary,
                // such as 9.9999999, reaches the 10 branch.
                double mantissa = Math.Pow(10D, logV - Math.Floor(logV)).Round(5);
                if (mantissa >= 10D) { mantissa = 10D; } else if (mantissa >= 5D) { mantissa = 5D; }
                else if (mantissa >= 2.5) { mantissa = 2.5D; } else if (mantissa >= 2D) { mantissa = 2D; }
                else if (mantissa >= 1D) { mantissa = 1D; } else { mantissa = 0.5D; }
                return keta * mantissa;
            });
            // minIncrement sets a floor, so a step of 0 from an empty range can be raised to
            // something drawable.
            axis.Increment = (increment).ToOver(minIncrement);
        }
        /// <summary>
        /// Applies the same division count to each axis in the collection, with no minimum
        /// increment.
        /// </summary>
        public static void AdjustDiv(this Steema.TeeChart.Axes axes, int count) {
            for (int i = 0; i < axes.Count; ++i) { axes[i].AdjustDiv(count); }
        }
        public static double Width(this Steema.TeeChart.Axis axis) { return axis.Maximum - axis.Minimum; }
        public static double Center(this Steema.TeeChart.Axis axis) { return (axis.Maximum + axis.Minimum) / 2D; }
        /// <summary>
        /// Limits are stored on the TChartEx, not on the axis. NaN means either no such host or
        /// whatever the stored limit holds.
        /// </summary>
        public static double GetLimitMin(this Steema.TeeChart.Axis axis) {
            if (axis.GetTChartEx() == null) { return Double.NaN; }
            return axis.GetTChartEx().GetAxisLimit(axis).Min;
        }
        public static double GetLimitMax(this Steema.TeeChart.Axis axis) {
            if (axis.GetTChartEx() == null) { return Double.NaN; }
            return axis.GetTChartEx().GetAxisLimit(axis).Max;
        }
        public static void SetLimitMin(this Steema.TeeChart.Axis axis, double value) {
            if (axis.GetTChartEx() == null) { return; }
            var lim = axis.GetTChartEx().GetAxisLimit(axis);
            lim.Min = value;
            axis.GetTChartEx().SetAxisLimit(axis, lim);
        }
        /// <summary>
        /// Records the axis's current Minimum as its lower limit.
        /// </summary>
        public static void SetLimitMin(this Steema.TeeChart.Axis axis) {
            axis.SetLimitMin(axis.Minimum);
        }
        public static void SetLimitMax(this Steema.TeeChart.Axis axis, double value) {
            if (axis.GetTChartEx() == null) { return; }
            var lim = axis.GetTChartEx().GetAxisLimit(axis);
            lim.Max = value;
            axis.GetTChartEx().SetAxisLimit(axis, lim);
        }
        public static void SetLimitMax(this Steema.TeeChart.Axis axis) {
            axis.SetLimitMax(axis.Maximum);
        }
        /// <summary>
        /// Sets the lower limit before the upper one, each as a separate read-modify-write of the
        /// stored limit pair.
        /// </summary>
        public static void SetLimit(this Steema.TeeChart.Axis axis, double min, double max) {
            axis.SetLimitMin(min);
            axis.SetLimitMax(max);
        }
        public static void SetLimit(this Steema.TeeChart.Axis axis) {
            axis.SetLimit(axis.Minimum, axis.Maximum);
        }
        /// <summary>
        /// Reports false when the chart is not hosted by a TChartEx.
        /// </summary>
        public static bool GetZoomable(this Steema.TeeChart.Axis axis) {
            if (axis.GetTChartEx() == null) { return false; }
            return axis.GetTChartEx().GetZoomable(axis);
        }
        public static void SetZoomable(this Steema.TeeChart.Axis axis, bool zoomable) {
            if (axis.GetTChartEx() == null) { return; }
            axis.GetTChartEx().SetZoomable(axis, zoomable);
        }
        public static double GetLimitWidth(this Steema.TeeChart.Axis axis) {
            if (axis.GetTChartEx() == null) { return double.NaN; }
            return axis.GetTChartEx().GetAxisLimit(axis).Width;
        }
        /// <summary>
        /// Returns null whenever the chart's parent is not a TChartEx, and every helper here checks
        /// that before using it.
        /// </summary>
        public static TChartEx GetTChartEx(this Steema.TeeChart.Axis axis) {
            return axis.Chart.Parent as TChartEx;
        }
        /// <summary>
        /// Slides the visible window back inside the axis limits while keeping its width. If the
        /// window is wider than the limits, it is then clipped. Example: limits 0..100 with view
        /// 90..120 shifts down by 20 to 70..100.
        /// </summary>
        public static void AdjustLimit(this Steema.TeeChart.Axis axis) {
            if (axis.GetTChartEx() == null) { return; }
            double min = axis.Minimum, max = axis.Maximum;
            bool move = false;
            double limMax = axis.GetLimitMax();
            // Date axes without an explicit limit fall back to fixed calendar bounds so they
            // cannot scroll without end.
            if (double.IsNaN(limMax) && axis.IsDateTime) {
                limMax = "2100/1/1".ToDateTime().ToDblForTChart();
            }
            if (limMax.IsNaN().Not() && max > limMax) {
                min -= max - limMax; max -= max - limMax;
                move = true;
            }
            double limMin = axis.GetLimitMin();
            if (double.IsNaN(limMin) && axis.IsDateTime) {
                limMin = "1899/12/30".ToDateTime().ToDblForTChart();
            }
            if (limMin.IsNaN().Not() && min < limMin) {
                max += limMin - min; min += limMin - min;
                move = true;
            }
            // Clipping happens only after a shift. A view of -20..130 under limits 0..100 shifts
            // to -50..100, then to 0..150, then is clipped to 0..100.
            if (move) {
                if (limMin.IsValue()) { min = min.ToOver(limMin); }
                // Max is also kept at or above min, so conflicting limits cannot produce an
                // inverted range.
                if (limMax.IsValue()) { max = max.ToUnder(limMax).ToOver(min); }
                axis.Minimum = min; axis.Maximum = max;
            }
        }
        /// <summary>
        /// Draws a fixed, non-draggable line at value behind the series. Returns null without a
        /// TChartEx host.
        /// </summary>
        public static ColorLine AddLineTool(this Steema.TeeChart.Axis axis, double value, Color color) {
            if (axis.GetTChartEx() == null) { return null; }
            var ret = new ColorLine();
            ret.Axis = axis;
            ret.Value = value;
            ret.Pen.Color = color;
            ret.AllowDrag = false;
            ret.DrawBehind = true;
            axis.GetTChartEx().Tools.Add(ret);
            return ret;
        }
        public static ColorBand AddBandTool(this Steema.TeeChart.Axis axis, double startValue, double endValue, Color color) {
            if (axis.GetTChartEx() == null) { return null; }
            var ret = new ColorBand();
            ret.Axis = axis;
            ret.Pen.Color = color;
            // The band fill uses the pen color at alpha 32 of 255, so series stay visible through
            // it.
            ret.Brush.Color = Color.FromArgb(32, color);
            ret.Start = startValue;
            ret.StartLine.AllowDrag = false;
            ret.StartLine.Draw3D = false;
            ret.End = endValue;
            ret.EndLine.AllowDrag = false;
            ret.EndLine.Draw3D = false;
            ret.DrawBehind = true;
            axis.GetTChartEx().Tools.Add(ret);
            return ret;
        }
        /// <summary>
        /// Zooms through the chart's pixel zoom rectangle. Along this axis it uses the requested
        /// values, and across it uses the other main axis's full current range, so only this
        /// direction changes.
        /// </summary>
        public static void Zoom(this Steema.TeeChart.Axis axis, double min, double max) {
            if (axis.GetTChartEx() == null) { return; }
            int minI, maxI, minD, maxD;
            if (axis.Horizontal) {
                Steema.TeeChart.Axis axisV = axis.GetTChartEx().YAxis;
                minI = axis.CalcPosValue(min); maxI = axis.CalcPosValue(max);
                minD = axisV.CalcPosValue(axisV.Minimum); maxD = axisV.CalcPosValue(axisV.Maximum);
            } else {
                Steema.TeeChart.Axis axisH = axis.GetTChartEx().XAxis;
                minI = axisH.CalcPosValue(axisH.Minimum); maxI = axisH.CalcPosValue(axisH.Maximum);
                minD = axis.CalcPosValue(min); maxD = axis.CalcPosValue(max);
            }
            // Pixel positions can come out reversed, because screen y grows downward. Swapping
            // keeps the rectangle's width and height non-negative.
            if (minI > maxI) { Utils.Swap(ref minI, ref maxI); }
            if (minD > maxD) { Utils.Swap(ref minD, ref maxD); }
            axis.GetTChartEx().Zoom.ZoomRect(new Rectangle(minI, minD, maxI - minI, maxD - minD));
        }
        /// <summary>
        /// Zooms about the current center by a factor: rate 2 on 0..100 gives 25..75, and rate 0.5
        /// gives -50..150.
        /// </summary>
        public static void Zoom(this Steema.TeeChart.Axis axis, double rate) {
            double min = axis.Center() - axis.Width() / 2 / rate;
            double max = axis.Center() + axis.Width() / 2 / rate;
            axis.Zoom(min, max);
        }
        public static void SetScrollBar(this Steema.TeeChart.Axis axis, DoubleScrollBar scrollBar) {
            if (axis.GetTChartEx() == null) { return; }
            axis.GetTChartEx().SetAxisScrollBar(axis, scrollBar);
        }
        public static double MinInView(this Steema.TeeChart.Axis axis) {
            return axis.MinMaxInView(true);
        }
        public static double MaxInView(this Steema.TeeChart.Axis axis) {
            return axis.MinMaxInView(false);
        }
        /// <summary>
        /// Folds the in-view minimum or maximum over the active series. The first series' result is
        /// taken even when it is NaN, and later valid values replace or extend it.
        /// </summary>
        private static double MinMaxInView(this Steema.TeeChart.Axis axis, bool isMin) {
            double ret = Double.NaN;
            if (axis == null) { return ret; }
            foreach (Series series in axis.Chart.Series) {
                if (!series.Active.Not()) {
                    double min = series.MinMaxInView(isMin, axis);
                    if (!ret.IsValue()) { ret = min; }
                    if (min.IsValue()) { ret = isMin ? ret.ToUnder(min) : ret.ToOver(min); }
                }
            }
            return ret;
        }
        public static void SetAllFontName(this Steema.TeeChart.Axis axis, string fontName) {
            axis.Labels.Font.Name = fontName; axis.Title.Font.Name = fontName;
        }
        public static void SetAllFontSize(this Steema.TeeChart.Axis axis, float size) {
            axis.Labels.Font.SizeFloat = size; axis.Title.Font.SizeFloat = size;
        }
        /// <summary>
        /// Scales both fonts relative to their present size, so repeated calls compound.
        /// </summary>
        public static void SetAllFontSizeRate(this Steema.TeeChart.Axis axis, float sizeRate) {
            axis.Labels.Font.SizeFloat *= sizeRate; axis.Title.Font.SizeFloat *= sizeRate;
        }
        /// <summary>
        /// Anchors the annotation to value on this axis only. The other coordinate falls back to
        /// Top or Left, or to the base layout.
        /// </summary>
        public static AxisLinkageAnnotation AddAnnotationTool(this Steema.TeeChart.Axis axis, double value) {
            var ret = new AxisLinkageAnnotation();
            if (axis.Horizontal) {
                ret.XAxis = axis;
                ret.XValue = value;
            } else {
                ret.YAxis = axis;
                ret.YValue = value;
            }
            axis.Chart.Tools.Add(ret);
            return ret;
        }
    }
    public static class SeriesMixIn {
        /// <summary>
        /// Marks a point null when either coordinate is not a value. Indexing runs over the Y
        /// count, and X is read at the same indexes.
        /// </summary>
        public static void SetNullIfNaN(this Steema.TeeChart.Styles.Series series) {
            ValueList x = series.XValues, y = series.YValues;
            int count = y.Count;
            for (int i = 0; i < count; ++i) {
                if (x[i].IsValue().Not() || y[i].IsValue().Not()) { series.SetNull(i); }
            }
        }
        /// <summary>
        /// Appends one label per Y value, replacing labels for slices under lowLimitPer percent of
        /// the total with a single space. With values 1 and 99 and a limit of 2, the first slice's
        /// label is blanked. labels must have at least as many entries as the series has values.
        /// </summary>
        public static void SetLabels(this Circular series, IList<string> labels, double lowLimitPer) {
            double total = series.YValues.ToList().Sum();
            foreach (var index in series.YValues.ToList().Indexes()) {
                string s = labels[index];
                if (series.YValues[index] / total * 100D < lowLimitPer) { s = " "; }
                series.Labels.Add(s);
            }
        }
        public static Steema.TeeChart.Tools.Annotation AddCenterAnnotationTool(this Donut series) {
            var ret = new DonutCenterAnnotation(series);
            series.Chart.Tools.Add(ret);
            return ret;
        }
        /// <summary>
        /// Searches neighboring point pairs in order and passes the first pair whose X interval
        /// holds x to Interpolation.Calc. Pairs with a non-value endpoint are skipped. Returns NaN
        /// when no pair qualifies.
        /// </summary>
        public static double GetYByInterpolation(this Steema.TeeChart.Styles.Series series, double x) {
            int count = Math.Min(series.XValues.Count, series.YValues.Count) - 1;
            // A single-point series has no pairs, so it answers only on an exact X match.
            if (count == 0 && series.XValues[0].Equals(x)) { return series.YValues[0]; }
            for (int i = 0; i < count; ++i) {
                if (x.IsBetween(series.XValues[i], series.XValues[i + 1])) {
                    var x1 = series.XValues[i];
                    if (x1.IsValue().Not()) { continue; }
                    var x2 = series.XValues[i + 1];
                    if (x2.IsValue().Not()) { continue; }
                    var y1 = series.YValues[i];
                    if (y1.IsValue().Not()) { continue; }
                    var y2 = series.YValues[i + 1];
                    if (y2.IsValue().Not()) { continue; }
                    return Interpolation.Calc(x1, x2, x, y1, y2);
                }
            }
            return double.NaN;
        }
    }
    /// <summary>
    /// Snapshot of an axis's automatic flags and bounds, written back with Restore.
    /// </summary>
    internal struct TChartAxisScale {
        public bool Auto { get; set; }
        public bool AutoMin { get; set; }
        public bool AutoMax { get; set; }
        public double Min { get; set; }
        public double Max { get; set; }
        public TChartAxisScale(Steema.TeeChart.Axis axis) {
            this.Auto = axis.Automatic;
            this.AutoMin = axis.AutomaticMinimum;
            this.AutoMax = axis.AutomaticMaximum;
            this.Min = axis.Minimum;
            this.Max = axis.Maximum;
        }
        public void Restore(Steema.TeeChart.Axis axis) {
            axis.Automatic = Auto;
            axis.AutomaticMinimum = AutoMin;
            axis.AutomaticMaximum = AutoMax;
            // An automatic axis computes its own bounds, so the saved Min and Max are applied only
            // when it was manual.
            if (axis.Automatic) { return; }
            axis.SetMinMax(Min, Max);
        }
    }
    public static class TChartMixIn {
        public static double ToDblForTChart(this DateTime value) {
            return Steema.TeeChart.Utils.DateTime(value);
        }
        /// <summary>
        /// TeeChart measures time in days, so 12 hours becomes 0.5.
        /// </summary>
        public static double ToDblForTChart(this TimeSpan value) {
            return value.TotalDays;
        }
        public static DateTime ToDateTimeForTChart(this double value) {
            return Steema.TeeChart.Utils.DateTime(value);
        }
        /// <summary>
        /// Treats the span's day count as a TeeChart date serial.
        /// </summary>
        public static DateTime ToDateTimeForTChart(this TimeSpan value) {
            return value.ToDblForTChart().ToDateTimeForTChart();
        }
        public static TimeSpan ToTimeSpanForTChart(this double value) {
            return TimeSpan.FromDays(value);
        }
        public static TimeSpan ToTimeSpanForTChart(this DateTime value) {
            return value.ToDblForTChart().ToTimeSpanForTChart();
        }
        /// <summary>
        /// Returns the min or max coordinate along axis for this series, counting only points whose
        /// coordinate on the series' other axis lies within that axis's current Minimum..Maximum.
        /// Series not bound to axis give NaN.
        /// </summary>
        internal static double MinMaxInView(this Steema.TeeChart.Styles.Series series, bool isMin, Steema.TeeChart.Axis axis) {
            double ret = Double.NaN;
            if (series == null) { return ret; }
            if (axis == null) { return ret; }
            if (series.Count <= 0) { return ret; }
            if (axis.Horizontal && series.GetHorizAxis != axis) { return ret; }
            if (axis.Horizontal.Not() && series.GetVertAxis != axis) { return ret; }
            var viewAxis = axis.Horizontal ? series.GetVertAxis : series.GetHorizAxis;
            for (int i = 0; i < series.Count; ++i) {
                var p = series[i];
                if ((axis.Horizontal ? p.Y : p.X).IsBetween(viewAxis.Minimum, viewAxis.Maximum).Not()) { continue; }
                double v = axis.Horizontal ? p.X : p.Y;
                if (!ret.IsValue()) { ret = v; }
                if (v.IsValue()) { ret = isMin ? ret.ToUnder(v) : ret.ToOver(v); }
            }
            return ret;
        }
        public static double MinInView(this Steema.TeeChart.Styles.Series series, Steema.TeeChart.Axis axis) {
            return series.MinMaxInView(true, axis);
        }
        public static double MaxInView(this Steema.TeeChart.Styles.Series series, Steema.TeeChart.Axis axis) {
            return series.MinMaxInView(false, axis);
        }
        /// <summary>
        /// A visible dark back wall switches to the dark-background palette.
        /// </summary>
        public static Color GetStandardColor(this Steema.TeeChart.TChart chart, int index) {
            return GetStandardColor(index, chart.Walls.Visible && chart.Walls.Back.Color.IsDark());
        }
        public static Color GetStandardColor(int index) { return GetStandardColor(index, false); }
        public static Color GetStandardColor(int index, bool isDarkBackColor) {
            if (isDarkBackColor) {
                // The dark variant uses a milder second-round dimming (0.6) and then inverts the
                // color's brightness.
                return GetStandardColor(index, 1.0F, 1.0F, 0.6F).InvertBrightness();
            } else {
                return GetStandardColor(index, 1.0F, 1.0F, 0.5F);
            }
        }
        public static Color GetStandardBarColor(this Steema.TeeChart.TChart chart, int index) {
            return GetStandardBarColor(index);
        }
        public static Color GetStandardBarColor(int index) {
            return GetStandardColor(index, 1.0F, 0.6F, 0.75F);
        }
        /// <summary>
        /// Builds a 22-entry cycle from 11 base HSV hues. Indexes 11..21 repeat those hues with
        /// value scaled by vK1. For example, index 13 is hue 0 at v*vK1, and index 22 wraps back to
        /// index 0. Negative indexes throw.
        /// </summary>
        private static Color GetStandardColor(int index, float v, float s, float vK1) {
            if (index < 0) { throw Exceptions.ArgumentOutOfRange("index"); }
            index %= 22;
            if (index >= 11) { v *= vK1; }
            return ObjectMixIn.Switch(index % 11).Case<Hsv>(0, new Hsv(120f, s, v * 0.6F))
                .Case(1, new Hsv(240f, s, v))
                .Case(2, new Hsv(0f, s, v))
                .Case(3, new Hsv(0f, 0f, v * 0.5F))
                .Case(4, new Hsv(60f, s, v * 0.6F))
                .Case(5, new Hsv(300, s, v * 0.8F))
                .Case(6, new Hsv(180, s, v * 0.6F))
                .Case(7, new Hsv(30, s, v))
                .Case(8, new Hsv(210, s, v))
                .Case(9, new Hsv(270, s, v * 0.9F))
                .Case(10, new Hsv(330, s, v)).Exception().ToColor();
        }
        /// <summary>
        /// Clears the recorded zoom steps first and then calls Undo.
        /// </summary>
        public static void ResetZoom(this TChart chart) {
            chart.Zoom.HistorySteps.Clear();
            chart.Zoom.Undo();
        }
        /// <summary>
        /// 位置にある系列を取得する(TChart.CalcClickedSerie()よりこちらが信頼性が高い)
        /// </summary>
        public static Steema.TeeChart.Styles.Series GetHitSeries(this TChart chart, int x, int y) {
            // Series are tested in collection order, and the first hit wins. Returns null when
            // none is hit.
            foreach (Steema.TeeChart.Styles.Series series in chart.Series) {
                if (series.IsHit(x, y)) { return series; }
            }
            return null;
        }
        /// <summary>
        /// A null argument leaves that setting unchanged.
        /// </summary>
        public static void SetParam(this Steema.TeeChart.Header ctl, bool? visible, float? fontSize) {
            if (visible.HasValue) { ctl.Visible = visible.Value; }
            if (fontSize.HasValue) { ctl.Font.SizeFloat = fontSize.Value; }
        }
    }
    /// <summary>
    /// Annotation whose text stays centered on the donut's circle. It uses the chart header's font
    /// and has no background.
    /// </summary>
    internal class DonutCenterAnnotation : Steema.TeeChart.Tools.Annotation {
        private Steema.TeeChart.Styles.Donut Donut { get; }
        public DonutCenterAnnotation(Steema.TeeChart.Styles.Donut donut) : base() {
            this.Donut = donut;
            this.TextAlign = StringAlignment.Center;
            this.Shape.Font.Name = donut.Chart.Header.Font.Name;
            this.Shape.Transparent = true;
        }
        /// <summary>
        /// Centers the text block on the donut's circle center and ignores the margins.
        /// </summary>
        protected override void CalcTempPosition(out int x, out int y, int tmpW, int tmpH, int horizMargin, int vertMargin) {
            x = this.Donut.CircleXCenter - tmpW / 2;
            y = this.Donut.CircleYCenter - tmpH / 2;
        }
    }
    public class AxisLinkageAnnotation : Steema.TeeChart.Tools.Annotation {
        public Steema.TeeChart.Axis XAxis { get; set; }
        public Steema.TeeChart.Axis YAxis { get; set; }
        public double XValue { get; set; }
        public double YValue { get; set; }
        public int? Top { get; set; }
        public int? Left { get; set; }
        /// <summary>
        /// Takes the base position first, then replaces each coordinate with the pixel position of
        /// its axis value, or with the fixed Left or Top. Writing the result to Shape keeps the
        /// annotation tracking the axes on each redraw.
        /// </summary>
        protected override void CalcTempPosition(out int x, out int y, int tmpW, int tmpH, int horizMargin, int vertMargin) {
            base.CalcTempPosition(out x, out y, tmpW, tmpH, horizMargin, vertMargin);
            if (this.XAxis != null) { x = this.XAxis.CalcXPosValue(this.XValue); }
            else if (this.Left.HasValue) { x = this.Left.Value; }
            if (this.YAxis != null) { y = this.YAxis.CalcYPosValue(this.YValue); }
            else if (this.Top.HasValue) { y = this.Top.Value; }
            this.Shape.Left = x;
            this.Shape.Top = y;
        }
    }
}
