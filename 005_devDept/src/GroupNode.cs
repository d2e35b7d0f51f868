/*
 * GroupNode reads a bracketed list of child ids and a root id from its text, then turns them into
 * item references over repeated ResetResolved calls that step through a Pending, Parsed and
 * Resolved state. IntersectionCounter counts how many triangles of a mesh a segment crosses. It
 * remembers the vertices and edges already hit, so a crossing on a shared boundary counts once. It
 * returns -1 when a crossing is undecidable. ConnectionSink registers itself on a COM connection
 * point and passes the three transform callbacks on to another IPointSink until it is disposed.
 */
using System;
using System.Linq;

using System.Collections;
using System.Collections.Generic;
using System.Runtime.InteropServices.ComTypes;

using devDept.Eyeshot;
using devDept.Geometry;

internal sealed class GroupNode : ItemBase
{
    /// <summary>
    /// Ids from the bracketed list, in text order; a token that fails to parse is stored as 0,
    /// because int.TryParse sets its out value to 0 on failure.
    /// </summary>
    internal System.Collections.Generic.List<int> ChildIds;
    internal int RootId;

    internal System.Collections.Generic.List<ItemBase> Children;
    internal ItemBase Root;

    /// <summary>
    /// Transform, Region and Marker hold the last child of each kind seen in the Parsed pass, while
    /// Transforms and Regions collect every BlockItem and CurveTarget child; Extrusion children get
    /// no list.
    /// </summary>
    internal BlockItem Transform;
    internal CurveTarget Region;
    internal Extrusion Marker;

    internal System.Collections.Generic.List<BlockItem> Transforms;
    internal System.Collections.Generic.List<CurveTarget> Regions;


    internal GroupNode(int id, string kind, string data, Hashtable table) :
        base(id, kind, data, table)
    {
        ChildIds = null;
        RootId = -1;

        Children = null;
        Root = null;

        // Runs whichever pass matches the current state; the references are only filled in by
        // later calls.
        ResetResolved();
    }

    /// <summary>
    /// Each call advances at most one step. Pending parses text into ids and moves to Parsed.
    /// Parsed looks the ids up in itemTable and moves to Resolved only if there is at least one
    /// child and the root is found. Otherwise it stays Parsed and the lookup repeats on the next
    /// call. Resolved only sets isResolved.
    /// </summary>
    internal override void ResetResolved()
    {
        isResolved = false;

        string remaining;
        string token;
        ItemBase item;
        int index;
        int childId;
        int start, end;

        switch(state)
        {
            case ParseState.Pending:
                remaining = text;

                // The child list is the text strictly between these two delimiters; Substring
                // throws unless end lies after start.
                start = remaining.IndexOf(StringTable.erk(-510197731));
                end = remaining.IndexOf(StringTable.erk(-510197420));

                ChildIds = new List<int>();
                string list = remaining.Substring(start + 1, end - start - 1);

                token = string.Empty;

                childId = -1;

                // The loop ends only when list is empty, so it depends on bwe consuming text from
                // list through its ref parameter on every call.
                while (list.Length > 0)
                {
                    TokenReader.bwe(ref list, ref token);

                    token = token.Trim();

                    // Drops the token's first character so only the text after it is parsed; an
                    // empty token makes Remove throw.
                    token = token.Remove(0, 1);

                    int.TryParse(token, out childId);

                    ChildIds.Add(childId);
                }

                // Cuts everything through the closing delimiter and then through the separator,
                // leaving the root token at the front.
                remaining = remaining.Remove(0, end + 1);

                // If the separator is missing, IndexOf gives -1 and Remove(0, 0) leaves the text
                // unchanged.
                int separator = remaining.IndexOf(StringTable.erk(-510142168));

                remaining = remaining.Remove(0, separator + 1);

                remaining = remaining.Trim();

                TokenReader.bwe(ref remaining, ref token);

                token = token.Trim();

                token = token.Remove(0, 1);

                // A root token that isn't an integer leaves RootId at 0, not -1, because TryParse
                // overwrites the out value.
                int.TryParse(token, out RootId);

                // References are not looked up in this pass; the next call does that.
                isResolved = false;
                state = ParseState.Parsed;

                break;

        case ParseState.Parsed:
                // The lists are rebuilt on every Parsed pass, so a retry after a failed root
                // lookup doesn't duplicate children.
                Children = new List<ItemBase>();

                Transforms = new List<BlockItem>();

                Regions = new List<CurveTarget>();

                for (index = 0; index < ChildIds.Count; index++)
                {
                    childId = ChildIds[index];

                    // Children gets one entry per id, in order, whatever FindById returns; only
                    // Root is checked for null below.
                    item = FindById(childId, itemTable);

                    Children.Add(item);

                    // The type tests run in order, so an item matching more than one test lands
                    // only in the first matching branch.
                    if (item is BlockItem)
                    {
                        Transform = item as BlockItem;

                        Transforms.Add(Transform);
                    }
                    else if (item is Extrusion)
                    {
                        Marker = item as Extrusion;
                    }
                    else if (item is CurveTarget)
                    {
                        Region = item as CurveTarget;

                        Regions.Add(Region);
                    }
                }

                Root = FindById(RootId, itemTable);

                // Example: ids [3, 7] with root 7 present in the table resolve; an empty id list
                // never resolves, even if the root is found.
                if (Children.Count > 0 && Root != null)
                {
                    isResolved = true;
                    state = ParseState.Resolved;
                }
                break;
        case ParseState.Resolved:
                isResolved = true;

                break;
            default:
                break;
        }
    }
}

