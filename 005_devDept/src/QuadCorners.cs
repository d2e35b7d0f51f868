/*
 * Pairs an index with four pre-allocated corner points, so callers can set coordinates in place.
 */
using System;
using devDept.Geometry;

sealed class QuadCorners
{
    public int Index;

    public Point3D[] Corners;

    public QuadCorners()
    {
        Index = 0;

        Corners = new Point3D[4];
        for (int i = 0; i < 4; i++)
            Corners[i] = new Point3D();
    }
}
