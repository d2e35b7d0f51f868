/*
 * Plots machine-tool stroke limits and grouping data as clickable points on a TeeChart graph, and
 * reports point clicks to subscribers. Init must supply the sequence before Draw runs, because
 * Draw reads Seq without a null check. Draw rebuilds every series on each call. It draws each
 * visible machine's stroke as two lines meeting at its corner, labels machines whose rounded
 * strokes coincide, and adds one point per eligible grouping entry. ResetZoom and the UndoneZoom
 * handler share the IsResetingZoom flag so that a reset cannot start another reset.
 */
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Controls;
using EvlaTix.ViewerPluginBase;
using GalleVio;
using Steema.TeeChart;
using Steema.TeeChart.Drawing;
using Steema.TeeChart.Styles;
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using AxisMixIn = Ralvero.Common.UI.AxisMixIn;
using ControlMixIn = Ralvero.Common.UI.ControlMixIn;
using IDictionaryMixIn = Ralvero.Common.Data.IDictionaryMixIn;
using IEnumerableMixIn = Ralvero.Common.Data.IEnumerableMixIn;
using IListMixIn = Ralvero.Common.Data.IListMixIn;
using SeriesMixIn = Ralvero.Common.UI.SeriesMixIn;
using StringMixIn = Ralvero.Common.Data.StringMixIn;
using TChartMixIn = Ralvero.Common.UI.TChartMixIn;

namespace EvlaTix.MachineToolsGroupingPlugin.Ctrls
{
    public class GroupingGraphCtrl : UserControl
    {
        private const string DesignFontName = "||ＭＳ Ｐゴシック||";

        private System.ComponentModel.IContainer components = null;
        private TChartEx graph;

        private MachineToolsGroupingSeq Seq { get; set; }
        private bool IsResetingZoom { get; set; } = false;
        /// <summary>
        /// Falls back to None when Init has not yet supplied a sequence.
        /// </summary>
        private MachineToolType McType => Seq?.SelectedMachineToolType ?? MachineToolType.None;
        private float FontSize => 9 * ControlMixIn.ForcedFontSizeRate;
        /// <summary>
        /// Starts with an empty handler, so invoking the event with no subscribers does not throw.
        /// </summary>
        public event EventHandler<GroupingPartsNumData> OnClickPoint = (_, _) => { };

        public GroupingGraphCtrl()
        {
            this.InitializeComponent();

            // In design mode the control keeps only the InitializeComponent settings.
            if (Program.IsDesignMode) return;

            Gui.Init(this);

            this.ChangeFont();

            this.RefreshTabIndex();

            graph.Header.Visible = true;
            graph.Header.Font.SizeFloat = FontSize + 2.8f;
            // The header text takes the chart's back color, which InitializeComponent sets to
            // Transparent.
            graph.Header.Font.Color = graph.BackColor;
            graph.Header.Text = "||グルーピング||";
            graph.Header.TextAlign = StringAlignment.Center;

            graph.XAxis.Visible = true;
            graph.XAxis.Automatic = true;
            graph.XAxis.Title.Font.SizeFloat = FontSize + 0.8f;
            graph.XAxis.Labels.Font.SizeFloat = FontSize;
            graph.XAxis.SetLimitMin(0);

            graph.YAxis.Visible = true;
            graph.YAxis.Automatic = true;
            graph.YAxis.Title.Font.SizeFloat = FontSize + 0.8f;
            graph.YAxis.Labels.Font.SizeFloat = FontSize;
            graph.YAxis.SetLimitMin(0);

            graph.Zoom.Allow = true;
            graph.Zoom.Animated = false;
            graph.Panning.Allow = ScrollModes.Both;
            graph.Panning.MouseButton = MouseButtons.Right;

            graph.Panel.MarginTop = 10;
            graph.Panel.MarginBottom = 10;
            graph.Panel.MarginLeft = 10;
            graph.Panel.MarginRight = 10;

            graph.Legend.Visible = false;
            graph.ShowPosLabel = true;

            graph.SetAllFontName(ControlMixIn.ForcedFontName);
            graph.Refresh();
        }

