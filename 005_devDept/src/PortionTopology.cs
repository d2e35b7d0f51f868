/*
 * Builds and edits the linked topology of polyhedral portions held in a Solid: it creates a
 * polygon portion, computes face planes, reverses orientation, groups portions into bodies and
 * intersects pairs of portions. Edges, faces and contours are numbered from 1 and vertices from 0.
 * Each edge record stores a face and an edge link for each of its two sides, and a face value of 0
 * marks a side as open. AddPortionToSolid keeps solid.NpStrList in step with solid.portions, and
 * hnp − 1 in a record indexes its portion. SplitSolidIntoBodies runs the grouping through
 * LinkPortionAdjacency, FlipPortionOrientation, ComputeDihedralAngle, AccumulatePortionVolume and
 * CountPendingPortions. IntersectPortionPair and WalkIntersectionChains pass the face pair, the
 * chains and the split plane between them through a shared IntersectionState.
 */
using devDept.Eyeshot;
using devDept.Eyeshot.Entities;
using devDept.Geometry;
using System;
using System.Collections.Generic;
using static devDept.Eyeshot.Entities.Solid;

internal sealed partial class PortionTopology
{
    
    /// <summary>
    /// Edge-count threshold. Above it, CreateCirclePortion sizes the portion explicitly, and
    /// WalkIntersectionChains shifts vertex indices by a quarter of it, which is 250 / 4 = 62 with
    /// integer division.
    /// </summary>
    public static int MaxFaceEdges = 250;
    
    /// <summary>
    /// A second side-count limit tested with MaxFaceEdges in CreateCirclePortion; exceeding either
    /// one selects the sized Portion constructor.
    /// </summary>
    public static int LargePortionLimit = 400;
    
    /// <summary>
    /// Face capacity passed to the Portion constructor for large circle portions.
    /// </summary>
    public static int MaxFaceCount = 202;
    
    /// <summary>
    /// Contour capacity passed with MaxFaceCount for large circle portions.
    /// </summary>
    public static int MaxContourCount = 222;
    
    /// <summary>
    /// Reverses a portion in place. Each edge swaps its two sides, every contour loop is relinked
    /// to run backwards, and every face plane is negated. In Surfacing mode with flipAngles set,
    /// stored dihedral angles are mirrored too. SplitSolidIntoBodies calls it to make a neighbour
    /// agree with the portion it is stitched to, and to turn a body that is inside out.
    /// </summary>
    public static void FlipPortionOrientation(Portion portion, SolidTestMode mode, bool flipAngles)
    {
        int edge;
        int contour;
        int current;
        int swap;
        // Swapping the faces and negating the edge links moves each side's data to the other side.
        // A negative face value is a link to another portion, written by SplitSolidIntoBodies, and
        // the edge slot beside it holds that portion's Id; the two checks below undo the negation
        // so the Id stays positive. Example: NextFace −3 with NextEdge 17 becomes PreviousFace −3
        // with PreviousEdge 17.
        for (edge = 1; edge <= portion.edgeCount; edge++)
        {
            swap = portion.edgeDatas[edge].NextFace;
            portion.edgeDatas[edge].NextFace = portion.edgeDatas[edge].PreviousFace;
            portion.edgeDatas[edge].PreviousFace = swap;
            swap = -portion.edgeDatas[edge].NextEdge;
            portion.edgeDatas[edge].NextEdge = -portion.edgeDatas[edge].PreviousEdge;
            portion.edgeDatas[edge].PreviousEdge = swap;
            if (portion.edgeDatas[edge].NextFace < 0)
            {
                portion.edgeDatas[edge].NextEdge = -portion.edgeDatas[edge].NextEdge;
            }
            if (portion.edgeDatas[edge].PreviousFace < 0)
            {
                portion.edgeDatas[edge].PreviousEdge = -portion.edgeDatas[edge].PreviousEdge;
            }
        }
        // Seen from the other side, an angle a becomes 2π − a, so a flat π stays π. Zero is left
        // alone because ComputeDihedralAngle returns zero when it has no usable angle, and
        // SplitSolidIntoBodies stores that zero.
        if ((mode == SolidTestMode.Surfacing) && flipAngles)
        {
            for (int angleEdge = 1; (angleEdge <= portion.edgeCount); angleEdge++)
            {
                if ((portion.edgeDatas[angleEdge].Angle != 0))
                {
                    portion.edgeDatas[angleEdge].Angle = (((float)(6.2831855)) - portion.edgeDatas[angleEdge].Angle);
                }
            }
        }
        // Each non-empty contour has its FirstEdge negated and its links reversed in a single
        // walk. At each edge, the link on the side chosen by the sign of current is overwritten
        // with the edge just left, and the old value becomes the next edge to visit. The walk
        // stops on return to the negated FirstEdge. Contours whose FirstEdge is 0 are skipped.
        for (contour = 1; (contour <= portion.contourCount); contour++)
        {
            if ((portion.cycles[contour].FirstEdge != 0))
            {
                portion.cycles[contour].FirstEdge = -portion.cycles[contour].FirstEdge;
                int previous = portion.cycles[contour].FirstEdge;
                current = TransformationUtilities.GetNextEdge(previous, portion);
                do
                {
                    if ((current > 0))
                    {
                        swap = portion.edgeDatas[Math.Abs(current)].NextEdge;
                        portion.edgeDatas[Math.Abs(current)].NextEdge = previous;
                    }
                    else
                    {
                        swap = portion.edgeDatas[Math.Abs(current)].PreviousEdge;
                        portion.edgeDatas[Math.Abs(current)].PreviousEdge = previous;
                    }
                    previous = current;
                    current = swap;
                }
                while ((previous != portion.cycles[contour].FirstEdge));
            }
        }
        // Negating both the normal and D keeps the plane through the same points while the normal
        // follows the reversed loops. Example: normal (0,0,1) with D −2 becomes (0,0,−1) with D 2,
        // which is still z = 2.
        for (int face = 1; (face <= portion.faceCount); face++)
        {
            ((Vector3D)portion.planes[face]).Negate();
            portion.planes[face].D = -portion.planes[face].D;
        }
    }
    
