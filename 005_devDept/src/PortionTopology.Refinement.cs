using System;
using System.Collections.Generic;
using devDept.Geometry;
using devDept.Eyeshot;
using devDept.Eyeshot.Entities;
using static devDept.Eyeshot.Entities.Solid;

/// <summary>
/// Class that contains useful methods that are used by the check validity method to test a solid's topology and geometry.
/// </summary>
internal sealed partial class PortionTopology
{
    /// <summary>
    /// Builds an axis aligned plane that cuts the face's bounding box in the middle of its longest side
    /// </summary>
    /// <param name="por">Portion</param>
    /// <param name="fac">Face index in the <paramref name="por"/>'s array</param>
    /// <param name="plc">Plane Equation</param>
    static private void AlignPlaneToLongestAxis( Portion por, int fac, PlaneEquation plc )
    {
        // The region starts inverted (max at the minimum, min at the maximum) so the first vertex
        // visited sets both corners.
        Region3D reg;
        double dx, dy, dz;

        reg = new Region3D( Point3D.MaxValue, Point3D.MinValue );
        // The plane normal is reset to zero here and exactly one of X, Y, Z is set to 1 below,
        // giving an axis-aligned plane.
        plc.X = plc.Y = plc.Z = 0;

        // Walks every contour of the face, outer and holes, until NextContour is 0, so the box
        // covers all of its vertices.
        int con = por.faces[fac].FirstContour;
        do
        {
            int firstEdge = por.cycles[con].FirstEdge;

            int edge = firstEdge;
            // Each edge contributes only its begin vertex; around a closed loop that still reaches
            // every vertex once.
            do
            {
                int ver = TransformationUtilities.GetBeginVertex( edge, por );

                if( reg.min.X > por.ifk[ver].X )
                    reg.min.X = por.ifk[ver].X;

                if (reg.min.Y > por.ifk[ver].Y)
                    reg.min.Y = por.ifk[ver].Y;

                if (reg.min.Z > por.ifk[ver].Z)
                    reg.min.Z = por.ifk[ver].Z;

                if (reg.max.X < por.ifk[ver].X)
                    reg.max.X = por.ifk[ver].X;

                if (reg.max.Y < por.ifk[ver].Y)
                    reg.max.Y = por.ifk[ver].Y;

                if (reg.max.Z < por.ifk[ver].Z)
                    reg.max.Z = por.ifk[ver].Z;

                edge = TransformationUtilities.GetNextEdge( edge, por );
            }while( edge != firstEdge );

            con = por.cycles[con].NextContour;
        }while( con != 0 );

        // Ties go to the later axis: with dx equal to dy the X branch is skipped, and with dy
        // equal to dz the plane is cut across Z.
        dx = Math.Abs( reg.max.X - reg.min.X );
        dy = Math.Abs( reg.max.Y - reg.min.Y );
        dz = Math.Abs( reg.max.Z - reg.min.Z );
        if( dx > dy )
        {
            if (dx > dz)
            {
                plc.X = 1;
                // D is the negated midpoint, so the plane X + D = 0 passes through the box centre.
                // For min.X = 2 and dx = 6, D = -5 and the plane is X = 5.
                plc.D = - ( reg.min.X + dx / 2 );
                return;
            }
            else
            {
                plc.Z = 1;
                plc.D = - ( reg.min.Z + dz / 2 );
                return;
            }
        }
        else
        {
            if (dy > dz)
            {
                plc.Y = 1;
                plc.D = -( reg.min.Y + dy / 2 );
                return;
            }
            else
            {
                plc.Z = 1;
                plc.D = -( reg.min.Z + dz / 2 );
                return;
            }
        }
    }

