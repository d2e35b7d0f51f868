/*
 * Turns text into an image by letting a subclass draw the code in ExecuteInner. It can then add
 * the text in a band above the code and rotate the result. Height is the total height, so the code
 * gets what remains after TextHeight.
 */
using System.Drawing;
using System.Drawing.Text;
using Ralvero.Common.Data;
using Ralvero.Common.UI;

namespace Ralvero.Common.Device
{
	public abstract class CodeGeneratorBase
	{
		public Image Execute(string text)
		{
			return Skin.Dispose(dis =>
			{
				// Height 50 with CanDrawText on and TextHeight 12 leaves 38 pixels for the code.
				var barHeight = Height - (CanDrawText ? TextHeight : 0);

				var result = ExecuteInner(text, barHeight);
				if (CanDrawText)
				{
					// The plain code image is registered with dis. The composite bitmap built from
					// it is what gets returned.
					dis.Add(result);
					var drawText = new Bitmap(result.Width.ToOver(MinWidth), result.Height + TextHeight);
					var g = dis.Add(Graphics.FromImage(drawText));
					g.TextRenderingHint = TextRenderingHint.AntiAlias;
					g.Clear(BackColor);

					if (Font == null)
					{
						Font = SystemFonts.DefaultFont;
					}

					g.DrawString(text, Font, Brushes.Black, new RectangleF(0, 0, drawText.Width, TextHeight),
						StringAlignment.Center, StringAlignment.Center);
					// Centres the code horizontally under the text band.
					g.DrawImage(result, (drawText.Width - result.Width) / 2, TextHeight);

					result = drawText;
				}

				// 出力画像を回転する
				if (RotateFlipType != RotateFlipType.RotateNoneFlipNone)
				{
					// Rotation comes last, so any text band turns together with the code.
					result.RotateFlip(RotateFlipType);
				}

				return result;
			});
		}

		protected abstract Image ExecuteInner(string text, int barHeight);

		public int Height { get; set; } = 50;

		public Color BackColor { get; set; } = Color.White;

		/// <summary>
		/// 最小幅
		/// </summary>
		public int MinWidth { get; set; }

		public bool CanDrawText { get; set; }

		public int TextHeight { get; set; } = 12;

		public Font Font { get; set; }

		/// <summary>
		/// 画像を回転する方法
		/// </summary>
		public RotateFlipType RotateFlipType { get; set; }
	}
}