    /// <summary>
    /// Calls UpdateBoundingBox and then appends the portion and a new record together. Because hnp
    /// is read from the count after Add, it is 1-based: the first portion added gets hnp 1. Always
    /// returns true.
    /// </summary>
    public static bool AddPortionToSolid(Portion portion, Solid solid)
    {
        NpStr item = new NpStr();
        portion.UpdateBoundingBox(null);
        item.ident = portion.Id;
        solid.portions.Add(portion);
        item.hnp = solid.portions.Count;
        solid.NpStrList.Add(item);
        return true;
    }
    
    /// <summary>
    /// Builds a one-face polygon of sides vertices on a circle of the given radius at height z,
    /// takes one id from nextId, and validates the result, which also fills planes[1]. Vertex k
    /// lies at angle (k + 1)·2π/sides. For sides 4 and radius 1 the vertices are (0,1,z), (−1,0,z),
    /// (0,−1,z), (1,0,z), counterclockwise seen from +Z. The out portion is assigned even when
    /// false is returned, for example with sides 0 or radius 0.
    /// </summary>
    public static bool CreateCirclePortion(out Portion portion, double radius, int sides, double z, ref int nextId)
    {
        int edge;
        int vertex;
        double angle;
        double step = (6.2831853071795862 / ((double)sides));
        // Above either limit the portion gets room for sides + 1 vertices and edges; below them
        // the capacity of the default constructor is used.
        if (((sides > MaxFaceEdges) || (sides > LargePortionLimit)))
        {
            portion = new Portion((sides + 1), (sides + 1), MaxFaceCount, MaxContourCount);
        }
        else
        {
            portion = new Portion();
        }
        int id = nextId;
        nextId = (id + 1);
        portion.Id = id;
        for (vertex = 0; (vertex < sides); vertex++)
        {
            angle = (step * (vertex + 1));
            portion.Vertices[vertex] = new Point3D((radius * Math.Cos(angle)), (radius * Math.Sin(angle)), z);
        }
        portion.vertexCount = sides;
        // Edge e runs from vertex e − 1 to vertex e on face 1 and continues with e + 1.
        // PreviousFace 0 leaves every edge open on its other side, and SplitSolidIntoBodies later
        // tries to stitch those open sides to neighbours.
        for (edge = 1; (edge <= sides); edge++)
        {
            portion.edgeDatas[edge].BeginVertex = (edge - 1);
            portion.edgeDatas[edge].EndVertex = edge;
            portion.edgeDatas[edge].NextEdge = (edge + 1);
            portion.edgeDatas[edge].NextFace = 1;
            portion.edgeDatas[edge].PreviousEdge = 0;
            portion.edgeDatas[edge].PreviousFace = 0;
            portion.edgeDatas[edge].Type = 1;
        }
        // The last edge closes the ring: it ends at vertex 0 and continues with edge 1.
        portion.edgeDatas[sides].EndVertex = 0;
        portion.edgeDatas[sides].NextEdge = 1;
        portion.edgeCount = sides;
        // One face with one contour whose loop starts at edge 1; NextContour 0 ends the contour
        // chain.
        portion.faces[1].FirstContour = 1;
        portion.cycles[1].FirstEdge = 1;
        portion.cycles[1].NextContour = 0;
        portion.contourCount = 1;
        portion.faceCount = 1;
        // With a positive radius the counterclockwise ring gives ComputeFacePlane a normal of +Z;
        // a zero radius gives a zero normal and fails here.
        if (!ValidatePortion(portion))
        {
            return false;
        }
        return true;
    }
    
    /// <summary>
    /// Requires all four counts to be positive, then computes the plane of every face in order and
    /// stops at the first failure. A true result means planes[1..faceCount] have all been written.
    /// </summary>
    public static bool ValidatePortion(Portion portion)
    {
        if ((((portion.vertexCount <= 0) || (portion.edgeCount <= 0)) || ((portion.faceCount <= 0) || (portion.contourCount <= 0))))
        {
            return false;
        }
        for (int face = 1; (face <= portion.faceCount); face++)
        {
            if (!ComputeFacePlane(portion, face))
            {
                return false;
            }
        }
        return true;
    }
    