    /// <summary>
    /// Enlarges the portion's arrays so that the given number of elements can be added
    /// </summary>
    /// <param name="por">Solid's portion to process</param>
    /// <param name="count">Number of elements to add</param>
    /// <returns>Returns true if the arrays could be resized, else it returns false</returns>
    static public bool ReserveCapacity( Portion por, int count )
    {
        // This value is not clamped at zero, unlike the edge and contour values, so enough spare
        // vertex slots give a negative amount that shrinks the vertex bound.
        int extraVertices = por.vertexCount + count - por.MaxNov;

        int extraEdges = 0;
        // Edges grow only by the shortfall. For 10 used edges, 12 slots and count 5, the extra
        // amount is 3.
        if (por.edgeCount + count > por.MaxNoe)
            extraEdges = por.edgeCount + count - por.MaxNoe;

        int extraContours = 0;
        // Contours grow by the whole count as soon as any shortfall exists, not by the difference.
        if (por.contourCount + count > por.MaxNoc)
            extraContours = count;

        // The old vertex bound is saved in novTemp before the resize changes MaxNov.
        por.novTemp = por.MaxNov;
        if (!ResizePortionArrays(por, por.MaxNov + extraVertices, por.MaxNoe + extraEdges, por.MaxNof, por.MaxNoc + extraContours, extraVertices))
            return false;

        return true;
    }

    /// <summary>
    /// Appends a closed contour of edges to the first face of the portion
    /// </summary>
    /// <param name="por">Solid's portion</param>
    /// <param name="vertexCount">Number of vertices of the contour</param>
    /// <param name="firstVertex">The vertex before the first one of the contour in the <paramref name="por"/>'s vertices array</param>
    static public void AppendContour( Portion por, int vertexCount, int firstVertex )
    {
        int firstEdge;
        // Edges are numbered from 1, so the new edges take the slots after the current edgeCount.
        int edge = firstEdge = por.edgeCount;
        int ver = firstVertex;
        // The loop builds vertexCount - 1 edges, each joining a vertex to the next one; the edge
        // written after the loop closes the loop back to firstVertex + 1.
        for (int i = 0; i < vertexCount - 1; i++)
        {
            por.edgeDatas[++edge].BeginVertex = ++ver;
            por.edgeDatas[edge].EndVertex = ver + 1;
            por.edgeDatas[edge].Type = 1;
            por.edgeDatas[edge].NextEdge = edge + 1;
            // Every new edge is put on face 1, and its previous-side links are left at 0.
            por.edgeDatas[edge].NextFace = 1;
            por.edgeDatas[edge].PreviousEdge = 0;
            por.edgeDatas[edge].PreviousFace = 0;
        }
        por.edgeDatas[++edge].BeginVertex = ++ver;
        por.edgeDatas[edge].EndVertex = firstVertex + 1;
        por.edgeDatas[edge].Type = 1;
        por.edgeDatas[edge].NextEdge = firstEdge + 1;
        por.edgeDatas[edge].NextFace = 1;
        por.edgeDatas[edge].PreviousEdge = 0;
        por.edgeDatas[edge].PreviousFace = 0;
        por.edgeCount = edge;

        // The first call sets up face 1 and its plane; later calls add the new contour to the end
        // of that face's contour list.
        if (por.faceCount == 0)
        {
            por.faces[1].FirstContour = 1;
            if (por.planes[1] == null)
                por.planes[1] = new PlaneEquation();
        }
        else
            por.cycles[por.contourCount].NextContour = por.contourCount + 1;

        por.contourCount++;
        por.cycles[por.contourCount].FirstEdge = firstEdge + 1;
        por.cycles[por.contourCount].NextContour = 0;

        // The portion always ends with one face, whatever faceCount was before.
        por.faceCount = 1;
    }

    /// <summary>
    /// Inverts if needed the normal of a Portion
    /// </summary>
    /// <param name="sld">The Solid</param>
    /// <param name="por">The Portion</param>
    /// <param name="result">Receives the orientation found</param>
    /// <returns>Returns false if the orientation could not be traced, true otherwise</returns>
    static public bool ResolveOrientation( Solid sld, Portion por, NpStr result )
    {
        int visited = 0;
        NpStr found = new NpStr();

        // Only boundary edges are used, meaning edges with a negative face on one side, and the
        // linked edge on that side is the start of the trace.
        for( int edge = 1; edge <= por.edgeCount; edge++ )
        {
            if( por.edgeDatas[edge].NextFace < 0 || por.edgeDatas[edge].PreviousFace < 0 )
            {
                int neighbour;
                if( por.edgeDatas[edge].NextFace < 0 )
                    neighbour = por.edgeDatas[edge].NextEdge ;
                else
                    neighbour = por.edgeDatas[edge].PreviousEdge ;

                if( !TraceBoundaryOrientation( sld, neighbour, found, ref visited ) )
                    return false;

                // The first boundary that gives a non-zero orientation decides the result. If no
                // trace finds one, the method returns true and result is left as it was.
                if( found.ort != 0 )
                {
                    if( found.ort == -1 )
                    {
                        result.ort = -1;
                        // When the orientation is -1 the whole portion is flipped, so callers see
                        // it as already corrected.
                        FlipPortionOrientation( por, SolidTestMode.ConsistentNormals, true );
                    }
                    else
                        result.ort = 1;

                    return true;
                }
            }
        }
        return true;
    }

