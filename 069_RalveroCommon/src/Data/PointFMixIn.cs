using System;
using System.Collections.Generic;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Linq;

namespace Ralvero.Common.Data;

/// <summary>
/// Float versions of the point helpers; the Point versions delegate here.
/// </summary>
public static class PointFMixIn
{
    /// <summary>
    /// pt1, pt2의 거리를 구합니다.
    /// </summary>
    /// <param name="pt1"></param>
    /// <param name="pt2"></param>
    /// <returns></returns>
    public static double GetDistance(this PointF pt1, PointF pt2)
    {
        var pt = pt1.GetDif(pt2);
        return Math.Sqrt(Math.Pow(pt.X, 2) + Math.Pow(pt.Y, 2));
    }
    /// <summary>
    /// pt의 원점과의 거리를 구합니다.
    /// </summary>
    /// <param name="pt"></param>
    /// <returns></returns>
    public static double GetDistance(this PointF pt)
    {
        return pt.GetDistance(new PointF());
    }

    /// <summary>
    /// pt1 - pt2를 구합니다.
    /// </summary>
    /// <param name="pt1"></param>
    /// <param name="pt2"></param>
    /// <returns></returns>
    public static PointF GetDif(this PointF pt1, PointF pt2)
    {
        return new PointF(pt1.X - pt2.X, pt1.Y - pt2.Y);
    }
    /// <summary>
    /// pt1 + pt2를 구합니다.
    /// </summary>
    /// <param name="pt1"></param>
    /// <param name="pt2"></param>
    /// <returns></returns>
    public static PointF GetOffset(this PointF pt1, PointF pt2)
    {
        return new PointF(pt1.X + pt2.X, pt1.Y + pt2.Y);
    }
    /// <summary>
    /// 반지름 radius인 원위의 각도 angle 방향으로 떨어진 점을 구합니다.
    /// (원점이 좌상단이므로, x는 반시계방향이 정방향이 됩니다.)
    /// </summary>
    /// <param name="pt"></param>
    /// <param name="angle"></param>
    /// <param name="radius"></param>
    /// <returns></returns>
    public static PointF GetAngleOffset(this PointF pt, float angle, float radius)
    {
        using Matrix mat = new Matrix();
        mat.RotateAt(angle, pt);
        return (new PointF(pt.X + (float)radius, pt.Y)).Transform(mat);
    }

    /// <summary>
    /// x,y를 뒤집습니다.
    /// </summary>
    /// <param name="pt"></param>
    /// <returns></returns>
    public static PointF ChangeXy(this PointF pt)
    {
        return new PointF(pt.Y, pt.X);
    }
    /// <summary>
    /// 해당 비율로 두 점을 섞는다.
    /// 0.5 사용시 중간점, 0.1 사용시 pt1 방향으로 1/10 오프셋 된 점이 된다.
    /// </summary>
    /// <param name="pt1"></param>
    /// <param name="pt2"></param>
    /// <param name="ratio"></param>
    /// <returns></returns>
    public static PointF Merge(this PointF pt1, PointF pt2, double ratio = 0.5)
    {
        PointF baseP = pt1;
        PointF difP = pt1.GetDif(pt2);
        baseP.X -= (float)(ratio * difP.X);
        baseP.Y -= (float)(ratio * difP.Y);
        return baseP;
    }
    /// <summary>
    /// 두점의 중사잠을 구합니다.
    /// </summary>
    /// <param name="pt1"></param>
    /// <param name="pt2"></param>
    /// <returns></returns>
    public static PointF GetCenter(this PointF pt1, PointF pt2)
    {
        return pt1.Merge(pt2, 0.5);
    }
    /// <summary>
    /// 좌표의 절대값을 구합니다.
    /// </summary>
    /// <param name="pt"></param>
    /// <returns></returns>
    public static PointF GetAbs(this PointF pt)
    {
        return new PointF(Math.Abs(pt.X), Math.Abs(pt.Y));
    }
    /// <summary>
    /// 좌표에 값을 곱합니다.
    /// </summary>
    /// <param name="pt"></param>
    /// <param name="value"></param>
    /// <returns></returns>
    public static PointF Multiply(this PointF pt, float value)
    {
        return new PointF(pt.X * value, pt.Y * value);
    }
    /// <summary>
    /// 좌표에 값을 나눕니다.
    /// </summary>
    /// <param name="pt"></param>
    /// <param name="value"></param>
    /// <returns></returns>
    public static PointF Divide(this PointF pt, float value)
    {
        return new PointF(pt.X / value, pt.Y / value);
    }

    /// <summary>
    /// PointF을 RectangleF로 변환합니다.
    /// </summary>
    /// <param name="pt"></param>
    /// <returns></returns>
    public static RectangleF ToRectF(this PointF pt)
    {
        return new RectangleF(pt, new SizeF());
    }
    /// <summary>
    /// PointF을 RectangleF로 변환합니다.
    /// </summary>
    /// <param name="pt"></param>
    /// <param name="endPt"></param>
    /// <returns></returns>
    public static RectangleF ToRectF(this PointF pt, PointF endPt)
    {
        return new RectangleF(pt, new SizeF(endPt.X - pt.X, endPt.Y - pt.Y));
    }