    /// <summary>
    /// Stores the unit normal and offset D of one face, computed from all of its contours. Relative
    /// to a fixed origin, the cross products of consecutive loop vertices are summed; for closed
    /// loops this gives twice the area vector, and loops wound the other way subtract their area.
    /// Example: a counterclockwise unit square in z = 2 sums to (0,0,2), normalized to (0,0,1),
    /// with D = −2.
    /// </summary>
    public static bool ComputeFacePlane(Portion portion, int face)
    {
        int vertex;
        int edge;
        int edgeGuard;
        double dx;
        double dy;
        double dz;
        double previousX;
        double previousY;
        double previousZ;
        Vector3D normal = new Vector3D();
        Point3D origin;
        bool result;
        int contour = portion.faces[face].FirstContour;
        if (((contour <= 0) || (contour > portion.contourCount)))
        {
            return false;
        }
        // The origin is the end vertex of the first contour's first edge, taken by absolute edge
        // number. For a closed loop the cross-product sum does not depend on which origin is used.
        vertex = portion.edgeDatas[Math.Abs(portion.cycles[contour].FirstEdge)].EndVertex;
        if (((vertex < 0) || (vertex >= portion.vertexCount)))
        {
            return false;
        }
        origin = portion.Vertices[vertex];
        // The guards bound each walk by contourCount and edgeCount, so a chain that never returns
        // to its start yields false instead of looping forever. Bad edge, vertex or contour
        // indices also yield false.
        int contourGuard = 0;
        do
        {
            if ((++contourGuard > portion.contourCount))
            {
                return false;
            }
            int firstEdge = portion.cycles[contour].FirstEdge;
            if (((firstEdge == 0) || (Math.Abs(firstEdge) > portion.edgeCount)))
            {
                return false;
            }
            vertex = TransformationUtilities.GetBeginVertex(firstEdge, portion);
            if (((vertex < 0) || (vertex >= portion.vertexCount)))
            {
                return false;
            }
            // The walk starts with the vector to the begin vertex of the first edge. For each edge
            // it then adds previous × current, where current is the vector to that edge's end
            // vertex.
            dx = (portion.Vertices[vertex].X - origin.X);
            dy = (portion.Vertices[vertex].Y - origin.Y);
            dz = (portion.Vertices[vertex].Z - origin.Z);
            edge = firstEdge;
            edgeGuard = 0;
            do
            {
                if ((++edgeGuard > portion.edgeCount))
                {
                    return false;
                }
                previousX = dx;
                previousY = dy;
                previousZ = dz;
                vertex = TransformationUtilities.GetEndVertex(edge, portion);
                edge = TransformationUtilities.GetNextEdge(edge, portion);
                if (((edge == 0) || (Math.Abs(edge) > portion.edgeCount)))
                {
                    return false;
                }
                if (((vertex < 0) || (vertex >= portion.vertexCount)))
                {
                    return false;
                }
                Point3D point = portion.Vertices[vertex];
                dx = (point.X - origin.X);
                dy = (point.Y - origin.Y);
                dz = (point.Z - origin.Z);
                normal.X = (normal.X + ((previousY * dz) - (previousZ * dy)));
                normal.Y = (normal.Y + ((previousZ * dx) - (previousX * dz)));
                normal.Z = (normal.Z + ((previousX * dy) - (previousY * dx)));
            }
            while ((edge != firstEdge));
            contour = portion.cycles[contour].NextContour;
            if (((contour > portion.contourCount) || (contour < 0)))
            {
                return false;
            }
        }
        while ((contour != 0));
        // A zero area vector, from degenerate loops, leaves the stored plane with a zero normal
        // and D as newly constructed, and the face is reported as failed.
        result = normal.Normalize();
        if (!result)
        {
            normal.X = (normal.Y = (normal.Z = 0));
        }
        portion.planes[face] = new PlaneEquation();
        portion.planes[face].X = normal.X;
        portion.planes[face].Y = normal.Y;
        portion.planes[face].Z = normal.Z;
        if (!result)
        {
            return false;
        }
        // D = −(origin · normal), so every point p on the face satisfies normal · p + D = 0.
        portion.planes[face].D = ((-origin.X * portion.planes[face].X) - (origin.Y * portion.planes[face].Y) - (origin.Z * portion.planes[face].Z));
        return true;
    }
    