    /// <summary>
    /// Splits the faces of a Portion along their intersections, one face at a time
    /// </summary>
    /// <param name="por">The Portion</param>
    /// <param name="splitEdges">Receives the end points of the split edges and the vertex added on them</param>
    /// <param name="keepSplit">The control flag</param>
    /// <param name="state">The intersection state</param>
    /// <returns>Returns true if the faces could be processed, false otherwise</returns>
    static public bool ProcessFaces(Portion por, List<List<Point3D>> splitEdges, bool keepSplit, IntersectionState state)
    {
        List<IndexTriple> intersections = new List<IndexTriple>();
        PlaneEquation plane = new PlaneEquation();
        int fac = 1;
        int next;
        do
        {
            // A fresh cutting plane is built for each face pass. novTemp is reset so vertices
            // added during the pass are counted from the current bound.
            AlignPlaneToLongestAxis( por, fac, plane );
            intersections.Clear();
            por.novTemp = por.MaxNov;
            if( !CollectFaceIntersections( por, fac, intersections, plane, state ) )
                return false;

            // Returning here ends all processing, even if faces handled earlier produced more
            // faces still over the limit.
            if( intersections.Count == 0 )
                return true;

            int axis = SelectSortAxis( por.planes[ fac ] , plane );

            // The intersections are sorted along one axis so that each pair of entries in a row
            // makes one cut segment in BuildContourLoops.
            SortIntersections( por.ifk, intersections, axis );

            if( !BuildContourLoops( por, fac , intersections, splitEdges, keepSplit ) )
                return false;

            if( !RefreshFaces( por, fac ) )
                return false;

            // The loop goes on with the first face that is still over the edge limit, and stops
            // when FindFaceOverLimit returns 0.
            next = FindFaceOverLimit( por ) ;
            fac = next ;
        }while( next != 0 );

        return true;
    }

    /// <summary>
    /// Finds the first face whose contours hold more edges than allowed
    /// </summary>
    /// <param name="por">Portion</param>
    /// <returns>The index of the face, or 0 if no face exceeds the limits</returns>
    static private int FindFaceOverLimit( Portion por )
    {
        for( int fac = 1; fac <= por.faceCount; fac++ )
        {
            int con = por.faces[fac].FirstContour;
            int count = 0;
            do
            {
                int edge = por.cycles[con].FirstEdge;
                int start = TransformationUtilities.GetBeginVertex( edge, por ) ;
                // The count stops when an edge ends at the contour's start vertex. That closing
                // edge is added by the count++ after the loop.
                do
                {
                    count++;
                    edge = TransformationUtilities.GetNextEdge( edge, por );
                }while( start != TransformationUtilities.GetEndVertex( edge, por ) );

                count++;
                con = por.cycles[con].NextContour;
            }while( con != 0 );

            // A face is picked when its total edge count over all contours is above either limit.
            if( count > MaxFaceEdges || count > LargePortionLimit )
                return fac;
        }
        return 0;
    }

