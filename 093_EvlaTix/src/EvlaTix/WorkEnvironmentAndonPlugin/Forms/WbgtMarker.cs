/*
 * Draws a round marker image showing a sensor name, a large WBGT reading, and temperature and
 * humidity rows, then saves it as a PNG. SavePng builds a transparent 32-bit ARGB bitmap that is
 * Diameter pixels square, fills the circle with an optional translucent ring, writes the text over
 * it, and disposes the bitmap after saving. Text areas are fractions of Diameter. BorderWidth and
 * FontSize are scaled by Diameter / ReferenceDiameter, so a 480-pixel marker doubles both compared
 * with the 240 defaults. Setting properties only stores values; all drawing happens inside one
 * SavePng call.
 */
using Ralvero.Common.Data;
using System;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Drawing.Imaging;
using System.Drawing.Text;
using System.Linq;

namespace EvlaTix.WorkEnvironmentAndonPlugin.Forms
{
	internal class WbgtMarker
	{
		public int Diameter { get; set; } = 240;
		/// <summary>
		/// The diameter at which BorderWidth and FontSize are given. For example, Diameter 120
		/// gives scale 0.5, so an 8-pixel border becomes 4 and a 20-pixel font becomes 10.
		/// </summary>
		public const float ReferenceDiameter = 240f;
		public string SensorName { get; set; } = "";
		public string WbgtValue { get; set; } = "";
		public string TempValue { get; set; } = "";
		public string HumiValue { get; set; } = "";
		public Color FillColor { get; set; } = Color.Red;
		/// <summary>
		/// Multiplied by 255 and cast to byte to get the alpha value: 0.9 × 255 = 229.5, which is
		/// truncated to 229.
		/// </summary>
		public float FillOpacity { get; set; } = 0.9f;
		public Color BorderColor { get; set; } = Color.Red;
		public float BorderOpacity { get; set; } = 0.4f;
		public float BorderWidth { get; set; } = 8f;
		public float FontSize { get; set; } = 20f;
		public Color TextColor { get; set; } = Color.White;
		public string FontName { get; set; } = "Meiryo UI";


		public void SavePng(string filePath)
		{
			using var bitmap = CreateBitmap();
			bitmap.Save(filePath, ImageFormat.Png);
		}

		private Bitmap CreateBitmap()
		{
			var bitmap = new Bitmap(Diameter, Diameter, PixelFormat.Format32bppArgb);
			bitmap.SetResolution(96f, 96f);
			// ReferenceDiameter is a float, so this division is not integer division and keeps
			// fractions such as 0.5.
			var scale = Diameter / ReferenceDiameter;
			using var g = Graphics.FromImage(bitmap);
			InitGraphics(g);
			// The circle is drawn before the text so the text is painted on top of it.
			DrawCircle(g, BorderWidth * scale);
			DrawSensorText(g, FontSize * scale);
			return bitmap;
		}

		private static void InitGraphics(Graphics g)
		{
			// Clearing to transparent leaves every pixel outside the circle at alpha 0 in the
			// saved PNG.
			g.Clear(Color.Transparent);
			g.SmoothingMode = SmoothingMode.HighQuality;
			g.PixelOffsetMode = PixelOffsetMode.HighQuality;
			g.TextRenderingHint = TextRenderingHint.AntiAlias;
		}

		private void DrawCircle(Graphics g, float borderWidth)
		{
			// The half-pixel inset and the one-pixel shrink keep the antialiased edge inside the
			// bitmap.
			var outerCircle = new RectangleF(0.5f, 0.5f, Diameter - 1f, Diameter - 1f);
			var fill = FillColor.ChangeA((byte)(FillOpacity * 255));

			// With no border, the fill uses SourceCopy, so its alpha replaces the transparent
			// background instead of blending with it. SourceOver is then restored before the text
			// is drawn.
			if (borderWidth <= 0)
			{
				g.CompositingMode = CompositingMode.SourceCopy;
				using var fillBrush = new SolidBrush(fill);
				g.FillEllipse(fillBrush, outerCircle);
				g.CompositingMode = CompositingMode.SourceOver;
				return;
			}

			var border = BorderColor.ChangeA((byte)(BorderOpacity * 255));
			// The inner circle is inset by the border width on every side. With Diameter 240 and a
			// border of 8, it starts at 8.5 and is 223 pixels wide.
			var innerCircle = new RectangleF(
				0.5f + borderWidth,
				0.5f + borderWidth,
				Diameter - (0.5f + borderWidth) * 2,
				Diameter - (0.5f + borderWidth) * 2);
			// The whole outer disc is filled with the border colour. The inner disc is then copied
			// over it with the fill colour, so the two translucent colours never mix, and the ring
			// is what remains outside the inner disc.
			g.CompositingMode = CompositingMode.SourceCopy;
			using (var borderBrush = new SolidBrush(border))
			{
				g.FillEllipse(borderBrush, outerCircle);
			}
			DrawDifferentColorInnerCircle(g, innerCircle, fill);
			g.CompositingMode = CompositingMode.SourceOver;
		}