    /// <summary>
    /// Groups the portions of a solid into connected bodies and returns how many there are, adding
    /// one brepType per body to bodyTypes. In the default SolidTestMode it instead returns the
    /// portion count reached from the first seed and stops there. A body grows from its seed by
    /// matching open edges with box neighbours, flipping neighbours to agree and linking the
    /// matched edges; any edge left open makes the body a Shell. A return of 0 means
    /// ResolveOrientation or LinkPortionAdjacency failed.
    /// </summary>
    public static int SplitSolidIntoBodies(Solid solid, SolidTestMode mode, float angleTolerance, List<brepType> bodyTypes)
    {
        Portion portion;
        Portion other;
        int edge;
        int otherEdge;
        NpStr record;
        int count = 0;
        NpStr otherRecord;
        brepType body;
        int startEdge;
        Region3D region;
        int index;
        int first;
        int neighbor;
        int begin;
        int otherBegin;
        float angle;
        int bodyCount = 0;
        // Starts as an inverted box, with min at the largest point and max at the smallest, so the
        // first MergeRegionBounds call takes the merged box's extent on every axis.
        region = new Region3D(Point3D.MaxValue, Point3D.MinValue);
        // Fills each unlabelled record's b and len with its range of box neighbours in NbList.
        if (!LinkPortionAdjacency(solid, solid))
        {
            return 0;
        }
        int pending = 0;
        do
        {
            // Each outer pass extracts one body; pending starts at the portion count and is
            // recomputed from lab-0 records at the end of the pass.
            pending = solid.portions.Count;
            first = 0;
            NpStr firstRecord;
            // The seed is the first record still at ort 0, and it is marked as oriented with ort
            // 1.
            while (true)
            {
                firstRecord = solid.NpStrList[first];
                if ((firstRecord.ort == 0))
                {
                    break;
                }
                first++;
            }
            firstRecord.ort = 1;
            count = 0;
            // volume sums signed triple products for this body only. body starts as Body and stays
            // Shell once any open edge is seen.
            double volume = 0;
            body = brepType.Body;
            int previousCount;
            // Passes repeat over the records from the seed onward, because a record oriented late
            // in one pass can let earlier records proceed in the next. Passes stop when every
            // portion is counted or when a pass counts the same as the one before.
            do
            {
                previousCount = count;
                count = 0;
                // count is the number of oriented records, not retired at lab 2, seen in this
                // pass. lab 1 marks a record already processed in this body, which is counted but
                // not processed again.
                for (index = first; (index < solid.portions.Count); index++)
                {
                    record = solid.NpStrList[index];
                    if ((record.lab != 2))
                    {
                        // A record that ResolveOrientation leaves at ort 0 is skipped until a
                        // later pass.
                        if ((record.ort == 0))
                        {
                            portion = solid.portions[(record.hnp - 1)];
                            if (!ResolveOrientation(solid, portion, record))
                            {
                                return 0;
                            }
                            if ((record.ort == 0))
                            {
                                continue;
                            }
                            count = (count + 1);
                        }
                        else
                        {
                            count = (count + 1);
                            if ((record.lab == 1))
                            {
                                continue;
                            }
                            record.lab = 1;
                            portion = solid.portions[(record.hnp - 1)];
                        }
                        // A portion with no box neighbours cannot be stitched, so all of its open
                        // edges remain boundaries.
                        if ((record.len == 0))
                        {
                            for (edge = 1; (edge <= portion.edgeCount); edge++)
                            {
                                if (((portion.edgeDatas[edge].NextFace == 0) || (portion.edgeDatas[edge].PreviousFace == 0)))
                                {
                                    body = brepType.Shell;
                                    portion.edgeDatas[edge].Type = 1;
                                }
                            }
                            if ((mode == SolidTestMode.Surfacing))
                            {
                                // Volume is summed only while the body is still closed, because a
                                // Shell is never flipped by volume.
                                if ((body == default(brepType)))
                                {
                                    AccumulatePortionVolume(portion, ref volume);
                                }
                                MergeRegionBounds(region, new Region3D(portion.BoxMin, portion.BoxMax), region);
                            }
                            record.lab = 1;
                            solid.NpStrList[index].CopyFrom(record);
                        }
                        else
                        {
                            // Neighbours are read from NbList[b .. b + len − 1]. startEdge
                            // advances to the first open edge of this portion; once none is left
                            // the portion is fully stitched and the remaining neighbours are
                            // skipped.
                            startEdge = 1;
                            int listPosition = record.b;
                            for (int neighborIndex = 0; (neighborIndex < record.len); neighborIndex++)
                            {
                                neighbor = solid.NbList[listPosition++];
                                while (((startEdge <= portion.edgeCount) && ((portion.edgeDatas[startEdge].PreviousFace != 0) && (portion.edgeDatas[startEdge].NextFace != 0))))
                                {
                                    startEdge++;
                                }
                                if ((startEdge > portion.edgeCount))
                                {
                                    break;
                                }
                                otherRecord = solid.NpStrList[neighbor];
                                // Neighbours finished in this body (lab 1) or retired to earlier
                                // bodies (lab 2) are not stitched again.
                                if (((otherRecord.lab != 1) && (otherRecord.lab != 2)))
                                {
                                    other = solid.portions[(otherRecord.hnp - 1)];
                                    edge = startEdge;
                                    // Each open edge from startEdge onward is compared with every
                                    // open edge of the neighbour. Two edges match when both
                                    // endpoints coincide within Tolerance, in the same or the
                                    // reversed direction. Every path through a match ends with
                                    // break, so only the first match per edge is handled.
                                    while ((edge <= portion.edgeCount))
                                    {
                                        if (((portion.edgeDatas[edge].PreviousFace == 0) || (portion.edgeDatas[edge].NextFace == 0)))
                                        {
                                            begin = portion.edgeDatas[edge].BeginVertex;
                                            int end = portion.edgeDatas[edge].EndVertex;
                                            for (otherEdge = 1; (otherEdge <= other.edgeCount); otherEdge++)
                                            {
                                                if (((other.edgeDatas[otherEdge].PreviousFace == 0) || (other.edgeDatas[otherEdge].NextFace == 0)))
                                                {
                                                    otherBegin = other.edgeDatas[otherEdge].BeginVertex;
                                                    int otherEnd = other.edgeDatas[otherEdge].EndVertex;
                                                    if (((TransformationUtilities.AreEqualWithin(portion.Vertices[begin], other.Vertices[otherBegin], TransformationUtilities.Tolerance) && TransformationUtilities.AreEqualWithin(portion.Vertices[end], other.Vertices[otherEnd], TransformationUtilities.Tolerance)) || (TransformationUtilities.AreEqualWithin(portion.Vertices[end], other.Vertices[otherBegin], TransformationUtilities.Tolerance) && TransformationUtilities.AreEqualWithin(portion.Vertices[begin], other.Vertices[otherEnd], TransformationUtilities.Tolerance))))
                                                    {
                                                        int otherFace;
                                                        int signedEdge;
                                                        int face;
                                                        // The face and begin vertex are taken from the side
                                                        // already in use. When that is the Previous side the
                                                        // edge is walked end to begin, so begin becomes end,
                                                        // and for this portion the edge number is negated.
                                                        if ((other.edgeDatas[otherEdge].NextFace == 0))
                                                        {
                                                            otherFace = other.edgeDatas[otherEdge].PreviousFace;
                                                            otherBegin = otherEnd;
                                                        }
                                                        else
                                                        {
                                                            otherFace = other.edgeDatas[otherEdge].NextFace;
                                                        }
                                                        if ((portion.edgeDatas[edge].NextFace == 0))
                                                        {
                                                            begin = end;
                                                            signedEdge = -edge;
                                                            face = portion.edgeDatas[edge].PreviousFace;
                                                        }
                                                        else
                                                        {
                                                            signedEdge = edge;
                                                            face = portion.edgeDatas[edge].NextFace;
                                                        }
                                                        // Consistently oriented faces run a shared edge in
                                                        // opposite directions. If the effective begin points
                                                        // coincide, the neighbour runs the same way, so it
                                                        // is flipped and given ort −1; otherwise it gets ort
                                                        // 1. Example: both edges running from point A to
                                                        // point B leads to a flip.
                                                        if ((otherRecord.ort == 0))
                                                        {
                                                            if (TransformationUtilities.AreEqualWithin(portion.Vertices[begin], other.Vertices[otherBegin], TransformationUtilities.Tolerance))
                                                            {
                                                                FlipPortionOrientation(other, SolidTestMode.Surfacing, true);
                                                                otherRecord.ort = -1;
                                                            }
                                                            else
                                                            {
                                                                otherRecord.ort = 1;
                                                            }
                                                        }
                                                        // A zero angle, from opposite normals or a
                                                        // degenerate edge or axis, leaves both edges
                                                        // unlinked and open: they are typed 1, and their
                                                        // open-side edge link and their angle are cleared.
                                                        if (((angle = ComputeDihedralAngle(portion, signedEdge, portion.planes[face], other.planes[otherFace])) == 0))
                                                        {
                                                            portion.edgeDatas[edge].Type = 1;
                                                            other.edgeDatas[otherEdge].Type = 1;
                                                            if ((portion.edgeDatas[edge].NextFace == 0))
                                                            {
                                                                portion.edgeDatas[edge].NextEdge = 0;
                                                            }
                                                            else
                                                            {
                                                                portion.edgeDatas[edge].PreviousEdge = 0;
                                                            }
                                                            if ((other.edgeDatas[otherEdge].NextFace == 0))
                                                            {
                                                                other.edgeDatas[otherEdge].NextEdge = 0;
                                                            }
                                                            else
                                                            {
                                                                other.edgeDatas[otherEdge].PreviousEdge = 0;
                                                            }
                                                            portion.edgeDatas[edge].Angle = other.edgeDatas[otherEdge].Angle = 0;
                                                            break;
                                                        }
                                                        // The link is written on the open side: the face
                                                        // slot gets the negated edge number and the edge
                                                        // slot gets the other portion's Id, which
                                                        // FlipPortionOrientation keeps positive. Both edges
                                                        // store the same angle.
                                                        if ((portion.edgeDatas[edge].NextFace == 0))
                                                        {
                                                            portion.edgeDatas[edge].NextFace = -edge;
                                                            portion.edgeDatas[edge].NextEdge = other.Id;
                                                        }
                                                        else
                                                        {
                                                            portion.edgeDatas[edge].PreviousFace = -edge;
                                                            portion.edgeDatas[edge].PreviousEdge = other.Id;
                                                        }
                                                        portion.edgeDatas[edge].Angle = angle;
                                                        if ((other.edgeDatas[otherEdge].NextFace == 0))
                                                        {
                                                            other.edgeDatas[otherEdge].NextFace = -otherEdge;
                                                            other.edgeDatas[otherEdge].NextEdge = portion.Id;
                                                        }
                                                        else
                                                        {
                                                            other.edgeDatas[otherEdge].PreviousFace = -otherEdge;
                                                            other.edgeDatas[otherEdge].PreviousEdge = portion.Id;
                                                        }
                                                        other.edgeDatas[otherEdge].Angle = angle;
                                                        // Types already nonzero on both edges are kept.
                                                        // Otherwise, an angle within angleTolerance of π
                                                        // (nearly flat) clears the 1 bit and sets the 4 bit
                                                        // on both edges, and any other angle types both as
                                                        // 1. Example: with tolerance 0.01, an angle of 3.145
                                                        // falls inside [3.1316, 3.1516].
                                                        if (((portion.edgeDatas[edge].Type != 0) && (other.edgeDatas[otherEdge].Type != 0)))
                                                        {
                                                            break;
                                                        }
                                                        if ((((3.1415926535897931 - angleTolerance) <= angle) && (angle <= (3.1415926535897931 + angleTolerance))))
                                                        {
                                                            portion.edgeDatas[edge].Type &= -2;
                                                            portion.edgeDatas[edge].Type |= 4;
                                                            other.edgeDatas[otherEdge].Type &= -2;
                                                            other.edgeDatas[otherEdge].Type |= 4;
                                                            break;
                                                        }
                                                        portion.edgeDatas[edge].Type = 1;
                                                        other.edgeDatas[otherEdge].Type = 1;
                                                        break;
                                                    }
                                                }
                                            }
                                        }
                                        edge++;
                                    }
                                    // A neighbour that has no open edge left and a known
                                    // orientation is complete, so it is added to volume and bounds
                                    // and marked lab 1 here. Otherwise only its updated record is
                                    // written back.
                                    edge = 1;
                                    while ((edge <= other.edgeCount))
                                    {
                                        if (((other.edgeDatas[edge].NextFace == 0) || (other.edgeDatas[edge].PreviousFace == 0)))
                                        {
                                            break;
                                        }
                                        edge++;
                                    }
                                    if (((edge <= other.edgeCount) || (otherRecord.ort == 0)))
                                    {
                                        solid.NpStrList[neighbor].CopyFrom(otherRecord);
                                    }
                                    else
                                    {
                                        if ((mode == SolidTestMode.Surfacing))
                                        {
                                            if ((body == default(brepType)))
                                            {
                                                AccumulatePortionVolume(other, ref volume);
                                            }
                                            MergeRegionBounds(region, new Region3D(other.BoxMin, other.BoxMax), region);
                                        }
                                        otherRecord.lab = 1;
                                        solid.NpStrList[neighbor].CopyFrom(otherRecord);
                                    }
                                }
                            }
                            // Any edge of this portion still open after all neighbours makes the
                            // body a Shell.
                            for (edge = 1; (edge <= portion.edgeCount); edge++)
                            {
                                if (((portion.edgeDatas[edge].NextFace == 0) || (portion.edgeDatas[edge].PreviousFace == 0)))
                                {
                                    body = brepType.Shell;
                                    portion.edgeDatas[edge].Type = 1;
                                }
                            }
                            if ((mode == SolidTestMode.Surfacing))
                            {
                                if ((body == default(brepType)))
                                {
                                    AccumulatePortionVolume(portion, ref volume);
                                }
                                MergeRegionBounds(region, new Region3D(portion.BoxMin, portion.BoxMax), region);
                            }
                            record.lab = 1;
                            solid.NpStrList[index].CopyFrom(record);
                        }
                    }
                }
            }
            while (((count != pending) && (count != previousCount)));
            // The default mode only checks connectivity: it returns the first body's count without
            // flipping or recording a body type.
            if ((mode == default(SolidTestMode)))
            {
                return count;
            }
            // A closed body with negative accumulated volume is inside out. It is flipped, and
            // only the portions marked lab 1 in this body are touched.
            if (((body == default(brepType)) && (volume < 0)))
            {
                for (int flipIndex = 0; (flipIndex < solid.portions.Count); flipIndex++)
                {
                    if ((solid.NpStrList[flipIndex].lab == 1))
                    {
                        FlipPortionOrientation(solid.portions[(solid.NpStrList[flipIndex].hnp - 1)], SolidTestMode.Surfacing, true);
                    }
                }
            }
            // CountPendingPortions retires this body's records to lab 2 and counts those still at
            // 0; the loop ends when none remain.
            bodyTypes.Add(body);
            bodyCount++;
            CountPendingPortions(solid, ref pending);
        }
        while ((pending != 0));
        count = bodyCount;
        return count;
    }
    