/// <summary>
/// Parity counter: an odd number of distinct hits gives 1 and an even number gives 0. A hit nearly
/// parallel to its triangle, or one close to any line in Lines, gives -1.
/// </summary>
internal class IntersectionCounter
{
    protected System.Collections.Generic.IList<Point3D> Points;
    protected System.Collections.Generic.IList<IndexTriangle> Triangles;
    protected System.Collections.Generic.IList<IndexLine> Lines;

    /// <summary>
    /// visitedEdges maps an edge's smaller vertex index to the larger ones already hit;
    /// visitedVertices stays sorted for BinarySearch. Both live as long as the instance, so a
    /// boundary hit recorded in one CountCrossings call is rejected in later calls.
    /// </summary>
    private Dictionary<int, List<int>> visitedEdges = new Dictionary<int, List<int>>();
    private List<int> visitedVertices = new List<int>();

    public IntersectionCounter(System.Collections.Generic.IList<Point3D> points, System.Collections.Generic.IList<IndexTriangle> triangles, System.Collections.Generic.IList<IndexLine> lines)
    {
        Points = points;

        Triangles = triangles;

        Lines = lines;
    }

    /// <summary>
    /// Returns false on a repeat visit. Sorting after each Add keeps BinarySearch valid; without
    /// it, later lookups could miss vertices already stored.
    /// </summary>
    protected virtual bool TryAddVertex(int vertex)

    {
        if (visitedVertices.BinarySearch(vertex) >= 0)
        {
            return false;
        }

        visitedVertices.Add(vertex);
        visitedVertices.Sort();

        return true;
    }

    /// <summary>
    /// Orders the pair so (5, 2) and (2, 5) are the same edge, both stored as 5 under key 2; the
    /// second visit returns false.
    /// </summary>
    protected virtual bool TryAddEdge(int first, int second)
    {
        int low, high;

        if (first < second)
        {
            low = first;

            high = second;
        }
        else
        {
            low = second;

            high = first;
        }

        if (visitedEdges.ContainsKey(low))
        {

            if (visitedEdges[low].Contains(high))
            {
                return false;
            }

            visitedEdges[low].Add(high);
        }
        else
        {
            List<int> ends = new List<int>();

            ends.Add(high);

            visitedEdges.Add(low, ends);
        }

        return true;
    }

