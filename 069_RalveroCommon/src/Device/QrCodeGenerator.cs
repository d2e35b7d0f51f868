/*
 * Renders text as a square QR code image of barHeight by barHeight pixels. It first draws the code
 * at scale 1 onto a 200×200 scratch bitmap. It then crops the code plus its one-module quiet zone
 * on each side and scales that crop up with nearest-neighbour interpolation, so module edges stay
 * sharp. Every intermediate object is registered with dis for disposal; the returned bitmap is
 * not.
 */
using System.Drawing;
using System.Drawing.Drawing2D;
using Ralvero.Common.Data;

namespace Ralvero.Common.Device
{
    public class QrCodeGenerator : CodeGeneratorBase
    {
        protected override Image ExecuteInner(string text, int barHeight) => Skin.Dispose(dis =>
        {
            var barWidth = barHeight;
            var barcode = new System.DotNetBarcode(System.DotNetBarcode.Types.QRCode)
            {
                QRSetECCRate = System.DotNetBarcode.QRECCRates.HighQuality30Percent,
                QRSetTextType = System.DotNetBarcode.QRTextTypes.Binary,
                QRSetVersion = System.DotNetBarcode.QRVersions.Auto,
                QRQuitZone = 1,
                BackGroundColor = this.BackColor,
            };

            var bitmap1 = dis.Add(new Bitmap(200, 200));
            var g1 = dis.Add(Graphics.FromImage(bitmap1));
            barcode.QRWriteBar(text, 0, 0, 1, g1);

            // The crop is QRInquireModuleSize plus the quiet zone on both sides. For example, 25
            // and 1 give a 27-pixel square.
            var size = barcode.QRInquireModuleSize + barcode.QRQuitZone * 2;
            var bitmap2 = dis.Add(bitmap1.Clone(new Rectangle(0, 0, size, size), bitmap1.PixelFormat));
            // Not added to dis, because the caller receives this bitmap and must dispose it.
            var bitmap = new Bitmap(barWidth, barHeight);
            var g = dis.Add(Graphics.FromImage(bitmap));
            g.InterpolationMode = InterpolationMode.NearestNeighbor;
            g.Clear(this.BackColor);
            g.DrawImage(bitmap2, 0, 0, barWidth, barHeight);
            return bitmap;
        });
    }
}
