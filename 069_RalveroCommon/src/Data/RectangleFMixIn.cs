/*
 * Extension methods for RectangleF that flip negative sizes to positive, give the center, corners,
 * diagonal and area, and round to an integer Rectangle.
 */
using System.Drawing;

namespace Ralvero.Common.Data
{
  public static class RectangleFMixIn
  {
    public static RectangleF ValidatePlusSize(this RectangleF rect)
    {
      RectangleF ret = rect;
      if (ret.Size.Width < 0)
      {
        // A negative width moves X to the old Right edge and makes the width positive: X 10 and
        // Width −4 become X 6 and Width 4. Height is handled the same way.
        ret = new RectangleF(ret.Right, ret.Top, ret.Width * -1, ret.Height);
      }
      if (ret.Size.Height < 0)
      {
        ret = new RectangleF(ret.Left, ret.Bottom, ret.Width, ret.Height * -1);
      }
      return ret;
    }
    public static PointF GetCenter(this RectangleF rect)
    {
      return new PointF() { X = rect.X + (rect.Width / 2), Y = rect.Y + (rect.Height / 2) };
    }
    public static double Diagonal(this RectangleF rect)
    {
      // Measures from the origin to the point (Width, Height), so the position does not matter.
      return new PointF().GetDistance(rect.Size.ToPointF());
    }
    public static PointF LeftTop(this RectangleF rect)
    {
      return new PointF(rect.Left, rect.Top);
    }
    public static PointF RightTop(this RectangleF rect)
    {
      return new PointF(rect.Right, rect.Top);
    }
    public static PointF LeftBottom(this RectangleF rect)
    {
      return new PointF(rect.Left, rect.Bottom);
    }
    public static PointF RightBottom(this RectangleF rect)
    {
      return new PointF(rect.Right, rect.Bottom);
    }
    public static double Area(this RectangleF rect)
    {
      return rect.Size.Area();
    }
    public static Rectangle ToRect(this RectangleF rect)
    {
      // Rectangle.Round rounds the location and the size separately to the nearest integers.
      return Rectangle.Round(rect);
    }
  }
}