    /// <summary>
    /// Function used to build the Edges and the Vertices of a Portion
    /// </summary>
    /// <param name="por">The Portion to fill</param>
    /// <param name="fac">The Plane Id</param>
    /// <param name="intersections">The infos used to build the Edges</param>
    /// <param name="splitEdges">The Vertices</param>
    /// <param name="keepSplit">The control flag</param>
    /// <returns>Returns true if the edges could be built, false otherwise</returns>
    static private bool BuildContourLoops( Portion por, int fac, List<IndexTriple> intersections, List<List<Point3D>> splitEdges, bool keepSplit )
    {
        int kind = -1;
        int previousKind = -1;
        int nextKind = -1;
        int index = 0;
        int beginVertex;
        int endVertex;
        int result;
        int edge;
        int firstContour;
        int secondContour;
        int firstStart = 0;
        int secondStart = 0;
        bool closed = false;
        Point3D start;
        Point3D end;
        Point3D added;
        List<Point3D> split;
        Point3D beginPoint = new Point3D();
        Point3D endPoint = new Point3D();

        // The entries are used two at a time: index points at the begin entry, and the code after
        // it reads the end entry at index. This needs an even number of entries for kind 1.
        while( index < intersections.Count )
        {
            DecodeIntersectionKind( intersections[index].first, ref kind, ref previousKind, ref nextKind, ref closed ) ;
            index ++;

            if( kind == 1 )
            {
                // An index at or beyond vertexCount names a point that is only stored in ifk, so
                // it has to be added as a real vertex first.
                if( intersections[index - 1].second >= por.vertexCount )
                {
                    // new vertex
                    beginPoint = por.ifk[ intersections[index - 1].second ];
                    beginVertex = AddVertex( ref por, beginPoint );
                    if( beginVertex == -1 )
                        return false;
                }
                else
                {
                    // existing vertex
                    beginVertex = intersections[index - 1].second ;
                }

                if( intersections[index - 1].first == 1 )
                {
                    split = new List<Point3D>(3);
                    // The end points are copied before the split, because SplitEdgeAtVertex may
                    // change the edge and its vertex references.
                    start = por.ifk[ TransformationUtilities.GetBeginVertex( intersections[index - 1].third, por ) ];
                    start = new Point3D( start.X, start.Y, start.Z );
                    end = por.ifk[ TransformationUtilities.GetEndVertex( intersections[index - 1].third, por ) ];
                    end = new Point3D( end.X, end.Y, end.Z );

                    result = SplitEdgeAtVertex( por, intersections[index - 1].third , beginVertex, keepSplit);
                    if( result == 0 )
                        return false;

                    // A split is recorded only when the vertex was just added (it is the last
                    // one), so splits at existing vertices are left out of splitEdges.
                    if( beginVertex == por.vertexCount - 1 )
                    {
                        added = new Point3D( por.ifk[ beginVertex ].X, por.ifk[ beginVertex ].Y, por.ifk[ beginVertex ].Z );
                        split.Add( start );
                        split.Add( end );
                        split.Add( added );
                        splitEdges.Add( split );
                    }
                }

                if( intersections[index].second >= por.vertexCount )
                {
                    // new vertex
                    endPoint = por.ifk[ intersections[index].second ];
                    endVertex = AddVertex( ref por, endPoint );
                    if( endVertex == -1 )
                        return false;
                }
                else
                {
                    // existing vertex
                    endVertex = intersections[index].second ;
                }

                if( intersections[index].first == 1 )
                {
                    split = new List<Point3D>(3);
                    start = por.ifk[ TransformationUtilities.GetBeginVertex( intersections[index].third, por ) ];
                    start = new Point3D( start.X, start.Y, start.Z );
                    end = por.ifk[ TransformationUtilities.GetEndVertex( intersections[index].third, por ) ];
                    end = new Point3D( end.X, end.Y, end.Z );

                    result = SplitEdgeAtVertex( por, intersections[index].third, endVertex, keepSplit);
                    if( result == 0 )
                        return false;

                    if( endVertex == por.vertexCount - 1)
                    {
                        added = new Point3D( por.ifk[ endVertex ].X, por.ifk[ endVertex ].Y, por.ifk[ endVertex ].Z );
                        split.Add( start );
                        split.Add( end );
                        split.Add( added );
                        splitEdges.Add( split );
                    }
                }

                // InsertEdge returns 0 on failure. A negative result is not an error, and then no
                // face or contour wiring is done.
                edge = InsertEdge( por , beginVertex, endVertex, keepSplit);
                if( edge == 0)
                    return false;
                else
                {
                    if( edge >= 0 )
                    {
                        // The new edge has the same face on both sides, so it cuts the face and
                        // both signed sides need a contour.
                        por.edgeDatas[edge].Type = 8;
                        por.edgeDatas[edge].NextFace = fac;
                        por.edgeDatas[edge].PreviousFace = fac;
                        firstContour = FindContourForEdge( por, fac, edge, ref firstStart );
                        if( firstContour != 0 )
                        {
                            secondContour = FindContourForEdge( por, fac, -edge, ref secondStart );
                            if( secondContour != 0 )
                            {
                                LinkEdgeSiblings( por, edge, firstStart );
                                LinkEdgeSiblings( por, -edge, secondStart );
                                if( !AttachEdgeToContour( por , fac, firstContour, secondContour, edge) )
                                    return false;
                            }
                        }
                    }
                }
            }
        }

        return true;
    }

