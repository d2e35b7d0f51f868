/*
 * Adds text drawing to Graphics: text aligned to a point or rectangle, and text on a filled
 * background box. The point and x/y overloads wrap the point in a zero-size rectangle and pass it
 * to the rectangle overload, which builds a temporary StringFormat from the two alignments.
 */
using System.Drawing;

namespace Ralvero.Common.UI
{
    /// <summary>
    /// Class is extending Graphics providing some additionnal functions
    /// </summary>
    public static class GraphicsMixIn
    {
        public static void DrawStringAtCenter(this Graphics gra, string s, Font font, Brush brush, PointF point)
        {
            gra.DrawString(s, font, brush, point, StringAlignment.Center, StringAlignment.Center);
        }

        public static void DrawStringAtCenter(this Graphics gra, string s, Font font, Brush brush, float x, float y)
        {
            gra.DrawString(s, font, brush, x, y, StringAlignment.Center, StringAlignment.Center);
        }

        public static void DrawStringAtCenter(this Graphics gra, string s, Font font, Brush brush, RectangleF layoutRectangle)
        {
            gra.DrawString(s, font, brush, layoutRectangle, StringAlignment.Center, StringAlignment.Center);
        }

        public static void DrawString(this Graphics gra, string s, Font font, Brush brush, PointF point, StringAlignment alignment, StringAlignment lineAlignment)
        {
            // A zero-size layout rectangle makes GDI+ skip wrapping and clipping, so the
            // alignments place the text around the point itself.
            gra.DrawString(s, font, brush, new RectangleF(point.X, point.Y, 0, 0), alignment, lineAlignment);
        }

        public static void DrawString(this Graphics gra, string s, Font font, Brush brush, float x, float y, StringAlignment alignment, StringAlignment lineAlignment)
       {
           gra.DrawString(s, font, brush, new RectangleF(x, y, 0, 0), alignment, lineAlignment);
       }

       public static void DrawString(this Graphics gra, string s, Font font, Brush brush, RectangleF layoutRectangle, StringAlignment alignment, StringAlignment lineAlignment)
       {
           // The StringFormat exists only for this call and is disposed once the text is drawn.
           using (var format = new StringFormat())
           {
               format.Alignment = alignment;
               format.LineAlignment = lineAlignment;
               gra.DrawString(s, font, brush, layoutRectangle, format);
           }
       }

       public static void FillString(this Graphics gra, string s, Font font, Brush backBrush, Brush foreBrush, PointF point, StringFormat format)
       {
            gra.FillString(s, font, backBrush, foreBrush, new RectangleF(point, default(SizeF)), format);
       }

       public static void FillString(this Graphics gra, string s, Font font, Brush backBrush, Brush foreBrush, RectangleF layoutRectangle, StringFormat format)
       {
           // An empty size means the box is measured from the string, then shifted so the given
           // point becomes its aligned anchor. Format must not be null on this path because its
           // alignments are read. Example: a 40x12 measure with Center/Center at (100,50) gives a
           // box at (80,44).
           if (layoutRectangle.Size == default(SizeF))
           {
               layoutRectangle.Size = gra.MeasureString(s, font);
               var point = layoutRectangle.Location;
               if (format.Alignment == StringAlignment.Center) { point.X -= layoutRectangle.Width / 2; } 
               if (format.Alignment == StringAlignment.Far) { point.X -= layoutRectangle.Width; }
               if (format.LineAlignment == StringAlignment.Center) { point.Y -= layoutRectangle.Height / 2; }
               if (format.LineAlignment == StringAlignment.Far) { point.Y -= layoutRectangle.Height; }
               layoutRectangle.Location = point;
           }
           // The background is filled first so the text is drawn over it.
           gra.FillRectangle(backBrush, layoutRectangle);
           gra.DrawString(s, font, foreBrush, layoutRectangle, format);
       }
    }
}
