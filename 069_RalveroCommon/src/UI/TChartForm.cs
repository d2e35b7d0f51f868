/*
 * Shows one TChartEx chart filling a form titled "Graph". InitializeComponent builds the chart in
 * 2D with fixed 0–100 axis ranges, and hides the right and top axes, the legend and the header.
 * The constructor then replaces every text element's font name with the shared resource font.
 * Callers reach the chart through the public Chart field.
 */
namespace Ralvero.Common.UI
{
    using Ralvero.Common.Data;
    using System.Windows.Forms;
    using Steema.TeeChart;

    internal class TChartForm : Form
    {
        private System.ComponentModel.IContainer components;
        public TChartEx Chart;

        public TChartForm()
        {
            // Must run first, because it creates Chart, which every following line dereferences.
            this.InitializeComponent();
            ControlMixIn.ChangeFont(this);
            // Replaces the font name InitializeComponent gave each axis label, title, legend,
            // header and footer.
            this.Chart.Axes.Bottom.Labels.Font.Name = ResString.FontName;
            this.Chart.Axes.Bottom.Title.Font.Name = ResString.FontName;

            this.Chart.Axes.Depth.Labels.Font.Name = ResString.FontName;
            this.Chart.Axes.Depth.Title.Font.Name = ResString.FontName;

            this.Chart.Axes.DepthTop.Labels.Font.Name = ResString.FontName;
            this.Chart.Axes.DepthTop.Title.Font.Name = ResString.FontName;

            this.Chart.Axes.Left.Labels.Font.Name = ResString.FontName;
            this.Chart.Axes.Left.Title.Font.Name = ResString.FontName;

            this.Chart.Axes.Right.Labels.Font.Name = ResString.FontName;
            this.Chart.Axes.Right.Title.Font.Name = ResString.FontName;

            this.Chart.Axes.Top.Labels.Font.Name = ResString.FontName;
            this.Chart.Axes.Top.Title.Font.Name = ResString.FontName;

            this.Chart.Footer.Font.Name = ResString.FontName;
            this.Chart.Header.Font.Name = ResString.FontName;

            this.Chart.Legend.Font.Name = ResString.FontName;
            this.Chart.Legend.Title.Font.Name = ResString.FontName;

            this.Chart.SubFooter.Font.Name = ResString.FontName;
            this.Chart.SubHeader.Font.Name = ResString.FontName;
        }
 
        private static string ResStr(int no)
        {
            // Looks up resource text number no, keyed by this class's name.
            return Program.ResStr.Get(nameof(TChartForm), no);
        }

        protected override void Dispose(bool disposing)
        {
            // Releases designer-held components only on explicit disposal, not during
            // finalization.
            if (disposing && (this.components != null))
            {
                this.components.Dispose();
            }
            base.Dispose(disposing);
        }