    /// <summary>
    /// Separates the Portion into bodies made of connected faces and adds each of them to the Solid
    /// </summary>
    /// <param name="sld">Solid to fill</param>
    /// <param name="cur">Next Portion Id</param>
    /// <param name="npr">Actual Portion</param>
    /// <returns>Returns true if all the bodies could be added, false otherwise</returns>
    static public bool RefineSolid( Solid sld, ref int cur, Portion npr )
    {
        int fac;
        do
        {
            // When labelling reaches every face, the portion is one connected body: the labels are
            // cleared and it is added as it is.
            if( ( npr.faceCount == LabelConnectedFaces( npr ) ) )
            {
                // Solid
                for( fac = 1; fac <= npr.faceCount; fac++ )
                {
                    IndexTriplet label = DecodeFaceLabel( npr.faces[fac].FaceLabel );
                    label.Third = 0 ;
                    label.Second = 0;
                    npr.faces[fac].FaceLabel = EncodeFaceLabel( label );
                }

                if (!AddPortionToSolid((Portion)npr.Clone(), sld))
                    return false;

                return true;
            }

            // The unseparated state is kept so the rest can be rebuilt from it after the labelled
            // part is taken out.
            Portion copy = (Portion)npr.Clone();

            if( !SeparateFaces( npr ) )
                return false;

            if( !RebuildContours( npr ) )
                return false;

            CompactArrays( npr );
            RefreshPortion( npr );

            if( !AddPortionToSolid( (Portion)npr.Clone(), sld ) )
                return false;

            // The portion is restored from the copy and given a new Id; cur is increased for each
            // body split off.
            npr.imm( copy );
            npr.Id = cur ++;

            for( fac = 1; fac <= npr.faceCount; fac++ )
            {
                IndexTriplet label = DecodeFaceLabel( npr.faces[fac].FaceLabel );
                // Flipping the third label field picks the faces that were not taken, so the next
                // pass works on the remaining part.
                if( label.Third == 1 )
                    label.Third = 0 ;
                else
                    label.Third = 1;
                npr.faces[fac].FaceLabel = EncodeFaceLabel( label );
            }

            if( !SeparateFaces( npr ) )
                return false;

            if( !RebuildContours( npr ) )
                return false;

            CompactArrays( npr );
            RefreshPortion( npr );

        }while( true );
    }

    /// <summary>
    /// This method controls if 2 edges are overlayed
    /// </summary>
    /// <param name="fcb">First Vertex of the first Edge</param>
    /// <param name="iir">Last Vertex of the first Edge</param>
    /// <param name="mtj">First Vertex of the second Edge</param>
    /// <param name="nnn">Last Vertex of the second Edge</param>
    /// <param name="ppf">Set when the edges are apart</param>
    /// <returns>Returns true if the edges overlap or touch, false otherwise</returns>
    internal static bool CheckOverlap( Point3D fcb, Point3D iir, Point3D mtj, Point3D nnn, ref alc ppf)
    {
        if (!Utility.DoOverlapOrTouch(fcb, iir, mtj, nnn))
        {
            ppf = alc.NotOverlapping;
            return false;
        }
        else
            return true;
    }