    /// <summary>
    /// Returns the angle in radians between two faces across a shared edge, as a float between 0
    /// and 2π, where π means equal normals. The signed edge fixes a direction, and the sign of its
    /// dot product with firstNormal × secondNormal decides whether acos of the normal dot product
    /// is subtracted from π or added to it. Example: perpendicular normals give acos 0 = π/2, so
    /// the result is π/2 or 3π/2. Zero means no usable angle.
    /// </summary>
    public static float ComputeDihedralAngle(Portion portion, int edge, Point3D firstNormal, Point3D secondNormal)
    {
        double angle;
        double cosine = Vector3D.Dot(firstNormal, new Vector3D(secondNormal.X, secondNormal.Y, secondNormal.Z));
        if ((cosine <= (TransformationUtilities.SmallValueTolerance - 1)))
        {
            return 0;
        }
        // Nearly equal normals are treated as exactly flat, π.
        if ((cosine >= (1 - TransformationUtilities.SmallValueTolerance)))
        {
            angle = 3.1415926535897931;
        }
        else
        {
            angle = Math.Acos(cosine);
            int begin = TransformationUtilities.GetBeginVertex(edge, portion);
            int end = TransformationUtilities.GetEndVertex(edge, portion);
            Point3D edgeVector = (portion.Vertices[end] - portion.Vertices[begin]);
            Vector3D direction = new Vector3D(edgeVector.X, edgeVector.Y, edgeVector.Z);
            if (!direction.Normalize())
            {
                return 0;
            }
            Point3D cross = Vector3D.Cross(firstNormal, secondNormal);
            Vector3D axis = new Vector3D(cross.X, cross.Y, cross.Z);
            if (!axis.Normalize())
            {
                return 0;
            }
            if ((Vector3D.Dot(direction, axis) < 0.0))
            {
                angle = (3.1415926535897931 - angle);
            }
            else
            {
                angle = (3.1415926535897931 + angle);
            }
        }
        return ((float)(angle));
    }
    
