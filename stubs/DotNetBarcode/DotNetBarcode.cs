// Stand-in for DotNetBarcode's System.DotNetBarcode (a barcode drawer): the QR code members that
// QrCodeGenerator calls. The code is made by ZXing.Net's QR encoder and drawn module by module.
using System.Collections.Generic;
using System.Drawing;
using ZXing;
using ZXing.QrCode.Internal;

namespace System
{
    public class DotNetBarcode
    {
        public enum Types { QRCode }
        public enum QRECCRates { HighQuality30Percent }
        public enum QRTextTypes { Binary }
        public enum QRVersions { Auto }

        public DotNetBarcode(Types type) { }

        public QRECCRates QRSetECCRate { get; set; } = QRECCRates.HighQuality30Percent;
        public QRTextTypes QRSetTextType { get; set; } = QRTextTypes.Binary;
        public QRVersions QRSetVersion { get; set; } = QRVersions.Auto;
        /// <summary>Width of the quiet zone in modules</summary>
        public int QRQuitZone { get; set; } = 4;
        public Color BackGroundColor { get; set; } = Color.White;
        public Color ForeColor { get; set; } = Color.Black;
        /// <summary>Modules per side of the code last drawn</summary>
        public int QRInquireModuleSize { get; private set; }

        /// <summary>
        /// Draws the code of text with its top left corner (quiet zone included) at (x, y), each
        /// module a square of moduleSize pixels.
        /// </summary>
        public void QRWriteBar(string text, float x, float y, float moduleSize, Graphics g)
        {
            var hints = new Dictionary<EncodeHintType, object> { { EncodeHintType.CHARACTER_SET, "UTF-8" } };
            var matrix = Encoder.encode(text, ErrorCorrectionLevel.H, hints).Matrix;
            QRInquireModuleSize = matrix.Width;
            var size = (matrix.Width + QRQuitZone * 2) * moduleSize;
            using (var back = new SolidBrush(BackGroundColor))
            using (var fore = new SolidBrush(ForeColor))
            {
                g.FillRectangle(back, x, y, size, size);
                for (int my = 0; my < matrix.Height; my++)
                {
                    for (int mx = 0; mx < matrix.Width; mx++)
                    {
                        if (matrix[mx, my] == 1)
                        {
                            g.FillRectangle(fore, x + (mx + QRQuitZone) * moduleSize, y + (my + QRQuitZone) * moduleSize, moduleSize, moduleSize);
                        }
                    }
                }
            }
        }
    }
}