    /// <summary>
    /// Function used to find the corrected normal for the first vertex of an Edge
    /// </summary>
    /// <param name="sld">The Solid</param>
    /// <param name="portionIndex">The Portion</param>
    /// <param name="edge">The Edge</param>
    /// <param name="cor">The corrected normal</param>
    /// <param name="flags">Not used</param>
    /// <returns>Returns true if the normal was found, false otherwise</returns>
    internal static bool ComputeDirection( Solid sld, int portionIndex, int edge, ref Point3D cor, int flags)
    {
        Portion por = sld.portions[portionIndex];
        int face;
        int nextPortionId;
        int index;
        int low, high, middle;
        Portion neighbour;
        EdgeStepCallback step;
        Vector3D dir;
        int startEdge;
        int switched;
        int lastPortionId;
        Point3D endPoint, beginPoint;
        bool valid = true;
        int iterations = 0;
        int firstId = sld.portions[portionIndex].Id;
        int portionCount = sld.portions.Count;
        endPoint = new Point3D();
        beginPoint = new Point3D();

        // Negative edge ids are not checked here; they are allowed because signs mark the edge
        // side.
        if (edge > por.edgeCount)
            return false;

        int startPortionId = nextPortionId = por.Id;
        startEdge = edge;
        switched = 0;
        if (IsEdgeMarked(por, edge))
            switched = 1;
        lastPortionId = por.Id;

        cor.X = cor.Y = cor.Z = 0;
        step = new EdgeStepCallback(GetSideEdge);

        face = -1;
        // The walk is limited to 200 steps so that broken adjacency cannot make it loop forever.
        while (iterations++ < 200)
        {
            face = TransformationUtilities.GetNextFace(edge, por);
            if (face > por.faceCount)
                break;
            if (face > 0)
            {
                // A face with label bit 1 set gives its normal outright and ends the averaging.
                // Otherwise plane normals are added together.
                if ((por.faces[face].FaceLabel & 1) > 0)
                {
                    cor.X = por.planes[face].X;
                    cor.Y = por.planes[face].Y;
                    cor.Z = por.planes[face].Z;
                    break;
                }
                cor.X += por.planes[face].X;
                cor.Y += por.planes[face].Y;
                cor.Z += por.planes[face].Z;

                edge = -step(edge, por);
            }
            else
            {
                // On a boundary side the edge link holds the Id of the adjacent portion, not an
                // edge.
                if (edge > 0)
                    nextPortionId = por.edgeDatas[edge].NextEdge;
                else
                    nextPortionId = por.edgeDatas[-edge].PreviousEdge;

                endPoint = por.ifk[TransformationUtilities.GetEndVertex(edge, por)];
                beginPoint = por.ifk[TransformationUtilities.GetBeginVertex(edge, por)];

                // At a dead end the walk is run once more the other way, using the loop
                // predecessor step. A second dead end stops it.
                if (nextPortionId == 0)
                {
                    if (switched != 0)
                        break;

                    step = new EdgeStepCallback(GetLastEdgeInLoop);
                    cor.X = cor.Y = cor.Z = 0;
                    switched = 1;
                    edge = -edge;
                    lastPortionId = por.Id;
                    continue;
                }

                neighbour = null;
                // Portion ids are first expected to be sequential from firstId. The binary search
                // after this assumes the portions are sorted by Id.
                index = nextPortionId - firstId;
                if (index < 0)
                    index = -index;
                if (index < portionCount && sld.portions[index].Id == nextPortionId)
                    neighbour = sld.portions[index];

                // binary search
                low = 0;
                high = portionCount - 1;
                while (neighbour == null && low <= high)
                {
                    middle = (low + high) / 2;
                    Portion candidate = sld.portions[middle];
                    if (candidate.Id == nextPortionId)
                        neighbour = candidate;
                    else if (nextPortionId < candidate.Id)
                        high = middle - 1;
                    else
                        low = middle + 1;
                }

                if (neighbour == null)
                {
                    if (switched != 0)
                        break;

                    step = new EdgeStepCallback(GetLastEdgeInLoop);
                    cor.X = cor.Y = cor.Z = 0;
                    switched = 1;
                    edge = -edge;
                    lastPortionId = por.Id;
                    continue;
                }

                int previousId = por.Id;
                por = neighbour;
                // The matching edge is searched with the end points swapped, and its sign is then
                // reversed to stay on the same side.
                edge = -FindMatchingEdge(por, endPoint, beginPoint, previousId);
                if (edge == 0)
                    break;
            }

            if (IsEdgeMarked(por, edge))
            {
                if (switched != 0)
                    break;

                step = new EdgeStepCallback(GetLastEdgeInLoop);
                cor.X = cor.Y = cor.Z = 0;
                switched = 1;
                edge = -edge;
                lastPortionId = por.Id;
            }
            else if (switched != 1 && lastPortionId == nextPortionId && edge == startEdge)
                break;
        }

        // If the walk went into a neighbour portion, the start portion is taken again for the
        // fallback below.
        if (nextPortionId != startPortionId)
            por = sld.portions[portionIndex];

        dir = new Vector3D(cor.X, cor.Y, cor.Z);
        // A zero sum (normals that cancel out, or nothing collected) falls back to the start
        // face's own plane.
        if (!dir.Normalize())
        {
            cor = new Point3D(0,0,0);

            face = TransformationUtilities.GetNextFace(startEdge, por);

            if (face > por.faceCount)
            {
                // the face is a wire, the normal cannot be determined
                valid = false;
                cor.X = 0;
                cor.Y = 0;
                cor.Z = 1;
            }
            else if (face > 0)
                cor = por.planes[ face ];
            else
            {
                face = TransformationUtilities.GetNextFace(-startEdge, por);
                cor = por.planes[ face ];
            }
        }
        else
        {
            cor.X = dir.X;
            cor.Y = dir.Y;
            cor.Z = dir.Z;
        }

        return valid;
    }

