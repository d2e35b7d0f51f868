using System;
using System.Collections.Generic;
using System.Drawing;
using System.Drawing.Drawing2D;

namespace Ralvero.Common.Data;

public static class PointMixIn
{
    /// <summary>
    /// pt1, pt2의 거리를 구합니다.
    /// </summary>
    /// <param name="pt1"></param>
    /// <param name="pt2"></param>
    /// <returns></returns>
    public static double GetDistance(this Point pt1, Point pt2)
    {
        return pt1.ToPointF().GetDistance(pt2);
    }
    /// <summary>
    /// pt의 원점과의 거리를 구합니다.
    /// </summary>
    /// <param name="pt"></param>
    /// <returns></returns>
    public static double GetDistance(this Point pt)
    {
        return pt.ToPointF().GetDistance();
    }

    /// <summary>
    /// pt1 - pt2를 구합니다.
    /// </summary>
    /// <param name="pt1"></param>
    /// <param name="pt2"></param>
    /// <returns></returns>
    public static Point GetDif(this Point pt1, Point pt2)
    {
        return new Point(pt1.X - pt2.X, pt1.Y - pt2.Y);
    }
    /// <summary>
    /// pt1 - value를 구합니다.
    /// </summary>
    /// <param name="pt1"></param>
    /// <param name="x"></param>
    /// <param name="y"></param>
    /// <returns></returns>
    public static Point GetDif(this Point pt1, int x, int y)
    {
        return pt1.GetDif(new Point(x, y));
    }
    /// <summary>
    /// pt1 + pt2를 구합니다.
    /// </summary>
    /// <param name="pt1"></param>
    /// <param name="pt2"></param>
    /// <returns></returns>
    public static Point GetOffset(this Point pt1, Point pt2)
    {
        return new Point(pt1.X + pt2.X, pt1.Y + pt2.Y);
    }
    /// <summary>
    /// pt1 + value를 구합니다.
    /// </summary>
    /// <param name="pt1"></param>
    /// <param name="x"></param>
    /// <param name="y"></param>
    /// <returns></returns>
    public static Point GetOffset(this Point pt1, int x, int y)
    {
        return pt1.GetOffset(new Point(x, y));
    }

    /// <summary>
    /// 반지름 radius인 원위의 각도 angle 방향으로 떨어진 점을 구합니다.
    /// (원점이 좌상단이므로, x는 반시계방향이 정방향이 됩니다.)
    /// </summary>
    /// <param name="pt"></param>
    /// <param name="angle"></param>
    /// <param name="radius"></param>
    /// <returns></returns>
    public static Point GetAngleOffset(this Point pt, float angle, float radius)
    {
        // Computes in float and rounds back to integer coordinates.
        return pt.ToPointF().GetAngleOffset(angle, radius).ToPoint();
    }

    /// <summary>
    /// x,y를 뒤집습니다.
    /// </summary>
    /// <param name="pt"></param>
    /// <returns></returns>
    public static Point ChangeXy(this Point pt)
    {
        return new Point(pt.Y, pt.X);
    }
    /// <summary>
    /// 해당 비율로 두 점을 섞는다.
    /// 0.5 사용시 중간점, 0.1 사용시 pt1 방향으로 1/10 오프셋 된 점이 된다.
    /// </summary>
    /// <param name="pt1"></param>
    /// <param name="pt2"></param>
    /// <param name="ratio"></param>
    /// <returns></returns>
    public static Point Merge(this Point pt1, Point pt2, double ratio = 0.5)
    {
        // Rounds the float result, so GetCenter of (0,0) and (1,1) gives a rounded half-point, not
        // an exact midpoint.
        return Point.Round(pt1.ToPointF().Merge(pt2, ratio));
    }
    /// <summary>
    /// 두점의 중사잠을 구합니다.
    /// </summary>
    /// <param name="pt1"></param>
    /// <param name="pt2"></param>
    /// <returns></returns>
    public static Point GetCenter(this Point pt1, Point pt2)
    {
        return pt1.Merge(pt2, 0.5);
    }
    /// <summary>
    /// 좌표의 절대값을 구합니다.
    /// </summary>
    /// <param name="pt"></param>
    /// <returns></returns>
    public static Point GetAbs(this Point pt)
    {
        return new Point(Math.Abs(pt.X), Math.Abs(pt.Y));
    }
    /// <summary>
    /// 좌표에 값을 곱합니다.
    /// </summary>
    /// <param name="pt"></param>
    /// <param name="value"></param>
    /// <returns></returns>
    public static Point Multiply(this Point pt, float value)
    {
        // The result is rounded to the nearest integer per axis, so repeated multiply or divide
        // steps can drift.
        return Point.Round(pt.ToPointF().Multiply(value));
    }
    /// <summary>
    /// 좌표에 값을 곱합니다.
    /// </summary>
    /// <param name="pt"></param>
    /// <param name="value"></param>
    /// <returns></returns>
    public static Point Multiply(this Point pt, double value)
    {
        return pt.Multiply(value.ToFloat());
    }
    /// <summary>
    /// 좌표에 값을 나눕니다.
    /// </summary>
    /// <param name="pt"></param>
    /// <param name="value"></param>
    /// <returns></returns>
    public static Point Divide(this Point pt, float value)
    {
        // Division by zero yields infinity in float before rounding.
        return Point.Round(pt.ToPointF().Divide(value));
    }
    /// <summary>
    /// 좌표에 값을 나눕니다.
    /// </summary>
    /// <param name="pt"></param>
    /// <param name="value"></param>
    /// <returns></returns>
    public static Point Divide(this Point pt, double value)
    {
        return pt.Divide(value.ToFloat());
    }