    /// <summary>
    /// PointF을 Point로 변환합니다.
    /// </summary>
    /// <param name="pt"></param>
    /// <returns></returns>
    public static Point ToPoint(this PointF pt)
    {
        return Point.Round(pt);
    }
    /// <summary>
    /// PointF을 SizeF로 변환합니다.
    /// </summary>
    /// <param name="pt"></param>
    /// <returns></returns>
    public static SizeF ToSizeF(this PointF pt)
    {
        return new SizeF(pt);
    }

    /// <summary>
    /// Point를 행렬로 변환합니다.
    /// </summary>
    /// <param name="pt"></param>
    /// <param name="mat"></param>
    /// <returns></returns>
    public static PointF Transform(this PointF pt, Matrix mat)
    {
        PointF[] pts = new PointF[] { pt };
        mat.TransformPoints(pts);
        return pts[0];
    }
    /// <summary>
    /// 원점에서 점을 잇는 선과 x 축이 이루는 각도를 구합니다.
    /// </summary>
    /// <param name="pt"></param>
    /// <returns></returns>
    public static double GetAngle(this PointF pt)
    {
        return new PointF().GetAngle(pt);
    }
    /// <summary>
    /// 원점에서 두 점을 잇는 선과 x 축이 이루는 각도를 구합니다.
    /// </summary>
    /// <param name="pt1"></param>
    /// <param name="pt2"></param>
    /// <returns></returns>
    public static double GetAngle(this PointF pt1, PointF pt2)
    {
        double rad = Math.Atan2(pt2.Y - pt1.Y, pt2.X - pt1.X);
        return Goniometry.RadToDeg(rad);
    }
    /// <summary>
    /// 점을 각도,거리로 변환합니다.
    /// </summary>
    /// <param name="pt"></param>
    /// <returns></returns>
    public static AngleRadius ToAngleRadius(this PointF pt)
    {
        return new AngleRadius(pt.GetAngle(), pt.GetDistance());
    }

    public static void Deconstruct(this PointF pt, out float x, out float y)
    {
        x = pt.X; y = pt.Y;
    }
    /// <summary>
    /// 점이 도형 안에 있는지 판정합니다.
    /// </summary>
    public static bool ContainsInArea(this List<PointF> pts, PointF pt)
    {
        // 점이 선분 위에 있는지 확인하는 헬퍼 함수
        bool IsPointOnSegment(PointF p, PointF a, PointF b)
        {
            // Absolute tolerance, so for large coordinates the cross-product test becomes very
            // strict.
            const float EPSILON = 1e-5f;

            // 벡터 계산
            float abx = b.X - a.X;  // 선분 AB의 x 성분
            float aby = b.Y - a.Y;  // 선분 AB의 y 성분

            // 선분의 길이가 0인 경우
            if (Math.Abs(abx) < EPSILON && Math.Abs(aby) < EPSILON)
            {
                return Math.Abs(p.X - a.X) < EPSILON && Math.Abs(p.Y - a.Y) < EPSILON;
            }

            float apx = p.X - a.X;  // 점 P와 A의 x 성분
            float apy = p.Y - a.Y;  // 점 P와 A의 y 성분

            // 외적 계산 (2D에서는 스칼라 값)
            float cross = apx * aby - apy * abx;

            // 외적이 거의 0이면 일직선상에 있음
            if (Math.Abs(cross) > EPSILON) return false;

            // 내적 계산으로 선분 범위 내에 있는지 확인
            float dot = apx * abx + apy * aby;
            if (dot < -EPSILON) return false;

            float squaredLength = abx * abx + aby * aby;
            // dot must not exceed |AB|², which keeps P between A and B.
            if (dot - squaredLength > EPSILON) return false;

            return true;
        }

        if (pts == null) return false;
        if (pts.Count < 3) return false;

        // 먼저 모든 선분에 대해 점이 선분 위에 있는지 확인
        for (int i = 0; i < pts.Count; i++)
        {
            PointF start = pts[i];
            PointF end = pts[(i + 1) % pts.Count];

            if (IsPointOnSegment(pt, start, end))
            {
                return true;  // 점이 경계선 위에 있으면 포함으로 판단
            }
        }

        // 광선 투사법으로 점이 폴리곤 내부에 있는지 확인
        bool inside = false;

        // Even-odd ray cast to +x; j trails i so each edge (j,i) is tested once. Horizontal edges
        // never pass the Y test, so the division is never by zero.
        for (int i = 0, j = pts.Count - 1; i < pts.Count; j = i++)
        {
            if (((pts[i].Y > pt.Y) != (pts[j].Y > pt.Y)) &&
                (pt.X < (pts[j].X - pts[i].X) * (pt.Y - pts[i].Y) / (pts[j].Y - pts[i].Y) + pts[i].X))
            {
                inside = !inside;
            }
        }

        return inside;
    }
}
