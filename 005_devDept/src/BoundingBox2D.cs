/*
 * Keeps a list of 2D point loops and the minimum and maximum corner points derived from them each
 * time the loops are assigned.
 */
using System;
using System.Collections.Generic;
using devDept.Geometry;

internal sealed class BoundingBox2D
{
    private IList<IList<Point2D>> loops;
    private Point2D minPoint;
    private Point2D maxPoint;

    public BoundingBox2D(IList<IList<Point2D>> a)
    {
        SetPointLoops(a);
    }

    public IList<IList<Point2D>> GetPointLoops()
    {
        return loops;
    }

    public void SetPointLoops(IList<IList<Point2D>> a)
    {
        loops = a;

        // Corners start at the opposite extremes before the scan; with an empty loop list they
        // stay at MaxValue and MinValue.
        minPoint = Point2D.MaxValue;
        maxPoint = Point2D.MinValue;

        foreach (IList<Point2D> oo in loops)
            Utility.UpdateMinMax<Point2D>((Transformation)null, oo, oo.Count, minPoint, maxPoint);
    }

    public Point2D GetMinPoint()
    {
        return minPoint;
    }

    public Point2D GetMaxPoint()
    {
        return maxPoint;
    }
}
