// Stand-in for TeeChart's drawing helpers (Steema.TeeChart.Drawing): pens, brushes, fonts, bevels,
// shadows and text shapes that keep what is set, and the Graphics3D wrapper that the chart paints
// through (plain GDI+).
using System;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Globalization;

namespace Steema.TeeChart.Drawing
{
    public enum BevelStyles { None, Lowered }

    public enum BufferStyle { Buffer2, Double, DoubleBuffer, DoubleSolid, GDI_DoubleBuffering, High, OptimizedBuffer, Panel, Rectangle, ResizeOnly, TripleBuffer }

    public class ChartPen
    {
        public ChartPen() { }
        internal ChartPen(Color color) { Color = color; }
        public Color Color { get; set; } = Color.Black;
        public int Width { get; set; } = 1;
        public bool Visible { get; set; } = true;
        public DashStyle Style { get; set; } = DashStyle.Solid;
        public int Transparency { get; set; }

        internal Pen MakePen()
        {
            var c = Transparency > 0 ? Color.FromArgb(Color.A * (100 - Transparency) / 100, Color) : Color;
            return new Pen(c, Math.Max(1, Width)) { DashStyle = Style };
        }
    }

    public class Gradient
    {
        public bool Visible { get; set; }
        public Color StartColor { get; set; } = Color.White;
        internal Color EndColor { get; set; } = Color.Gray;
    }

    public class ChartBrush
    {
        public ChartBrush() { }
        internal ChartBrush(Color color) { Color = color; }
        public Color Color { get; set; } = Color.White;
        public bool Visible { get; set; } = true;
        public bool Solid { get; set; } = true;
        /// <summary>The hatch drawn when Solid is off.</summary>
        public HatchStyle Style { get; set; } = HatchStyle.BackwardDiagonal;
        public int Transparency { get; set; }
        public Gradient Gradient { get; } = new Gradient();

        internal Brush MakeBrush(Rectangle r)
        {
            if (Gradient.Visible && r.Width > 0 && r.Height > 0)
                return new LinearGradientBrush(r, Gradient.StartColor, Gradient.EndColor, LinearGradientMode.Vertical);
            var c = Transparency > 0 ? Color.FromArgb(Color.A * (100 - Transparency) / 100, Color) : Color;
            return Solid ? (Brush)new SolidBrush(c) : new HatchBrush(Style, c, Color.Transparent);
        }
    }

    public class Shadow
    {
        public bool Visible { get; set; }
        public int Width { get; set; } = 3;
        public int Height { get; set; } = 3;
        public ChartBrush Brush { get; } = new ChartBrush(Color.DarkGray);
    }

    public class ChartFont
    {
        float size = 8F;
        public string Name { get; set; } = "Verdana";
        public int Size { get { return (int)Math.Round(size); } set { size = value; } }
        public float SizeFloat { get { return size; } set { size = value; } }
        public bool Bold { get; set; }
        public ChartBrush Brush { get; } = new ChartBrush(Color.Black);
        public Color Color { get { return Brush.Color; } set { Brush.Color = value; } }
        public Shadow Shadow { get; } = new Shadow();

        /// <summary>A copy of the font (name, size, style, colour)</summary>
        public object Clone()
        {
            var f = new ChartFont { Name = Name, SizeFloat = SizeFloat, Bold = Bold };
            f.Color = Color;
            return f;
        }

        /// <summary>The GDI+ font this describes; an unknown family name gives the generic sans-serif one.</summary>
        public Font DrawingFont
        {
            get
            {
                var style = Bold ? FontStyle.Bold : FontStyle.Regular;
                float s = size > 0 ? size : 8F;
                try { return new Font((Name ?? "").Trim('|'), s, style); }
                catch (ArgumentException) { return new Font(FontFamily.GenericSansSerif, s, style); }
            }
            set
            {
                if (value == null) { return; }
                Name = value.Name; size = value.SizeInPoints; Bold = value.Bold;
            }
        }
    }