        public void Init(MachineToolsGroupingSeq seq)
        {
            Seq = seq;
        }

        /// <summary>
        /// Clears all series first, so repeated calls replace the plot instead of adding to it;
        /// pass resetZoom to refit the axes after drawing.
        /// </summary>
        public void Draw(bool resetZoom = false)
        {
            graph.Series.Clear();

            var xTitle = graph.XAxis.Title;
            var yTitle = graph.YAxis.Title;
            (xTitle.Caption, yTitle.Caption) = McType.GetStrokeNames();
            graph.RefreshPosLabel();

            this.ChangeFont();

            // Keys are the strokes rounded to whole numbers, so machines at (799.6, 500.2) and
            // (800.4, 499.8) both map to "800,500" and share the single label "A & B".
            var strokesAndMcNames = new Dictionary<string, List<string>>();
            Seq.VisibleMcs.ForEach(mc =>
            {
                var strokes = mc.GetStrokes(McType);
                AddLineStroke(strokes);

                strokesAndMcNames.GetOrAdd(strokesStr(), new List<string>()).Add(mc.Name);

                string strokesStr() => $"{strokes.Item1.Round(0).ToInt()},{strokes.Item2.Round(0).ToInt()}";
            });
            strokesAndMcNames.ForEach((strokesStr, mcNames) =>
            {
                // Parses the key back into coordinates, so the label sits at the rounded corner,
                // not the exact stroke.
                var ss = strokesStr.Split(',')
                    .ToList(s => s.ToDbl());
                (double x, double y) = (ss.ValueOrDefault(0), ss.ValueOrDefault(1));

                AddTextShape(x, y, mcNames.JoinStr(" & "), MachineToolsGroupingSeq.GetMcColor().Blend(Color.Black, 0.3));
            });

            Seq.GroupingPartsNumDataList.ForEach((e, data) =>
            {
                // Hidden or read-only entries get no point and so cannot be clicked.
                if (data.VisibleGraph.Not() || data.IsReadOnly)
                    return;

                var (x, y) = data.GetEstimatedWorkSize(McType);
                var p = AddPointSeries(x, y, data.GraphColor);
                // The tag carries the data back to Point_Click.
                p.Tag = data;
                p.Cursor = Cursors.Hand;
                p.Click += Point_Click;
            });

            if (resetZoom)
                ResetZoom();

            graph.Refresh();
        }

        private void Point_Click(object o, MouseEventArgs e)
        {
            Seq.Lock(() =>
            {
                // Clicks from a sender that is not a Points series carrying grouping data are
                // ignored; the event is raised while Seq.Lock is held.
                if ((o as Points)?.Tag is not GroupingPartsNumData data)
                    return;

                OnClickPoint(this, data);
            });
        }

        private Points AddPointSeries(double x, double y, Color color,
            PointerStyles style = PointerStyles.Circle, int size = 4)
        {
            var series = graph.AddPointSeries(x, y, color);
            series.Pointer.Pen.Color = color;
            series.Pointer.Style = style;
            series.Pointer.HorizSize = size;
            series.Pointer.VertSize = size;
            // NaN coordinates are treated as null points by the series.
            series.TreatNaNAsNull = true;
            series.SetNullIfNaN();
            return series;
        }

        private void AddLineSeries(List<double> xs, List<double> ys, Color color)
        {
            var series = graph.AddLineSeries(xs, ys, color);
            series.LinePen.Width = 2;
            series.LinePen.Style = System.Drawing.Drawing2D.DashStyle.Solid;
            series.TreatNaNAsNull = true;
            series.SetNullIfNaN();
        }