    /// <summary>
    /// Adds to volume the triple products (origin × previous) · point over a fan of triangles in
    /// every contour of every face. Each product is six times the signed volume of the tetrahedron
    /// formed with the coordinate origin, so a closed portion with outward-wound loops adds six
    /// times its volume and an inside-out portion adds a negative amount. Example: an outward unit
    /// cube adds 6.
    /// </summary>
    internal static void AccumulatePortionVolume(Portion portion, ref double volume)
    {
        int edge;
        int vertex;
        Point3D point;
        Point3D cross;
        int face = 1;

        while ((face <= portion.faceCount))
        {
            int contour = portion.faces[face].FirstContour;
            while ((contour != 0))
            {
                // Each loop needs at least three edges. The first two begin vertices seed the fan,
                // and the do-while adds one triangle per further edge, so a triangle contributes a
                // single product.
                int firstEdge = edge = portion.cycles[contour].FirstEdge;
                vertex = TransformationUtilities.GetBeginVertex(edge, portion);
                Point3D origin = portion.Vertices[vertex];
                edge = TransformationUtilities.GetNextEdge(edge, portion);
                vertex = TransformationUtilities.GetBeginVertex(edge, portion);
                point = portion.Vertices[vertex];
                edge = TransformationUtilities.GetNextEdge(edge, portion);
                do
                {
                    Point3D previous = new Point3D(point.X, point.Y, point.Z);
                    vertex = TransformationUtilities.GetBeginVertex(edge, portion);
                    point = portion.Vertices[vertex];
                    cross = Vector3D.Cross(origin, previous);
                    volume = (volume + Vector3D.Dot(point, new Vector3D(cross.X, cross.Y, cross.Z)));
                    edge = TransformationUtilities.GetNextEdge(edge, portion);
                }
                while ((edge != firstEdge));
                contour = portion.cycles[contour].NextContour;
            }
            face++;
        }
    }
    
    /// <summary>
    /// Writes into result the componentwise minimum of the two mins and maximum of the two maxes.
    /// SplitSolidIntoBodies passes its running region as both first and result; each component is
    /// compared before that same component of result is written.
    /// </summary>
    public static void MergeRegionBounds(Region3D first, Region3D second, Region3D result)
    {
        if (((first.min.X < second.min.X)))
        {
            result.min.X = first.min.X;
        }
        else
        {
            result.min.X = second.min.X;
        }
        if (((first.min.Y < second.min.Y)))
        {
            result.min.Y = first.min.Y;
        }
        else
        {
            result.min.Y = second.min.Y;
        }
        if (((first.min.Z < second.min.Z)))
        {
            result.min.Z = first.min.Z;
        }
        else
        {
            result.min.Z = second.min.Z;
        }
        if (((first.max.X > second.max.X)))
        {
            result.max.X = first.max.X;
        }
        else
        {
            result.max.X = second.max.X;
        }
        if (((first.max.Y > second.max.Y)))
        {
            result.max.Y = first.max.Y;
        }
        else
        {
            result.max.Y = second.max.Y;
        }
        if (((first.max.Z > second.max.Z)))
        {
            result.max.Z = first.max.Z;
        }
        else
        {
            result.max.Z = second.max.Z;
        }
    }
    
    /// <summary>
    /// Counts the records still at lab 0 into pending and sets every other record's lab to 2. This
    /// retires the body just built from lab 1 so later passes skip it; any other nonzero lab also
    /// becomes 2.
    /// </summary>
    private static void CountPendingPortions(Solid solid, ref int pending)
    {
        pending = 0;
        for (int i = 0; (i < solid.portions.Count); i++)
        {
            NpStr item = solid.NpStrList[i];
            if ((item.lab == 0))
            {
                pending++;
            }
            else
            {
                item.lab = 2;
            }
        }
    }
    