		/// <summary>
		/// Smoothing is switched off so that, under SourceCopy, each edge pixel becomes either fill
		/// or border instead of a copied partial alpha. The caller's smoothing mode is restored
		/// afterwards, but the compositing mode is left for the caller to reset.
		/// </summary>
		private static void DrawDifferentColorInnerCircle(Graphics g, RectangleF innerCircle, Color fillColor)
		{
			g.CompositingMode = CompositingMode.SourceCopy;
			var originalSmoothingMode = g.SmoothingMode;
			g.SmoothingMode = SmoothingMode.None;
			using var fillBrush = new SolidBrush(fillColor);
			g.FillEllipse(fillBrush, innerCircle);
			g.SmoothingMode = originalSmoothingMode;
		}

		private void DrawSensorText(Graphics g, float fontSize)
		{
			var s = Diameter;
			// Each area is a fraction of the diameter. At 240, the sensor name area starts at
			// (33.6, 40.8) and is 172.8 by 40.8 pixels.
			var sensorArea = RelativeRectangle(s, 0.14f, 0.17f, 0.72f, 0.17f);
			var wbgtArea = RelativeRectangle(s, 0.10f, 0.40f, 0.80f, 0.21f);
			var temperatureArea = RelativeRectangle(s, 0.14f, 0.64f, 0.72f, 0.11f);
			var humidityArea = RelativeRectangle(s, 0.14f, 0.75f, 0.72f, 0.11f);
			using var sensorFont = CreateFont(fontSize * 1.0f, FontStyle.Regular);
			using var wbgtValueFont = CreateFont(fontSize * 1.0f, FontStyle.Bold);
			// The 1.0× bold font is passed to DrawWbgtRow as the label font and this 2.75× font as
			// the value font, so the reading is drawn large and its label small.
			using var wbgtFont = CreateFont(fontSize * 2.75f, FontStyle.Bold);
			using var detailFont = CreateFont(fontSize * 0.9f, FontStyle.Regular);
			using var textBrush = new SolidBrush(TextColor);
			DrawCenteredText(g, textBrush, sensorFont, sensorArea, SensorName);
			DrawWbgtRow(g, textBrush, wbgtValueFont, wbgtFont, wbgtArea, WbgtValue, s, TextColor);
			// 2.5% of the diameter, which is 6 pixels at 240, split evenly on both sides of each
			// detail row's centre.
			var columnGap = s * 0.025f;
			DrawDetailRow(g, textBrush, detailFont, temperatureArea, WbgtTrendType.Temperature.Name(), TempValue, columnGap);
			DrawDetailRow(g, textBrush, detailFont, humidityArea, WbgtTrendType.Humidity.Name(), HumiValue, columnGap);
		}

		private static RectangleF RelativeRectangle(int diameter, float x, float y, float width, float height)
		{
			return new RectangleF(
				diameter * x,
				diameter * y,
				diameter * width,
				diameter * height);
		}

		private Font CreateFont(float size, FontStyle style)
		{
			// Pixel units make the size a pixel height, matching the scaled sizes computed from
			// Diameter.
			return new Font(FontName, size, style, GraphicsUnit.Pixel);
		}

		private static void DrawCenteredText(
			Graphics g,
			Brush brush,
			Font font,
			RectangleF area,
			string text)
		{
			// Text is centred on one line, and a name that is too long is cut with an ellipsis
			// instead of wrapping.
			using var format = new StringFormat
			{
				Alignment = StringAlignment.Center,
				LineAlignment = StringAlignment.Center,
				Trimming = StringTrimming.EllipsisCharacter,
				FormatFlags = StringFormatFlags.NoWrap,
			};
			g.DrawString(text, font, brush, area, format);
		}