        private void AddLineStroke((double x, double y) stroke)
        {
            var color = MachineToolsGroupingSeq.GetMcColor();
            // A horizontal line from (0, y) to (x, y) and a vertical one from (x, 0) to (x, y)
            // mark the stroke corner; a stroke of (300, 200) meets at (300, 200).
            AddLineSeries([0, stroke.x], [stroke.y, stroke.y], color);
            AddLineSeries([stroke.x, stroke.x], [0, stroke.y], color);

            // A zero stroke collapses both lines to the origin, so a rectangle marker is drawn
            // there to keep it visible.
            if (stroke.x.Nearly0() && stroke.y.Nearly0())
                AddPointSeries(0, 0, color, PointerStyles.Rectangle);
        }

        private void AddTextShape(double x, double y, string txt, Color color)
        {
            var shape = graph.AddText(x, y, txt, Math.Round(FontSize * 0.9).ToInt());
            shape.Font.Color = color;
            // A label at the origin is centered; any other label is right-aligned.
            shape.HorizAlignment = x.Nearly0() && y.Nearly0() ? ShapeTextHorizAlign.Center : ShapeTextHorizAlign.Right;
            shape.VertAlignment = ShapeTextVertAlign.Bottom;
        }

        /// <summary>
        /// Undoing a zoom triggers a full reset with padding; the flag check skips the call when
        /// the undo came from ResetZoom itself.
        /// </summary>
        private void graph_UndoneZoom(object sender, EventArgs e)
        {
            if (IsResetingZoom)
                return;

            ResetZoom();
        }

        public void ResetZoom()
        {
            if (IsResetingZoom)
                return;

            try
            {
                IsResetingZoom = true;

                graph.ResetZoom();
                // Leaves 5% headroom above the data, for example a maximum of 800 gives an axis
                // top of 840.
                graph.XAxis.SetMinMax(0, graph.XAxis.MaxXValue * 1.05);
                graph.YAxis.SetMinMax(0, graph.YAxis.MaxYValue * 1.05);
            }
            finally
            {
                // Cleared in finally, so a failing reset does not leave later resets blocked.
                IsResetingZoom = false;
            }
        }

        protected override void Dispose(bool disposing)
        {
            if (disposing && components != null)
                components.Dispose();

            base.Dispose(disposing);
        }

        /// <summary>
        /// Sets the same white and gray bevel colors in both Color and string form.
        /// </summary>
        private static void InitBevel(Steema.TeeChart.Drawing.Shape shape)
        {
            shape.Bevel.ColorOne = Color.FromArgb(255, 255, 255);
            shape.Bevel.ColorTwo = Color.FromArgb(128, 128, 128);
            shape.Bevel.StringColorOne = "FFFFFFFF";
            shape.Bevel.StringColorTwo = "FF808080";
        }

        private static void InitTextShape(TextShape shape)
        {
            InitBevel(shape);
            shape.Font.Name = DesignFontName;
        }