    public class Bevel
    {
        public Color ColorOne { get; set; } = Color.White;
        public Color ColorTwo { get; set; } = Color.Gray;
        /// <summary>ColorOne as hexadecimal ARGB text ("FF808080").</summary>
        public string StringColorOne { get { return ToHex(ColorOne); } set { ColorOne = FromHex(value, ColorOne); } }
        public string StringColorTwo { get { return ToHex(ColorTwo); } set { ColorTwo = FromHex(value, ColorTwo); } }
        public BevelStyles Outer { get; set; } = BevelStyles.None;

        static string ToHex(Color c) { return c.ToArgb().ToString("X8"); }
        static Color FromHex(string s, Color old)
        {
            int v;
            return int.TryParse(s, NumberStyles.HexNumber, CultureInfo.InvariantCulture, out v) ? Color.FromArgb(v) : old;
        }
    }

    /// <summary>A framed, filled box: the base of every text block and wall of the chart.</summary>
    public class Shape
    {
        public bool Visible { get; set; } = true;
        public bool Transparent { get; set; }
        public ChartBrush Brush { get; } = new ChartBrush(Color.White);
        public ChartPen Pen { get; } = new ChartPen(Color.Black);
        public Bevel Bevel { get; } = new Bevel();
        public Shadow Shadow { get; } = new Shadow();
        public Color Color { get { return Brush.Color; } set { Brush.Color = value; } }
        public int Transparency { get { return Brush.Transparency; } set { Brush.Transparency = value; } }
        public int Left { get; set; }
        public int Top { get; set; }
        internal int Width { get; set; }
        public int Height { get; set; }
        public int Right { get { return Left + Width; } set { Width = value - Left; } }
        public int Bottom { get { return Top + Height; } set { Height = value - Top; } }
        public bool CustomPosition { get; set; }
        public Image Image { get; set; }

        internal void PaintBox(Graphics g, Rectangle r)
        {
            if (!Transparent)
            {
                using (var b = Brush.MakeBrush(r)) { if (Brush.Visible) g.FillRectangle(b, r); }
            }
            if (Image != null) g.DrawImage(Image, r);
            if (Pen.Visible && !Transparent)
            {
                using (var p = Pen.MakePen()) { g.DrawRectangle(p, r); }
            }
        }
    }

    /// <summary>A shape that holds text (titles, labels, legend, annotations).</summary>
    public class TextShape : Shape
    {
        string[] lines = new string[0];
        public TextShape() { Brush.Color = Color.White; }
        public ChartFont Font { get; set; } = new ChartFont();
        public StringAlignment TextAlign { get; set; } = StringAlignment.Center;
        public string[] Lines { get { return lines; } set { lines = value ?? new string[0]; } }
        public string Text { get { return string.Join(Environment.NewLine, lines); } set { lines = string.IsNullOrEmpty(value) ? new string[0] : value.Replace("\r\n", "\n").Split('\n'); } }

        internal Size MeasureText(Graphics g, string text)
        {
            using (var f = Font.DrawingFont) { return Size.Ceiling(g.MeasureString(text ?? "", f)); }
        }

        internal void DrawText(Graphics g, string text, Rectangle r, StringAlignment h, StringAlignment v)
        {
            PaintBox(g, r);
            using (var f = Font.DrawingFont)
            using (var b = new SolidBrush(Font.Color))
            using (var sf = new StringFormat { Alignment = h, LineAlignment = v })
            {
                g.DrawString(text ?? "", f, b, r, sf);
            }
        }
    }

    /// <summary>The surface the chart paints on, over a GDI+ Graphics.</summary>
    public class Graphics3D
    {
        internal Graphics3D() { }
        internal Graphics Graphics { get; set; }
        internal ChartPen Pen { get; } = new ChartPen();
        internal ChartBrush Brush { get; } = new ChartBrush();

        public void Rectangle(Rectangle r)
        {
            if (Graphics == null) { return; }
            if (Brush.Visible) { using (var b = Brush.MakeBrush(r)) Graphics.FillRectangle(b, r); }
            if (Pen.Visible) { using (var p = Pen.MakePen()) Graphics.DrawRectangle(p, r); }
        }
    }
}