    /// <summary>
    /// For each unlabelled portion of first, appends to first.NbList the indices of unlabelled
    /// portions of second whose bounding boxes overlap or touch its own, and records b as the start
    /// position and len as the count. Example: with 4 entries already in NbList and neighbours 2
    /// and 5, the result is b 4, len 2. When both solids are the same, a portion is not listed as
    /// its own neighbour. Always returns true.
    /// </summary>
    public static bool LinkPortionAdjacency(Solid first, Solid second)
    {
        Portion portion;
        int index;
        int sameSolid;
        NpStr item;
        if (ReferenceEquals(first, second))
        {
            sameSolid = 1;
        }
        else
        {
            sameSolid = 0;
        }
        for (index = 0; (index < first.portions.Count); index++)
        {
            item = first.NpStrList[index];
            if ((item.lab == 0))
            {
                item.b = first.NbList.Count;
                item.len = 0;
                portion = first.portions[index];
                for (int i = 0; (i < second.portions.Count); i++)
                {
                    if ((second.NpStrList[i].lab == 0))
                    {
                        if ((((index != i) || (sameSolid == 0)) && devDept.Geometry.Utility.DoOverlapOrTouch(portion.BoxMin, portion.BoxMax, second.portions[i].BoxMin, second.portions[i].BoxMax)))
                        {
                            first.NbList.Add(i);
                        }
                    }
                }
                item.len = (first.NbList.Count - item.b);
            }
        }
        return true;
    }
    
    /// <summary>
    /// Returns one PortionLink per portion, holding the record's ident and hnp, sorted by
    /// descending Ident; example: idents 3, 7, 5 come out as 7, 5, 3. Records whose portion box
    /// neither overlaps nor touches region get lab −2.
    /// </summary>
    public static PortionLink[] GetSortedPortionRecords(Solid solid, Region3D region)
    {
        NpStr item = new NpStr();
        PortionLink[] links = new PortionLink[solid.portions.Count];
        for (int i = 0; (i < solid.portions.Count); i++)
        {
            links[i] = default(PortionLink);
        }
        for (int j = 0; (j < solid.portions.Count); j++)
        {
            item = solid.NpStrList[j];
            links[j].Ident = item.ident;
            links[j].Index = item.hnp;
            Portion portion = solid.portions[j];
            if (!devDept.Geometry.Utility.DoOverlapOrTouch(portion.BoxMin, portion.BoxMax, region.min, region.max))
            {
                item.lab = -2;
            }
        }
        // Array.Sort is not stable, so links with equal Ident may end up in any order.
        Array.Sort<PortionLink>(links, new Comparison<PortionLink>(PortionTopology.ComparePortionRecords));
        return links;
    }
    
    /// <summary>
    /// The comparison is reversed: returning 1 when first.Ident is smaller places larger idents
    /// first.
    /// </summary>
    private static int ComparePortionRecords(PortionLink first, PortionLink second)
    {
        if ((first.Ident < second.Ident))
        {
            return 1;
        }
        if ((first.Ident == second.Ident))
        {
            return 0;
        }
        return -1;
    }
    
    /// <summary>
    /// Intersects the faces of context.FirstPortion with those of context.SecondPortion. Each face
    /// of the second portion whose plane passes IsBoxOnPlaneSide against the first portion's box is
    /// flagged in its FaceLabel, and if every face is flagged it returns true without changing any
    /// lab. Each remaining face pair that is not disjoint gathers the crossings of each face with
    /// the other face's plane, and when both chains are non-empty they are sorted along the planes'
    /// intersection and walked. False means a gathering or walk step failed.
    /// </summary>
    public static bool IntersectPortionPair(NpStr first, NpStr second, BooleanContext context, IntersectionState state)
    {
        Portion portion;
        Portion other;
        short separated;
        IndexTriplet label = default(IndexTriplet);
        portion = context.FirstPortion;
        other = context.SecondPortion;
        state.FirstChain = new List<IndexTriple>();
        state.SecondChain = new List<IndexTriple>();
        separated = 0;
        // Each label is decoded, its Second field is set, and it is encoded back into FaceLabel.
        for (state.SecondFace = 1; state.SecondFace <= context.SecondPortion.faceCount; state.SecondFace++)
        {
            label = DecodeFaceLabel(other.faces[state.SecondFace].FaceLabel);
            if (IsBoxOnPlaneSide(portion.BoxMin, portion.BoxMax, other.planes[state.SecondFace], TransformationUtilities.Tolerance))
            {
                label.Second = 1;
                separated++;
            }
            else
            {
                label.Second = 0;
            }
            other.faces[state.SecondFace].FaceLabel = EncodeFaceLabel(label);
        }
        if (separated == other.faceCount)
        {
            return true;
        }
        // Faces of the first portion are tested inline against the second portion's box; a pair is
        // skipped if either face passes its box test.
        for (state.FirstFace = 1; state.FirstFace <= portion.faceCount; state.FirstFace++)
        {
            if (!IsBoxOnPlaneSide(other.BoxMin, other.BoxMax, portion.planes[state.FirstFace], TransformationUtilities.Tolerance))
            {
                for (state.SecondFace = 1; state.SecondFace <= other.faceCount; state.SecondFace++)
                {
                    label = DecodeFaceLabel(other.faces[state.SecondFace].FaceLabel);
                    if (((label.Second != 1) && !AreFacesDisjoint(portion, state.FirstFace, other, state.SecondFace, TransformationUtilities.Tolerance)))
                    {
                        state.FirstChain.Clear();
                        state.SecondChain.Clear();
                        portion.novTemp = portion.MaxNov;
                        other.novTemp = other.MaxNov;
                        if (!CollectPlaneCrossings(portion, state.FirstFace, state.FirstChain, other.planes[state.SecondFace], state))
                        {
                            return false;
                        }
                        // The second face is only gathered when the first face yields crossings.
                        if ((state.FirstChain.Count != 0))
                        {
                            if (!CollectPlaneCrossings(other, state.SecondFace, state.SecondChain, portion.planes[state.FirstFace], state))
                            {
                                return false;
                            }
                            if ((state.SecondChain.Count != 0))
                            {
                                state.SplitPlane = ComputeIntersectionPlane(portion.planes[state.FirstFace], other.planes[state.SecondFace]);
                                SortChainAlongPlane(portion.Vertices, state.FirstChain, state.SplitPlane);
                                SortChainAlongPlane(other.Vertices, state.SecondChain, state.SplitPlane);
                                // The first and last entries of each sorted chain serve as the
                                // ends of its span along SplitPlane, and through && the walk runs
                                // only when the spans overlap. Example: spans [0, 2] and [3, 5] do
                                // not overlap, because secondStart 3 > firstEnd 2.
                                double firstStart = AlignPlaneToLongestAxis(portion, state.FirstChain[0].second, state.SplitPlane);
                                double secondEnd = AlignPlaneToLongestAxis(other, state.SecondChain[(state.SecondChain.Count - 1)].second, state.SplitPlane);
                                double secondStart = AlignPlaneToLongestAxis(other, state.SecondChain[0].second, state.SplitPlane);
                                double firstEnd = AlignPlaneToLongestAxis(portion, state.FirstChain[(state.FirstChain.Count - 1)].second, state.SplitPlane);
                                if ((!(firstStart > secondEnd) && !(secondStart > firstEnd) && !WalkIntersectionChains(context, state)))
                                {
                                    return false;
                                }
                            }
                        }
                    }
                }
            }
        }
        // A record already at lab 2 is left as it is; otherwise it becomes 2 as soon as one edge's
        // decoded Type has Intersected set.
        if ((first.lab != 2))
        {
            int edge = 1;
            while ((edge <= portion.edgeCount))
            {
                if ((DecodeEdgeType(portion.edgeDatas[edge].Type).Intersected != 0))
                {
                    first.lab = 2;
                    break;
                }
                edge++;
            }
        }
        if ((second.lab != 2))
        {
            int otherEdge = 1;
            while ((otherEdge <= other.edgeCount))
            {
                if ((DecodeEdgeType(other.edgeDatas[otherEdge].Type).Intersected != 0))
                {
                    second.lab = 2;
                    break;
                }
                otherEdge++;
            }
        }
        return true;
    }
    