        /// <summary>
        /// Sets up the chart as fixed 2D axes from 0 to 100, with zoom, panning, header and
        /// position label off. The constructor later enables these and makes the X and Y axes
        /// automatic, so its values override the ones set here. The UndoneZoom subscription here is
        /// what connects zoom undo to ResetZoom.
        /// </summary>
        private void InitializeComponent()
        {
            graph = new TChartEx();
            SuspendLayout();

            graph.Aspect.View3D = false;

            var axes = new Axis[]
            {
                graph.Axes.Bottom,
                graph.Axes.Depth,
                graph.Axes.DepthTop,
                graph.Axes.Left,
                graph.Axes.Right,
                graph.Axes.Top,
            };
            foreach (var axis in axes)
            {
                axis.Automatic = false;
                axis.AutomaticMaximum = false;
                axis.AutomaticMinimum = false;
                axis.AxisPen.Width = 1;
                InitTextShape(axis.Labels);
                axis.Labels.Font.Size = 9;
                axis.Labels.Font.SizeFloat = 9f;
                axis.Labels.Separation = 1;
                axis.Labels.ValueFormat = "0.#####;;0";
                axis.Maximum = 100;
                axis.MaximumOffset = 1;
                axis.Minimum = 0;
                axis.MinimumOffset = 1;
                axis.MinorTicks.Color = Color.Black;
                axis.MinorTicks.Length = 1;
                axis.PositionUnits = PositionUnits.Percent;
                axis.Ticks.Color = Color.Black;
                axis.Ticks.Length = 3;
                InitTextShape(axis.Title);
                axis.Title.Font.Size = 9;
                axis.Title.Font.SizeFloat = 9f;
            }
            graph.Axes.Depth.LabelsAsSeriesTitles = true;
            graph.Axes.Depth.RelativePosition = 1;
            graph.Axes.DepthTop.LabelsAsSeriesTitles = true;
            graph.Axes.Right.RelativePosition = 1;
            graph.Axes.Right.Visible = false;
            graph.Axes.Top.RelativePosition = 1;
            graph.Axes.Top.Visible = false;

            graph.BackColor = Color.Transparent;
            graph.BufferStyle = BufferStyle.OptimizedBuffer;
            graph.CanMovePosLabelToHorizon = false;
            graph.Dock = DockStyle.Fill;

            InitTextShape(graph.Footer);

            InitBevel(graph.Header);
            graph.Header.Font.Brush.Color = Color.Black;
            graph.Header.Font.Name = DesignFontName;
            graph.Header.Lines = new string[0];
            graph.Header.Visible = false;

            InitTextShape(graph.Legend);
            graph.Legend.LegendStyle = LegendStyles.Series;
            InitTextShape(graph.Legend.Title);
            graph.Legend.Visible = false;

            graph.Location = new System.Drawing.Point(0, 0);
            graph.Name = "graph";

            InitBevel(graph.Panel);
            graph.Panel.Bevel.Outer = BevelStyles.None;
            graph.Panel.Brush.Color = Color.FromArgb(216, 216, 216);
            graph.Panel.Brush.Gradient.Visible = false;
            graph.Panel.MarginBottom = 6;
            graph.Panel.MarginLeft = 6;
            graph.Panel.MarginRight = 6;
            graph.Panel.MarginTop = 12;
            graph.Panel.MarginUnits = PanelMarginUnits.Pixels;
            graph.Panel.Transparent = true;

            graph.Panning.Allow = ScrollModes.None;
            graph.PosLabelBackColor = SystemColors.ControlLight;
            graph.PosLabelForeColor = SystemColors.ControlText;
            graph.PosLabelTextAlign = Way2H.Right;
            graph.ShowPosLabel = false;
            graph.Size = new System.Drawing.Size(400, 300);

            InitTextShape(graph.SubFooter);
            InitTextShape(graph.SubHeader);

            graph.TabIndex = 1;

            InitBevel(graph.Walls.Back);
            graph.Walls.Back.Brush.Color = Color.White;
            graph.Walls.Back.Brush.Gradient.Visible = false;
            InitBevel(graph.Walls.Bottom);
            InitBevel(graph.Walls.Left);
            InitBevel(graph.Walls.Right);

            graph.WheelZoomAllow = null;
            graph.Zoom.Allow = false;
            graph.Zoom.AnimatedSteps = 16;
            graph.Zoom.Brush.Color = Color.Blue;
            graph.Zoom.Brush.Visible = false;
            graph.Zoom.History = true;
            graph.Zoom.MinPixels = 4;
            graph.Zoom.Pen.Color = Color.Blue;
            graph.UndoneZoom += graph_UndoneZoom;

            AutoScaleMode = AutoScaleMode.None;
            Controls.Add(graph);
            Name = "GroupingGraphCtrl";
            Size = new System.Drawing.Size(400, 300);
            ResumeLayout(false);
        }
    }
}