		/// <summary>
		/// The label and the value are built as paths so their exact glyph bounds are known. The
		/// label's right edge and the value's left edge are placed labelValueGap apart around the
		/// centre, and both path bottoms sit pathTextGap above the rule.
		/// </summary>
		private static void DrawWbgtRow(Graphics g, Brush brush, Font labelFont, Font valueFont, RectangleF area, string wbgt, int diameter, Color lineColor)
		{
			var labelValueGap = diameter * 0.08f;
			using var labelPath = CreateTextPath(WbgtTrendType.Wbgt.Name(), labelFont);
			using var valuePath = CreateTextPath(wbgt, valueFont);
			var labelBounds = labelPath.GetBounds();
			var valueBounds = valuePath.GetBounds();
			if (wbgt == "--")
			{
				//未計測時も2桁の値と同じ位置に揃えて描画する
				using var value00Path = CreateTextPath("00", valueFont);
				valueBounds = value00Path.GetBounds();
			}
			var centerX = area.Left + area.Width / 2;
			// At 240, the area top is 96 and its height is 50.4, so the rule lies at 137.3 and the
			// text bottoms at 137.3 − 8.4 = 128.9.
			var baselineY = area.Top + area.Height * 0.82f;
			var pathTextGap = Math.Max(4f, diameter * 0.035f);
			var pathBottom = baselineY - pathTextGap;
			// At 240, the centre is 120 and the gap is 19.2, so the label ends at 110.4 and the
			// value starts at 129.6.
			MovePath(labelPath, centerX - labelValueGap / 2 - labelBounds.Right, pathBottom - labelBounds.Bottom);
			MovePath(valuePath, centerX + labelValueGap / 2 - valueBounds.Left, pathBottom - valueBounds.Bottom);
			g.FillPath(brush, labelPath);
			g.FillPath(brush, valuePath);
			// At 240, the rule is 180 pixels long, runs from 30 to 210, and is max(1.5, 3) = 3
			// pixels thick.
			var lineWidth = diameter * 0.75f;
			var lineLeft = (diameter - lineWidth) / 2f;
			var lineThickness = Math.Max(1.5f, diameter * 0.0125f);
			using var pen = new Pen(lineColor, lineThickness);
			g.DrawLine(pen, lineLeft, baselineY, lineLeft + lineWidth, baselineY);
		}

		/// <summary>
		/// The path is built at the origin with GenericTypographic, so GetBounds wraps the glyphs
		/// without extra padding. This lets MovePath place them exactly.
		/// </summary>
		private static GraphicsPath CreateTextPath(string text, Font font)
		{
			var path = new GraphicsPath();
			path.AddString(
				text,
				font.FontFamily,
				(int)font.Style,
				font.Size,
				PointF.Empty,
				StringFormat.GenericTypographic);
			return path;
		}

		private static void MovePath(GraphicsPath path, float offsetX, float offsetY)
		{
			using var matrix = new Matrix();
			matrix.Translate(offsetX, offsetY);
			path.Transform(matrix);
		}

		private static void DrawDetailRow(
			Graphics g,
			Brush brush,
			Font font,
			RectangleF area,
			string label,
			string value,
			float columnGap)
		{
			// The row is split at its midpoint: the label is right-aligned in the left half and
			// the value left-aligned in the right half. At 240, the label ends at 117 and the
			// value starts at 123.
			var valueColumnLeft = area.Left + area.Width / 2;
			var halfColumnGap = columnGap / 2;
			var labelArea = new RectangleF(
				area.Left,
				area.Top,
				valueColumnLeft - halfColumnGap - area.Left,
				area.Height);
			var valueArea = new RectangleF(
				valueColumnLeft + halfColumnGap,
				area.Top,
				area.Right - valueColumnLeft - halfColumnGap,
				area.Height);
			using var labelFormat = CreateColumnFormat(StringAlignment.Far);
			using var valueFormat = CreateColumnFormat(StringAlignment.Near);
			g.DrawString(label, font, brush, labelArea, labelFormat);
			g.DrawString(value, font, brush, valueArea, valueFormat);
		}

		/// <summary>
		/// Returns a new StringFormat that the caller must dispose.
		/// </summary>
		private static StringFormat CreateColumnFormat(StringAlignment alignment)
		{
			return new StringFormat
			{
				Alignment = alignment,
				LineAlignment = StringAlignment.Center,
				FormatFlags = StringFormatFlags.NoWrap,
			};
		}
	}
}
