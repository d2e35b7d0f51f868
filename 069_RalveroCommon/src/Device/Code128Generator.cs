using System.Drawing;
using ZXing;
using ZXing.OneD;

namespace Ralvero.Common.Device
{
    /// <summary>
    /// Code 128 barcodes: the bars are encoded by ZXing.Net's Code128Writer and drawn BarWidth
    /// pixels a module, barHeight pixels high, with the writer's quiet zone on both sides.
    /// </summary>
    public class Code128Generator : CodeGeneratorBase
    {
        /// <summary>Pixels of the narrowest bar</summary>
        public int BarWidth { get; set; } = 1;

        protected override Image ExecuteInner(string text, int barHeight)
        {
            var matrix = new Code128Writer().encode(text, BarcodeFormat.CODE_128, 0, 1);
            var bitmap = new Bitmap(matrix.Width * BarWidth, barHeight);
            using (var g = Graphics.FromImage(bitmap))
            {
                g.Clear(BackColor);
                for (var x = 0; x < matrix.Width; x++)
                {
                    if (matrix[x, 0])
                        g.FillRectangle(Brushes.Black, x * BarWidth, 0, BarWidth, barHeight);
                }
            }
            return bitmap;
        }
    }
}
