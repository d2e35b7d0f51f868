/*
 * Orders points by Y alone, without tolerance; X and Z are ignored.
 */
using System.Collections.Generic;
using devDept.Geometry;

internal sealed class Point2DComparer : IComparer<Point3D>
{
    public int Compare(Point3D a, Point3D b)
    {
        return Utility.CompareWithoutTolerance(a.Y, b.Y);
    }
}
