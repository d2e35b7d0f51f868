// Stand-in for Managed DirectX's D3DX font (Microsoft.DirectX.Direct3D.Font, FontDescription): text handed to
// the device, which paints it with GDI+ over the scene's geometry.
using System;
using System.Drawing;

namespace Microsoft.DirectX.Direct3D
{
    public enum FontWeight { Normal = 400, Bold = 700 }
    public enum FontQuality { Default = 0, Antialiased = 4, ClearType = 5 }

    public struct FontDescription
    {
        public int Height;
        public string FaceName;
        public FontWeight Weight;
        public FontQuality Quality;
    }

    /// <summary>Only passed as Nothing: text is drawn straight onto the scene.</summary>
    public class Sprite : IDisposable
    {
        public void Dispose() { }
    }

    public class Font : IDisposable
    {
        readonly Device device;
        readonly System.Drawing.Font font;

        public Font(Device device, System.Drawing.Font font)
        {
            this.device = device;
            this.font = (System.Drawing.Font)font.Clone();
        }

        /// <summary>Height is the character cell height in pixels, as GDI's LOGFONT gives it.</summary>
        public Font(Device device, FontDescription description)
        {
            this.device = device;
            font = new System.Drawing.Font(string.IsNullOrEmpty(description.FaceName) ? FontFamily.GenericSansSerif.Name : description.FaceName,
                Math.Max(1, Math.Abs(description.Height)), description.Weight >= FontWeight.Bold ? FontStyle.Bold : FontStyle.Regular, GraphicsUnit.Pixel);
        }

        public int DrawText(Sprite sprite, string text, int x, int y, Color color)
        {
            device.AddText(text, font, new PointF(x, y), color);
            return font.Height;
        }

        public int DrawText(Sprite sprite, string text, Point pos, Color color) { return DrawText(sprite, text, pos.X, pos.Y, color); }

        public void Dispose() { font.Dispose(); }
    }
}