    /// <summary>
    /// Point을 Rectangle로 변환합니다.
    /// </summary>
    /// <param name="pt"></param>
    public static Rectangle ToRect(this Point pt)
    {
        return new Rectangle(pt, new Size());
    }
    /// <summary>
    /// Point을 Rectangle로 변환합니다.
    /// </summary>
    /// <param name="pt"></param>
    /// <param name="endPt"></param>
    public static Rectangle ToRect(this Point pt, Point endPt)
    {
        // Width and height are negative when endPt lies left of or above pt; they are not
        // normalized.
        return new Rectangle(pt, new Size(endPt.X - pt.X, endPt.Y - pt.Y));
    }

    /// <summary>
    /// Point을 Size로 변환합니다.
    /// </summary>
    /// <param name="pt"></param>
    /// <returns></returns>
    public static Size ToSize(this Point pt)
    {
        return (Size)pt;
    }
    /// <summary>
    /// Point을 PointF로 변환합니다.
    /// </summary>
    /// <param name="pt"></param>
    /// <returns></returns>
    public static PointF ToPointF(this Point pt)
    {
        // Relies on the implicit Point-to-PointF conversion; the conversion is exact.
        return pt;
    }

    /// <summary>
    /// Point를 행렬로 변환합니다.
    /// </summary>
    /// <param name="pt"></param>
    /// <param name="mat"></param>
    /// <returns></returns>
    public static Point Transform(this Point pt, Matrix mat)
    {
        // Matrix.TransformPoints works on arrays, so a one-element array is used; the Point
        // overload rounds the result.
        Point[] pts = new Point[] { pt };
        mat.TransformPoints(pts);
        return pts[0];
    }
    /// <summary>
    /// 원점에서 점을 잇는 선과 x 축이 이루는 각도를 구합니다.
    /// </summary>
    /// <param name="pt"></param>
    /// <returns></returns>
    public static double GetAngle(this Point pt)
    {
        return pt.ToPointF().GetAngle();
    }
    /// <summary>
    /// 원점에서 두 점을 잇는 선과 x 축이 이루는 각도를 구합니다.
    /// </summary>
    /// <param name="pt1"></param>
    /// <param name="pt2"></param>
    /// <returns></returns>
    public static double GetAngle(this Point pt1, Point pt2)
    {
        // Result is in degrees, from -180 to 180, measured in screen coordinates where y grows
        // downward.
        return pt1.ToPointF().GetAngle(pt2);//-180 ~ 180
    }

    public static void Deconstruct(this Point pt, out int x, out int y)
    {
        x = pt.X; y = pt.Y;
    }
    /// <summary>
    /// 점이 도형 안에 있는지 판정합니다.
    /// </summary>
    public static bool ContainsInArea(this List<Point> pts, PointF pt)
    {
        // Null polygon counts as not containing the point; boundary points count as inside.
        if (pts == null) return false;
        return pts.ConvertAll(x => x.ToPointF()).ContainsInArea(pt);
    }
}