    /// <summary>
    /// A triangle counts only if it passes IsCandidate, the segment meets it, RegisterHit accepts
    /// the hit position and the hit point isn't already in hits. Returns -1 immediately in two
    /// cases. The first is a hit nearly parallel to the triangle's plane. The second is a hit
    /// within 1E-6 of any line in Lines. Otherwise it returns the parity of the distinct hits.
    /// </summary>
    public int CountCrossings(Segment3D segment, Point3D origin, UtilityEx.BoxFace face)
    {
        int result = 0;

        List<Point3D> hits = new List<Point3D>();

        Point3D hit = null;
        double s = 0, t = 0;

        for (int triangleIndex = 0; triangleIndex < Triangles.Count; triangleIndex++)
        {
            IndexTriangle triangle = Triangles[triangleIndex];

            Vector3D direction = Vector3D.Subtract(segment.P1, segment.P0); ;

            direction.Normalize();

            // The && chain short-circuits, so RegisterHit records a vertex or edge only for
            // triangles that pass IsCandidate and are actually intersected.
            if (IsCandidate(origin, direction, triangle, Triangles, Points) &&
                segment.IntersectWith(Points[triangle.V1], Points[triangle.V2], Points[triangle.V3], true, ref hit, ref s, ref t) &&
                RegisterHit(s, t, triangle) &&
                !hits.Contains(hit)
            ) 
            {
                hits.Add(hit);

                Plane plane = new Plane(Points[triangle.V1], Points[triangle.V2], Points[triangle.V3]);

                Vector3D normal = plane.AxisZ;

                normal.Normalize();

                // Uses the normalised segment direction, so the 0.001 threshold does not depend
                // on the segment's length.
                if(System.Math.Abs(direction * normal) < 0.001)
                    return -1;

                // Each line is treated as a finite segment, and the distance is measured to its
                // closest point to the hit.
                if (Lines != null)
                {
                    foreach (IndexLine line in Lines)
                    {
                        Segment3D edge = new Segment3D(Points[line.V1], Points[line.V2]);

                        double parameter = edge.ClosestPointTo(hit);

                        Point3D closest = edge.PointAt(parameter);

                        if (hit.DistanceTo(closest) < 1E-6)
                        {
                            return -1;
                        }
                    }
                }
            }
        }

        // Example: three distinct hits is odd, so 1; two hits give 0.
        if (hits.Count % 2 != 0)
        {
            result = 1;
        }

        return result;
    }

    /// <summary>
    /// Skips a triangle, returning false, when all three vertices lie on the greater side of origin
    /// along either axis other than the direction's axis. For example, with a direction along X, a
    /// triangle whose vertices all have Z above origin.Z is skipped. A direction along no axis
    /// skips nothing.
    /// </summary>
    private bool IsCandidate(Point3D origin, Vector3D direction, IndexTriangle triangle, IList<IndexTriangle> triangles, IList<Point3D> points)
    {
        bool beyond = false;

        if (Vector3D.AreParallel(direction, Vector3D.AxisX))
        {
            beyond = (points[triangle.V1].Z > origin.Z && points[triangle.V2].Z > origin.Z && points[triangle.V3].Z > origin.Z) ||
            ((Point2D)points[triangle.V1]).Y > ((Point2D)origin).Y && ((Point2D)points[triangle.V2]).Y > ((Point2D)origin).Y && ((Point2D)points[triangle.V3]).Y > ((Point2D)origin).Y;
        }
        else if (Vector3D.AreParallel(direction, Vector3D.AxisY))
        {
            beyond = (points[triangle.V1].Z > origin.Z && points[triangle.V2].Z > origin.Z && points[triangle.V3].Z > origin.Z) ||
            ((Point2D)points[triangle.V1]).X > ((Point2D)origin).X && ((Point2D)points[triangle.V2]).X > ((Point2D)origin).X && ((Point2D)points[triangle.V3]).X > ((Point2D)origin).X;
        }
        else if (Vector3D.AreParallel(direction, Vector3D.AxisZ))
        {
            beyond = (((Point2D)points[triangle.V1]).Y > ((Point2D)origin).Y && ((Point2D)points[triangle.V2]).Y > ((Point2D)origin).Y && ((Point2D)points[triangle.V3]).Y > ((Point2D)origin).Y) ||
            (((Point2D)points[triangle.V1]).X > ((Point2D)origin).X && ((Point2D)points[triangle.V2]).X > ((Point2D)origin).X && ((Point2D)points[triangle.V3]).X > ((Point2D)origin).X);
        }

        if (beyond)
        {
            return false;
        }

        return true;
    }        