        private void InitializeComponent()
        {
            this.Chart = new TChartEx();
            this.SuspendLayout();
            // 
            // Chart
            // 
            this.Chart.Aspect.View3D = false;
            this.Chart.Axes.Bottom.Automatic = false;
            this.Chart.Axes.Bottom.AutomaticMaximum = false;
            this.Chart.Axes.Bottom.AutomaticMinimum = false;
            this.Chart.Axes.Bottom.AxisPen.Width = 1;
            this.Chart.Axes.Bottom.Labels.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            this.Chart.Axes.Bottom.Labels.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            this.Chart.Axes.Bottom.Labels.Bevel.StringColorOne = "FFFFFFFF";
            this.Chart.Axes.Bottom.Labels.Bevel.StringColorTwo = "FF808080";
            this.Chart.Axes.Bottom.Labels.Font.Name = "||ＭＳ Ｐゴシック||";
            this.Chart.Axes.Bottom.Labels.Font.Size = 9;
            this.Chart.Axes.Bottom.Labels.Font.SizeFloat = 9F;
            this.Chart.Axes.Bottom.Labels.Separation = 1;
            this.Chart.Axes.Bottom.Labels.ValueFormat = "0.#####;;0";
            this.Chart.Axes.Bottom.Maximum = 100;
            this.Chart.Axes.Bottom.MaximumOffset = 1;
            this.Chart.Axes.Bottom.Minimum = 0;
            this.Chart.Axes.Bottom.MinimumOffset = 1;
            this.Chart.Axes.Bottom.MinorTicks.Color = System.Drawing.Color.Black;
            this.Chart.Axes.Bottom.MinorTicks.Length = 1;
            this.Chart.Axes.Bottom.PositionUnits = Steema.TeeChart.PositionUnits.Pixels;
            this.Chart.Axes.Bottom.Ticks.Color = System.Drawing.Color.Black;
            this.Chart.Axes.Bottom.Ticks.Length = 3;
            this.Chart.Axes.Bottom.Title.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            this.Chart.Axes.Bottom.Title.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            this.Chart.Axes.Bottom.Title.Bevel.StringColorOne = "FFFFFFFF";
            this.Chart.Axes.Bottom.Title.Bevel.StringColorTwo = "FF808080";
            this.Chart.Axes.Bottom.Title.Font.Name = "||ＭＳ Ｐゴシック||";
            this.Chart.Axes.Bottom.Title.Font.Size = 9;
            this.Chart.Axes.Bottom.Title.Font.SizeFloat = 9F;
            this.Chart.Axes.Depth.Automatic = false;
            this.Chart.Axes.Depth.AutomaticMaximum = false;
            this.Chart.Axes.Depth.AutomaticMinimum = false;
            this.Chart.Axes.Depth.AxisPen.Width = 1;
            this.Chart.Axes.Depth.Labels.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            this.Chart.Axes.Depth.Labels.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            this.Chart.Axes.Depth.Labels.Bevel.StringColorOne = "FFFFFFFF";
            this.Chart.Axes.Depth.Labels.Bevel.StringColorTwo = "FF808080";
            this.Chart.Axes.Depth.Labels.Font.Name = "||ＭＳ Ｐゴシック||";
            this.Chart.Axes.Depth.Labels.Font.Size = 9;
            this.Chart.Axes.Depth.Labels.Font.SizeFloat = 9F;
            this.Chart.Axes.Depth.Labels.Separation = 1;
            this.Chart.Axes.Depth.Labels.ValueFormat = "0.#####;;0";
            this.Chart.Axes.Depth.LabelsAsSeriesTitles = true;
            this.Chart.Axes.Depth.Maximum = 100;
            this.Chart.Axes.Depth.MaximumOffset = 1;
            this.Chart.Axes.Depth.Minimum = 0;
            this.Chart.Axes.Depth.MinimumOffset = 1;
            this.Chart.Axes.Depth.MinorTicks.Color = System.Drawing.Color.Black;
            this.Chart.Axes.Depth.MinorTicks.Length = 1;
            this.Chart.Axes.Depth.PositionUnits = Steema.TeeChart.PositionUnits.Pixels;
            this.Chart.Axes.Depth.RelativePosition = 1;
            this.Chart.Axes.Depth.Ticks.Color = System.Drawing.Color.Black;
            this.Chart.Axes.Depth.Ticks.Length = 3;
            this.Chart.Axes.Depth.Title.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            this.Chart.Axes.Depth.Title.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            this.Chart.Axes.Depth.Title.Bevel.StringColorOne = "FFFFFFFF";
            this.Chart.Axes.Depth.Title.Bevel.StringColorTwo = "FF808080";
            this.Chart.Axes.Depth.Title.Font.Name = "||ＭＳ Ｐゴシック||";
            this.Chart.Axes.Depth.Title.Font.Size = 9;
            this.Chart.Axes.Depth.Title.Font.SizeFloat = 9F;
            this.Chart.Axes.DepthTop.Automatic = false;
            this.Chart.Axes.DepthTop.AutomaticMaximum = false;
            this.Chart.Axes.DepthTop.AutomaticMinimum = false;
            this.Chart.Axes.DepthTop.AxisPen.Width = 1;
            this.Chart.Axes.DepthTop.Labels.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            this.Chart.Axes.DepthTop.Labels.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            this.Chart.Axes.DepthTop.Labels.Bevel.StringColorOne = "FFFFFFFF";
            this.Chart.Axes.DepthTop.Labels.Bevel.StringColorTwo = "FF808080";
            this.Chart.Axes.DepthTop.Labels.Font.Name = "||ＭＳ Ｐゴシック||";
            this.Chart.Axes.DepthTop.Labels.Font.Size = 9;
            this.Chart.Axes.DepthTop.Labels.Font.SizeFloat = 9F;
            this.Chart.Axes.DepthTop.Labels.Separation = 1;
            this.Chart.Axes.DepthTop.Labels.ValueFormat = "0.#####;;0";
            this.Chart.Axes.DepthTop.LabelsAsSeriesTitles = true;
            this.Chart.Axes.DepthTop.Maximum = 100;
            this.Chart.Axes.DepthTop.MaximumOffset = 1;
            this.Chart.Axes.DepthTop.Minimum = 0;
            this.Chart.Axes.DepthTop.MinimumOffset = 1;
            this.Chart.Axes.DepthTop.MinorTicks.Color = System.Drawing.Color.Black;
            this.Chart.Axes.DepthTop.MinorTicks.Length = 1;
            this.Chart.Axes.DepthTop.PositionUnits = Steema.TeeChart.PositionUnits.Pixels;
            this.Chart.Axes.DepthTop.Ticks.Color = System.Drawing.Color.Black;
            this.Chart.Axes.DepthTop.Ticks.Length = 3;
            this.Chart.Axes.DepthTop.Title.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            this.Chart.Axes.DepthTop.Title.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            this.Chart.Axes.DepthTop.Title.Bevel.StringColorOne = "FFFFFFFF";
            this.Chart.Axes.DepthTop.Title.Bevel.StringColorTwo = "FF808080";
            this.Chart.Axes.DepthTop.Title.Font.Name = "||ＭＳ Ｐゴシック||";
            this.Chart.Axes.DepthTop.Title.Font.Size = 9;
            this.Chart.Axes.DepthTop.Title.Font.SizeFloat = 9F;
            this.Chart.Axes.Left.Automatic = false;
            this.Chart.Axes.Left.AutomaticMaximum = false;
            this.Chart.Axes.Left.AutomaticMinimum = false;
            this.Chart.Axes.Left.AxisPen.Width = 1;
            this.Chart.Axes.Left.Labels.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            this.Chart.Axes.Left.Labels.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            this.Chart.Axes.Left.Labels.Bevel.StringColorOne = "FFFFFFFF";
            this.Chart.Axes.Left.Labels.Bevel.StringColorTwo = "FF808080";
            this.Chart.Axes.Left.Labels.Font.Name = "||ＭＳ Ｐゴシック||";
            this.Chart.Axes.Left.Labels.Font.Size = 9;
            this.Chart.Axes.Left.Labels.Font.SizeFloat = 9F;
            this.Chart.Axes.Left.Labels.Separation = 1;
            this.Chart.Axes.Left.Labels.ValueFormat = "0.#####;;0";
            this.Chart.Axes.Left.Maximum = 100;
            this.Chart.Axes.Left.MaximumOffset = 1;
            this.Chart.Axes.Left.Minimum = 0;
            this.Chart.Axes.Left.MinimumOffset = 1;
            this.Chart.Axes.Left.MinorTicks.Color = System.Drawing.Color.Black;
            this.Chart.Axes.Left.MinorTicks.Length = 1;
            this.Chart.Axes.Left.PositionUnits = Steema.TeeChart.PositionUnits.Pixels;
            this.Chart.Axes.Left.Ticks.Color = System.Drawing.Color.Black;
            this.Chart.Axes.Left.Ticks.Length = 3;
            this.Chart.Axes.Left.Title.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            this.Chart.Axes.Left.Title.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            this.Chart.Axes.Left.Title.Bevel.StringColorOne = "FFFFFFFF";
            this.Chart.Axes.Left.Title.Bevel.StringColorTwo = "FF808080";
            this.Chart.Axes.Left.Title.Font.Name = "||ＭＳ Ｐゴシック||";
            this.Chart.Axes.Left.Title.Font.Size = 9;
            this.Chart.Axes.Left.Title.Font.SizeFloat = 9F;
            this.Chart.Axes.Right.Automatic = false;
            this.Chart.Axes.Right.AutomaticMaximum = false;
            this.Chart.Axes.Right.AutomaticMinimum = false;
            this.Chart.Axes.Right.AxisPen.Width = 1;
            this.Chart.Axes.Right.Labels.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            this.Chart.Axes.Right.Labels.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            this.Chart.Axes.Right.Labels.Bevel.StringColorOne = "FFFFFFFF";
            this.Chart.Axes.Right.Labels.Bevel.StringColorTwo = "FF808080";
            this.Chart.Axes.Right.Labels.Font.Name = "||ＭＳ Ｐゴシック||";
            this.Chart.Axes.Right.Labels.Font.Size = 9;
            this.Chart.Axes.Right.Labels.Font.SizeFloat = 9F;
            this.Chart.Axes.Right.Labels.Separation = 1;
            this.Chart.Axes.Right.Labels.ValueFormat = "0.#####;;0";
            this.Chart.Axes.Right.Maximum = 100;
            this.Chart.Axes.Right.MaximumOffset = 1;
            this.Chart.Axes.Right.Minimum = 0;
            this.Chart.Axes.Right.MinimumOffset = 1;
            this.Chart.Axes.Right.MinorTicks.Color = System.Drawing.Color.Black;
            this.Chart.Axes.Right.MinorTicks.Length = 1;
            this.Chart.Axes.Right.PositionUnits = Steema.TeeChart.PositionUnits.Pixels;
            this.Chart.Axes.Right.RelativePosition = 1;
            this.Chart.Axes.Right.Ticks.Color = System.Drawing.Color.Black;
            this.Chart.Axes.Right.Ticks.Length = 3;
            this.Chart.Axes.Right.Title.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            this.Chart.Axes.Right.Title.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            this.Chart.Axes.Right.Title.Bevel.StringColorOne = "FFFFFFFF";
            this.Chart.Axes.Right.Title.Bevel.StringColorTwo = "FF808080";
            this.Chart.Axes.Right.Title.Font.Name = "||ＭＳ Ｐゴシック||";
            this.Chart.Axes.Right.Title.Font.Size = 9;
            this.Chart.Axes.Right.Title.Font.SizeFloat = 9F;
            this.Chart.Axes.Right.Visible = false;
            this.Chart.Axes.Top.Automatic = false;
            this.Chart.Axes.Top.AutomaticMaximum = false;
            this.Chart.Axes.Top.AutomaticMinimum = false;
            this.Chart.Axes.Top.AxisPen.Width = 1;
            this.Chart.Axes.Top.Labels.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            this.Chart.Axes.Top.Labels.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            this.Chart.Axes.Top.Labels.Bevel.StringColorOne = "FFFFFFFF";
            this.Chart.Axes.Top.Labels.Bevel.StringColorTwo = "FF808080";
            this.Chart.Axes.Top.Labels.Font.Name = "||ＭＳ Ｐゴシック||";
            this.Chart.Axes.Top.Labels.Font.Size = 9;
            this.Chart.Axes.Top.Labels.Font.SizeFloat = 9F;
            this.Chart.Axes.Top.Labels.Separation = 1;
            this.Chart.Axes.Top.Labels.ValueFormat = "0.#####;;0";
            this.Chart.Axes.Top.Maximum = 100;
            this.Chart.Axes.Top.MaximumOffset = 1;
            this.Chart.Axes.Top.Minimum = 0;
            this.Chart.Axes.Top.MinimumOffset = 1;
            this.Chart.Axes.Top.MinorTicks.Color = System.Drawing.Color.Black;
            this.Chart.Axes.Top.MinorTicks.Length = 1;
            this.Chart.Axes.Top.PositionUnits = Steema.TeeChart.PositionUnits.Pixels;
            this.Chart.Axes.Top.RelativePosition = 1;
            this.Chart.Axes.Top.Ticks.Color = System.Drawing.Color.Black;
            this.Chart.Axes.Top.Ticks.Length = 3;
            this.Chart.Axes.Top.Title.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            this.Chart.Axes.Top.Title.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            this.Chart.Axes.Top.Title.Bevel.StringColorOne = "FFFFFFFF";
            this.Chart.Axes.Top.Title.Bevel.StringColorTwo = "FF808080";
            this.Chart.Axes.Top.Title.Font.Name = "||ＭＳ Ｐゴシック||";
            this.Chart.Axes.Top.Title.Font.Size = 9;
            this.Chart.Axes.Top.Title.Font.SizeFloat = 9F;
            this.Chart.Axes.Top.Visible = false;
            this.Chart.BufferStyle = Steema.TeeChart.Drawing.BufferStyle.ResizeOnly;
            this.Chart.CanMovePosLabelToHorizon = false;
            this.Chart.Dock = System.Windows.Forms.DockStyle.Fill;
            this.Chart.Footer.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            this.Chart.Footer.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            this.Chart.Footer.Bevel.StringColorOne = "FFFFFFFF";
            this.Chart.Footer.Bevel.StringColorTwo = "FF808080";
            this.Chart.Footer.Font.Name = "||ＭＳ Ｐゴシック||";
            this.Chart.Header.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            this.Chart.Header.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            this.Chart.Header.Bevel.StringColorOne = "FFFFFFFF";
            this.Chart.Header.Bevel.StringColorTwo = "FF808080";
            this.Chart.Header.Font.Brush.Color = System.Drawing.Color.Black;
            this.Chart.Header.Font.Name = "||ＭＳ Ｐゴシック||";
            this.Chart.Header.Lines = new string[0];
            this.Chart.Header.Visible = false;
            this.Chart.Legend.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            this.Chart.Legend.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            this.Chart.Legend.Bevel.StringColorOne = "FFFFFFFF";
            this.Chart.Legend.Bevel.StringColorTwo = "FF808080";
            this.Chart.Legend.Font.Name = "||ＭＳ Ｐゴシック||";
            this.Chart.Legend.LegendStyle = Steema.TeeChart.LegendStyles.Series;
            this.Chart.Legend.Title.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            this.Chart.Legend.Title.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            this.Chart.Legend.Title.Bevel.StringColorOne = "FFFFFFFF";
            this.Chart.Legend.Title.Bevel.StringColorTwo = "FF808080";
            this.Chart.Legend.Title.Font.Name = "||ＭＳ Ｐゴシック||";
            this.Chart.Legend.Visible = false;
            this.Chart.Location = new System.Drawing.Point(0, 0);
            this.Chart.Name = "Chart";
            this.Chart.Panel.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            this.Chart.Panel.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            this.Chart.Panel.Bevel.Outer = Steema.TeeChart.Drawing.BevelStyles.None;
            this.Chart.Panel.Bevel.StringColorOne = "FFFFFFFF";
            this.Chart.Panel.Bevel.StringColorTwo = "FF808080";
            this.Chart.Panel.Brush.Gradient.Visible = false;
            this.Chart.Panel.MarginBottom = 6D;
            this.Chart.Panel.MarginLeft = 6D;
            this.Chart.Panel.MarginRight = 6D;
            this.Chart.Panel.MarginTop = 12D;
            this.Chart.Panel.MarginUnits = Steema.TeeChart.PanelMarginUnits.Pixels;
            this.Chart.Panel.Transparent = true;
            this.Chart.Panning.Allow = Steema.TeeChart.ScrollModes.None;
            this.Chart.PosLabelTextAlign = Way2H.Right;
            this.Chart.ShowPosLabel = false;
            this.Chart.Size = new System.Drawing.Size(484, 362);
            this.Chart.SubFooter.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            this.Chart.SubFooter.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            this.Chart.SubFooter.Bevel.StringColorOne = "FFFFFFFF";
            this.Chart.SubFooter.Bevel.StringColorTwo = "FF808080";
            this.Chart.SubFooter.Font.Name = "||ＭＳ Ｐゴシック||";
            this.Chart.SubHeader.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            this.Chart.SubHeader.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            this.Chart.SubHeader.Bevel.StringColorOne = "FFFFFFFF";
            this.Chart.SubHeader.Bevel.StringColorTwo = "FF808080";
            this.Chart.SubHeader.Font.Name = "||ＭＳ Ｐゴシック||";
            this.Chart.TabIndex = 0;
            this.Chart.Walls.Back.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            this.Chart.Walls.Back.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            this.Chart.Walls.Back.Bevel.StringColorOne = "FFFFFFFF";
            this.Chart.Walls.Back.Bevel.StringColorTwo = "FF808080";
            this.Chart.Walls.Back.Brush.Color = System.Drawing.Color.White;
            this.Chart.Walls.Back.Brush.Gradient.Visible = false;
            this.Chart.Walls.Bottom.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            this.Chart.Walls.Bottom.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            this.Chart.Walls.Bottom.Bevel.StringColorOne = "FFFFFFFF";
            this.Chart.Walls.Bottom.Bevel.StringColorTwo = "FF808080";
            this.Chart.Walls.Left.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            this.Chart.Walls.Left.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            this.Chart.Walls.Left.Bevel.StringColorOne = "FFFFFFFF";
            this.Chart.Walls.Left.Bevel.StringColorTwo = "FF808080";
            this.Chart.Walls.Right.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            this.Chart.Walls.Right.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            this.Chart.Walls.Right.Bevel.StringColorOne = "FFFFFFFF";
            this.Chart.Walls.Right.Bevel.StringColorTwo = "FF808080";
            this.Chart.Zoom.Allow = false;
            this.Chart.Zoom.AnimatedSteps = 16;
            this.Chart.Zoom.Brush.Color = System.Drawing.Color.FromArgb(64, 0, 0, 255);
            this.Chart.Zoom.Brush.Visible = false;
            this.Chart.Zoom.History = true;
            this.Chart.Zoom.MinPixels = 4;
            this.Chart.Zoom.Pen.Color = System.Drawing.Color.Blue;
            // 
            // TChartForm
            // 
            this.AutoScaleMode = AutoScaleMode.None;
            this.ClientSize = new System.Drawing.Size(484, 362);
            this.Controls.Add(this.Chart);
            this.Name = "TChartForm";
            this.ShowIcon = false;
            this.Text = "Graph";
            this.ResumeLayout(false);
        }
    }
}
