/*
 * Carries traversal inputs in one object: the transformation and viewport layout go to the
 * TraversalParams base, and the constructor copies every other argument into a public field.
 */
using System;
using devDept.Geometry;
using devDept.Eyeshot.Entities;
using devDept.Eyeshot;
using System.Collections.Generic;

internal class BlockTraversalParams : TraversalParams
{
    internal Stack<BlockReference> BlockStack = new Stack<BlockReference>();
    public Type ElementType;

    public System.Drawing.Point ClickLocation;

    public double Scale;

    public int Depth;

    public int MaxDepth;

    public Camera ViewCamera;

    public int[] Indices;

    public BlockTraversalParams(Transformation tr, ViewportLayout tps, Type overlay, System.Drawing.Point origin, double distance, int sh, int sw, Camera cami, int[] vpCoordinates) : base(tr, tps)
    {
        ElementType = overlay;
        ClickLocation = origin;
        // Parameter names differ from the fields: distance becomes Scale, sh becomes Depth and sw
        // becomes MaxDepth.
        Scale = distance;
        Depth = sh;

        MaxDepth = sw;

        ViewCamera = cami;

        Indices = vpCoordinates;
    }
}