    /// <summary>
    /// Reads s and t as the hit's position on the triangle: s≈0, t≈0 is V1; s≈0, t≈1 is V3; s≈1,
    /// t≈0 is V2. Otherwise s≈0 is edge V1–V3, t≈0 is edge V1–V2, and s+t≈1 is edge V2–V3. Vertex
    /// and edge hits pass only on their first visit, interior hits always pass, and the tolerance
    /// is 1e-9.
    /// </summary>
    private bool RegisterHit(double s, double t, IndexTriangle triangle)
    {
        if (System.Math.Abs(s) <= 0.000000001)
        {
            if (System.Math.Abs(t) <= 0.000000001)
            {
                if (!TryAddVertex(triangle.V1))
                {
                    return false;
                }
            }
            else if (System.Math.Abs(t - 1) <= 0.000000001)
            {
                if (!TryAddVertex(triangle.V3))
                {
                    return false;
                }
            }
            else if (!TryAddEdge(triangle.V1, triangle.V3))
            {
                return false;
            }
        }
        else if (System.Math.Abs(s - 1) <= 0.000000001)
        {
            if (System.Math.Abs(t) <= 0.000000001 && !TryAddVertex(triangle.V2))                
            {
                return false;
            }
        }
        else if (System.Math.Abs(t) <= 0.000000001)
        {
            if (!TryAddEdge(triangle.V1, triangle.V2))                    
            {
                return false;
            }
        }
        else if (System.Math.Abs(t + s - 1) <= 0.000000001 && !TryAddEdge(triangle.V2, triangle.V3))
        {
            return false;
        }

        return true;
    }
}

/// <summary>
/// Registers itself on a connection point and relays each IPointSink call unchanged to the wrapped
/// target.
/// </summary>
internal sealed class ConnectionSink : IPointSink, IDisposable
{
    private readonly IConnectionPoint connectionPoint;
    private readonly IPointSink target;

    /// <summary>
    /// -1 until Advise issues a cookie; Dispose calls Unadvise only when one was issued.
    /// </summary>
    private int cookie = -1;

    public ConnectionSink(IConnectionPointContainer container, IPointSink sink)
    {
        target = sink;

        Guid eventsId = new Guid(StringTable.erk(-510420795));
        // Advise registers this object with the point found by that id and returns the cookie that
        // Unadvise needs later.
        container.FindConnectionPoint(ref eventsId, out connectionPoint);

        connectionPoint.Advise(this, out cookie);
    }

    public void SetTransform(float a, float b)
    {
        target.SetTransform(a, b);
    }

    public void SetFullTransform(float a, float b, float c, float d, float e, float f, float g, float h, float i, float j, float k, float l)
    {
        target.SetFullTransform(a, b, c, d, e, f, g, h, i, j, k, l);
    }

    public void SetPartialTransform(float a, float b, float c, float d, float e, float f, float g)
    {
        target.SetPartialTransform(a, b, c, d, e, f, g);
    }

    /// <summary>
    /// Unadvise runs only from the public Dispose, because the finalizer passes false.
    /// </summary>
    private void Dispose(bool disposing)
    {
        if (disposing)
        {
            if (cookie != -1)
            {
                connectionPoint.Unadvise(cookie);
            }

            System.GC.SuppressFinalize(this);
        }
    }

    ~ConnectionSink()
    {
        Dispose(false);
    }

    public void Dispose()
    {
        Dispose(true);
    }
}