    /// <summary>
    /// Determines if an Edge has the first type bit set
    /// </summary>
    /// <param name="por">The Portion containing the Edge to test</param>
    /// <param name="edge">The Edge id</param>
    /// <returns>True if the bit is set, false otherwise</returns>
    static private bool IsEdgeMarked(Portion por, int edge )
    {
        int index = Math.Abs(edge);
        if( ( por.edgeDatas[ index ].Type & 1 ) > 0 )
            return true;
        else
            return false;
    }

    /// <summary>
    /// Gets the value linked to the given side of an Edge
    /// </summary>
    /// <param name="edge">The signed Edge id</param>
    /// <param name="por">The Portion containing the Edge</param>
    /// <returns>The next edge for a positive id, the previous edge otherwise</returns>
    static private int GetSideEdge(int edge, Portion por)
    {
        if (edge > 0)
            return por.edgeDatas[edge].NextEdge;
        else
            return por.edgeDatas[-edge].PreviousEdge;
    }

    /// <summary>
    /// Function used to find the edge that precedes the given one in its loop
    /// </summary>
    /// <param name="edge">The edge</param>
    /// <param name="por">The Portion containing the Edge</param>
    /// <returns>Returns the edge before the given one</returns>
    static private int GetLastEdgeInLoop( int edge, Portion por )
    {
        int current = edge;
        int previous;
        do
        {
            previous = current;
            current = TransformationUtilities.GetNextEdge(current, por);
        }while( current != edge );

        return previous;
    }

    /// <summary>
    /// Function used to find the Edge between two Vertices in a Portion
    /// </summary>
    /// <param name="mpr">The Portion where serch the Edge</param>
    /// <param name="mte">The first Vertex</param>
    /// <param name="lix">The last Vertex</param>
    /// <param name="npv">The id of the adjacent Portion</param>
    /// <returns>Returns the Edge index</returns>
    static private int FindMatchingEdge(Portion mpr, Point3D mte, Point3D lix, int npv)
    {
        for (int edge = 1; edge <= mpr.edgeCount; edge++)
        {
            // Only boundary edges that point back to portion npv are candidates. The sign of the
            // result shows which direction matched.
            if (mpr.edgeDatas[edge].NextFace <= 0 || mpr.edgeDatas[edge].PreviousFace <= 0)
                if (mpr.edgeDatas[edge].NextEdge == npv || mpr.edgeDatas[edge].PreviousEdge == npv)
                {
                    int begin = mpr.edgeDatas[edge].BeginVertex;
                    int end = mpr.edgeDatas[edge].EndVertex;
                    if (TransformationUtilities.AreEqualWithin(mpr.ifk[begin], mte, TransformationUtilities.Tolerance) && TransformationUtilities.AreEqualWithin(mpr.ifk[end], lix, TransformationUtilities.Tolerance))
                        return edge;
                    else if (TransformationUtilities.AreEqualWithin(mpr.ifk[end], mte, TransformationUtilities.Tolerance) && TransformationUtilities.AreEqualWithin(mpr.ifk[begin], lix, TransformationUtilities.Tolerance))
                        return -edge;
                }
        }
        return 0;
    }

    public delegate int EdgeStepCallback(int edge, Portion por);
}
