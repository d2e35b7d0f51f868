/*
 * Extension methods for integer Rectangle: flipping negative sizes, center and corners, clipping
 * to another rectangle, listing every pixel point, and converting to RectangleF.
 */
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Linq;

namespace Ralvero.Common.Data
{
  public static class RectangleMixIn
  {
    public static Rectangle ValidatePlusSize(this Rectangle rect)
    {
      Rectangle ret = rect;
      if (ret.Size.Width < 0)
      {
        // A negative width moves X to the old Right edge: X 10 and Width −4 become X 6 and Width
        // 4.
        ret = new Rectangle(ret.Right, ret.Top, ret.Width * -1, ret.Height);
      }
      if (ret.Size.Height < 0)
      {
        ret = new Rectangle(ret.Left, ret.Bottom, ret.Width, ret.Height * -1);
      }
      return ret;
    }
    public static Point GetCenter(this Rectangle rect)
    {
      // Integer division drops the fraction, so X 0 and Width 5 give a center X of 2.
      return new Point() { X = rect.X + (rect.Width / 2), Y = rect.Y + (rect.Height / 2) };
    }
    public static Rectangle ToBetween(this Rectangle rect, Rectangle range)
    {
      // Right and Bottom are saved first because moving X and Y would shift them. The width and
      // height are then rebuilt from the saved edges, limited to range's Right and Bottom.
      int right = rect.Right, bottom = rect.Bottom;
      rect.X = rect.X.ToBetween(range.X, range.Right);
      rect.Y = rect.Y.ToBetween(range.Y, range.Bottom);
      rect.Width = right.ToBetween(rect.X, range.Right) - rect.X;
      rect.Height = bottom.ToBetween(rect.Y, range.Bottom) - rect.Y;
      return rect;
    }
    public static double Diagonal(this Rectangle rect)
    {
      return new PointF().GetDistance(rect.Size.ToPoint());
    }
    public static double Area(this Rectangle rect)
    {
      return rect.Size.Area();
    }
    public static Point LeftTop(this Rectangle rect)
    {
      return new Point(rect.Left, rect.Top);
    }
    public static Point RightTop(this Rectangle rect)
    {
      return new Point(rect.Right, rect.Top);
    }
    public static Point LeftBottom(this Rectangle rect)
    {
      return new Point(rect.Left, rect.Bottom);
    }
    public static Point RightBottom(this Rectangle rect)
    {
      return new Point(rect.Right, rect.Bottom);
    }
    public static IEnumerable<Point> GetPoints(this Rectangle rect)
    {
      // Points go row by row, left to right, with Right and Bottom excluded; a width or height of
      // zero or less yields nothing.
      for (int h = 0; h < rect.Height; h++)
      {
        for (int w = 0; w < rect.Width; w++)
        {
          yield return new Point(rect.X + w, rect.Y + h);
        }
      }
    }
    public static bool Contains(this Rectangle rect, PointF pt)
    {
      // The rectangle is converted to floats so a fractional point is tested exactly and not
      // rounded.
      return new RectangleF(rect.X, rect.Y, rect.Width, rect.Height).Contains(pt);
    }
    public static RectangleF ToRectF(this Rectangle rect)
    {
      // This relies on the built-in implicit conversion from Rectangle to RectangleF.
      return rect;
    }
  }
}