    /// <summary>
    /// Merges the two chains sorted along SplitPlane in one pass. It always advances the chain
    /// whose current entry lies lower (the second chain on ties) and feeds that entry's first field
    /// to AdvanceChainState. When the two states sum to 2 and each chain's current entry is more
    /// than Tolerance from the other chain's previous entry, ProcessChainSegment handles the
    /// segment, and its failure ends the walk with false. The walk stops when either chain is used
    /// up.
    /// </summary>
    private static bool WalkIntersectionChains(BooleanContext context, IntersectionState state)
    {
        int firstIndex;
        int secondIndex;
        Portion portion;
        Portion other;
        int i;
        int j;
        int firstMaxNov;
        int firstVertexCount;
        int secondMaxNov;
        int secondVertexCount;
        int firstState = -1;
        int secondState = -1;
        bool firstFlag;
        bool secondFlag;
        double secondPosition;
        int firstStart = -1;
        int secondStart = -1;
        int firstEnd = -1;
        int secondEnd = -1;
        firstIndex = 0;
        secondIndex = 0;
        firstFlag = false;
        secondFlag = false;
        portion = context.FirstPortion;
        other = context.SecondPortion;
        // These MaxNov and vertexCount snapshots let the loop notice when a portion's MaxNov grows
        // during the walk.
        firstMaxNov = portion.MaxNov;
        firstVertexCount = portion.vertexCount;
        secondMaxNov = other.MaxNov;
        secondVertexCount = other.vertexCount;
        do
        {
            // After growth, the unvisited entries from the current index onward whose vertex index
            // is at or above the snapshot vertexCount are shifted by MaxFaceEdges / 4 = 62, and
            // the snapshot is refreshed. Example: with 10 vertices at the snapshot, vertex 12
            // becomes 74 and vertex 8 stays.
            if ((firstMaxNov < portion.MaxNov))
            {
                for (i = firstIndex; (i < state.FirstChain.Count); i++)
                {
                    if ((state.FirstChain[i].second >= firstVertexCount))
                    {
                        state.FirstChain[i].second += (MaxFaceEdges / 4);
                    }
                }
                firstMaxNov = portion.MaxNov;
                firstVertexCount = portion.vertexCount;
            }
            if ((secondMaxNov < other.MaxNov))
            {
                for (j = secondIndex; (j < state.SecondChain.Count); j++)
                {
                    if ((state.SecondChain[j].second >= secondVertexCount))
                    {
                        state.SecondChain[j].second += (MaxFaceEdges / 4);
                    }
                }
                secondMaxNov = other.MaxNov;
                secondVertexCount = other.vertexCount;
            }
            double firstPosition = AlignPlaneToLongestAxis(portion, state.FirstChain[firstIndex].second, state.SplitPlane);
            secondPosition = AlignPlaneToLongestAxis(other, state.SecondChain[secondIndex].second, state.SplitPlane);
            if ((firstPosition < secondPosition))
            {
                AdvanceChainState(state.FirstChain[firstIndex].first, ref firstState, ref firstStart, ref firstEnd, ref firstFlag);
                firstIndex++;
            }
            else
            {
                AdvanceChainState(state.SecondChain[secondIndex].first, ref secondState, ref secondStart, ref secondEnd, ref secondFlag);
                secondIndex++;
            }
            // Because && short-circuits, the position lookups and ProcessChainSegment run only
            // when firstState + secondState is 2.
            if ((((((firstState + secondState) == 2) && (Math.Abs((AlignPlaneToLongestAxis(portion, state.FirstChain[firstIndex].second, state.SplitPlane) - AlignPlaneToLongestAxis(other, state.SecondChain[(secondIndex - 1)].second, state.SplitPlane))) > TransformationUtilities.Tolerance)) && (Math.Abs((AlignPlaneToLongestAxis(portion, state.FirstChain[(firstIndex - 1)].second, state.SplitPlane) - AlignPlaneToLongestAxis(other, state.SecondChain[secondIndex].second, state.SplitPlane))) > TransformationUtilities.Tolerance)) && !ProcessChainSegment(firstIndex, secondIndex, firstFlag, secondFlag, context, state)))
            {
                return false;
            }
        }
        while (((firstIndex < state.FirstChain.Count) && (secondIndex < state.SecondChain.Count)));
        return true;
    }
}
