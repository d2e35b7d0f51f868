/*
 * Turns a list of indexed triangles into Solid portions, and later splits portions or faces that
 * outgrow fixed size limits. BuildFaces takes an unused triangle as root and makes it face 1 of a
 * new portion. It then grows the portion breadth-first from a queue of open edges, adding each
 * unused triangle that shares an edge's two vertex labels as a new face; bit 128 of a triangle's
 * dkn marks it as used. ValidateBody runs this build, types each finished portion's edges and adds
 * it to the solid, then tests the result with IsSolidClosed. ProcessNpStrPortions lets
 * ProcessAllFaces cut oversized faces with planes, then repeatedly labels a size-bounded connected
 * region, moves the other faces into a newly registered portion and relinks neighbour portions
 * from the old Id to the new one. Edges and faces are numbered from 1, 0 means none, and a
 * negative edge number means the edge is walked backwards.
 */
using System;
using System.Collections.Generic;
using devDept.Eyeshot;
using devDept.Eyeshot.Entities;
using devDept.Geometry;

internal sealed partial class PortionTopology
{
    /// <summary> Looks up a point in a sorted vertex index (stored from the end of the array) and adds it when it is missing. </summary>
    /// <param name="point"> The point to find; its coordinates are snapped to the matching vertex. </param>
    /// <param name="sortedIndices"> The sorted index array. </param>
    /// <param name="count"> Number of indexed vertices. </param>
    /// <param name="vertices"> The vertex list. </param>
    /// <returns> Index of the found or added vertex. </returns>
    private static int FindOrAddVertex(Point3D point, int[] sortedIndices, ref int count, List<Point3D> vertices)
    {
        // The search runs over logical slots 0 to count-1, and slot k lives at array index
        // MaxSegments - k - 1, so the index grows from the array's end toward its start. direction
        // starts at 1 so that an empty index (count 0) skips the loop, leaves mid at -1, and turns
        // it into insertion slot 0 below.
        int direction = 1;
        int mid = -1;
        int low = 0;
        int high = count - 1;

        while (low <= high)
        {
            mid = (low + high) >> 1;
            // Map the logical slot to its array position; for mid 0 this is the last array
            // element.
            int index = sortedIndices[TransformationUtilities.MaxSegments - mid - 1];
            Point3D candidate = vertices[index];

            // Points are ordered by X, then Y, then Z, each compared within Tolerance. A
            // coordinate counted as equal is overwritten before the next axis is tested, so even a
            // partial match copies X or Y from a neighbouring vertex into a point that is finally
            // added.
            if (Math.Abs(candidate.X - point.X) < TransformationUtilities.Tolerance)
            {
                point.X = candidate.X;
                if (Math.Abs(candidate.Y - point.Y) < TransformationUtilities.Tolerance)
                {
                    point.Y = candidate.Y;
                    if (Math.Abs(candidate.Z - point.Z) < TransformationUtilities.Tolerance)
                    {
                        point.Z = candidate.Z;
                        return index;
                    }
                    direction = point.Z < candidate.Z ? -1 : 1;
                }
                else
                    direction = point.Y < candidate.Y ? -1 : 1;
            }
            else
                direction = point.X < candidate.X ? -1 : 1;

            // A point below the candidate on the first differing axis continues in the lower half;
            // otherwise it continues in the upper half.
            if (direction < 0)
                high = mid - 1;
            else
                low = mid + 1;
        }

        // After the loop, mid is the last slot probed; a point that sorted after it goes one slot
        // higher. Example: with count 1 and the only vertex having a smaller X, direction is 1 and
        // mid goes from 0 to 1, so the new entry follows it.
        if (direction > 0)
            mid++;

        // Shifting the run one array position toward the start opens the logical slot mid for the
        // new entry. Example: with count 4 and mid 2, the two array elements starting at
        // MaxSegments - 4 move down by one, freeing MaxSegments - 3.
        Array.Copy(sortedIndices, TransformationUtilities.MaxSegments - count, sortedIndices, TransformationUtilities.MaxSegments - count - 1, count - mid);
        // The slot stores count as the vertex index, which is the list position of the point added
        // next only when count equals vertices.Count on entry, so callers must keep the two in
        // step.
        sortedIndices[TransformationUtilities.MaxSegments - mid - 1] = count;
        vertices.Add(point);
        count++;
        return count - 1;
    }

    /// <summary> Perform a generic build brep operation on a given Solid. </summary>
    /// <param name="sol"> The given Solid go through the operation. </param>
    /// <param name="newBrepType"> The new brep type to apply. </param>
    /// <returns> True if operation succeed else false. </returns>
    public static bool IsSolidClosed(Solid sol, List<Solid.brepType> newBrepType)
    {
        // The solid counts as closed when SplitSolidIntoBodies reports at least one body; it runs
        // with planar face analysis and an angle of pi/6 (30 degrees) passed as float. Zero or a
        // negative result gives false.
        if (SplitSolidIntoBodies(sol, Solid.SolidTestMode.PlanarFaceAnalysis, (float)(Math.PI / 6.0), newBrepType) > 0)
            return true;
        else
            return false;
    }

    /// <summary>
    /// Builds faces from body.drt into body.dru, numbering portions from body.drx, and then tests
    /// the result with IsSolidClosed. A body whose drw is zero or negative is accepted without
    /// building anything, and a failed build returns false before the closedness test.
    /// </summary>
    internal static bool ValidateBody(BodyState body, List<Solid.brepType> brepTypeList, double BTol)
    {
        if (body.drw <= 0)
            return true;

        if (!BuildFaces(body.dru, ref body.drx, body.drs, BTol, body.drt))
            return false;

        return IsSolidClosed(body.dru, brepTypeList);
    }

    /// <summary> Builds portions of connected faces from the unprocessed triangles and adds them to the Solid. </summary>
    /// <param name="sol"> The given Solid receiving the portions. </param>
    /// <param name="Id"> ID of the next portion. </param>
    /// <param name="ilf"> The vertex list. </param>
    /// <param name="BTol"> The body tolerance. </param>
    /// <param name="triangles"> The triangles to process. </param>
    /// <returns> True if the operation succeed, else false. </returns>
    private static bool BuildFaces(Solid sol, ref int Id, List<Point3D> ilf, double BTol, List<IndexedTriangle> triangles)
    {
        Solid.Portion port;
        int pendingCount;
        // pendingEdges is a first-in first-out queue of edges whose far side has no face yet.
        // vertexLabels maps each portion-local vertex number to its index in ilf and in the
        // triangles' dkm arrays.
        int[] pendingEdges = new int[LargePortionLimit + 1];
        int[] vertexLabels = new int[MaxFaceEdges];
        // root is one reusable buffer: TakeNextUnusedTriangle and MarkTriangleWithEdge copy the
        // chosen triangle into it with dko, so it holds the triangle added last.
        IndexedTriangle root = new IndexedTriangle();

        while (true)
        {
            // Id is advanced before the search for a root, so the final pass, which finds no
            // unused triangle, still uses up one Id before returning.
            port = new Solid.Portion();
            port.Id = Id;
            Id++;

            // A result equal to triangles.Count means every triangle already carries bit 128, and
            // this is the only way the method returns true.
            if (TakeNextUnusedTriangle(triangles, root) == triangles.Count)
                return true;

            // The root has been found. Build the first face.
            AddFace(port);
            // The root's sides become edges 1 to 3, with edge ii+1 running from local vertex ii to
            // ii+1. The two assignments after the loop close the ring, giving 1: 0->1, 2: 1->2, 3:
            // 2->0 with NextEdge 2, 3, 1.
            port.vertexCount = 3;
            port.edgeCount = 3;

            for (int ii = 0; ii < 3; ii++)
            {
                port.ifk[ii] = ilf[root.dkm[ii]];
                vertexLabels[ii] = root.dkm[ii];
                pendingEdges[ii] = ii + 1;
                port.edgeDatas[ii + 1].BeginVertex = ii;
                port.edgeDatas[ii + 1].EndVertex = ii + 1;
                port.edgeDatas[ii + 1].NextEdge = ii + 2;
                // PreviousEdge and PreviousFace stay 0 until a triangle is attached on the other
                // side of the edge; NextFace 1 puts the root face on its forward side.
                port.edgeDatas[ii + 1].PreviousEdge = 0;
                port.edgeDatas[ii + 1].NextFace = 1;
                port.edgeDatas[ii + 1].PreviousFace = 0;
                // Each side takes its type from the matching two-bit field of the root's dkn.
                port.edgeDatas[ii + 1].Type = ClassifyEdgeBits(root.dkn, ii);
            }
            port.edgeDatas[3].EndVertex = 0;
            port.edgeDatas[3].NextEdge = 1;
            port.faces[1].FirstContour = 1;
            port.faces[1].FaceLabel = 0;
            port.cycles[1].NextContour = 0;
            port.cycles[1].FirstEdge = 1;

            // All three root edges start in the queue, in the order 1, 2, 3.
            pendingCount = 3;

            bool portionDone = false;
            // Each pass first checks capacity, and the headroom of 5 covers one expansion step,
            // which adds at most one vertex, two edges and one face. When a limit is passed, the
            // portion is validated, typed and stored as it is, and the outer loop starts a new
            // portion; edges still queued keep PreviousFace 0.
            while (!portionDone)
            {
                // Check to make sure there is enough space in the arrays
                if (port.vertexCount > MaxFaceEdges / 2
                    || port.edgeCount > LargePortionLimit - 5
                    || port.faceCount > MaxFaceCount - 5)
                {
                    // Too many vertices, edges or faces. Add this portion to the
                    // solid and process the next.
                    if (!ValidatePortion(port))
                        return false;
                    // Typing runs after validation and before the portion is stored, both here and
                    // when the queue empties.
                    ClassifyEdgeTypes(port, BTol);
                    if (!AddPortionToSolid(port, sol))
                        return false;
                    break;
                }

                // Expand the perimeters of the face.
                while (true)
                {
                    // An empty queue means every open edge has been tried. The vertexCount test
                    // passes because a portion starts with three vertices and only gains more.
                    if (pendingCount <= 0)
                    {
                        if (port.vertexCount > 0)
                        {
                            if (!ValidatePortion(port))
                                return false;
                            ClassifyEdgeTypes(port, BTol);
                            if (!AddPortionToSolid(port, sol))
                                return false;
                        }
                        portionDone = true;
                        break;
                    }

                    // The queue head is removed by shifting the remaining entries down one place,
                    // so edges are expanded in the order they were created.
                    int focusEdge = pendingEdges[0];
                    pendingCount--;
                    Array.Copy(pendingEdges, 1, pendingEdges, 0, pendingCount);

                    int v0 = port.edgeDatas[focusEdge].BeginVertex;
                    int v1 = port.edgeDatas[focusEdge].EndVertex;
                    // rootVert1 and rootVert2 are the global labels of the edge's two ends, used
                    // to find the triangle across it.
                    int rootVert1 = vertexLabels[v0];
                    int rootVert2 = vertexLabels[v1];
                    // The edge that follows the focus edge in its face leads to that face's third
                    // vertex, which is kept to detect a triangle that folds back onto the same
                    // three vertices. Abs is needed because a reused edge is stored negated when
                    // it is walked backwards.
                    int nextEdge = Math.Abs(port.edgeDatas[focusEdge].NextEdge);
                    int oppositeVertex = port.edgeDatas[nextEdge].EndVertex;

                    // A found triangle is copied into root and flagged. A result of -1 leaves the
                    // focus edge as an open border with PreviousFace 0 and moves on to the next
                    // queued edge.
                    int first_side = MarkTriangleWithEdge(rootVert1, rootVert2, triangles, root);
                    if (first_side == -1)
                        continue;

                    // NEW FACE
                    int newFace = AddFace(port);
                    // The new face's contour starts with the focus edge walked backwards (from v1
                    // to v0), and setting PreviousFace gives that edge a face on both sides.
                    port.cycles[newFace].FirstEdge = -focusEdge;
                    port.edgeDatas[focusEdge].PreviousFace = newFace;

                    bool rejected = false;
                    // Only a vertex of root that is not an end of the shared edge is processed.
                    for (int v2 = 0; v2 < 3; v2++)
                    {
                        int label = root.dkm[v2];
                        if (label == rootVert1 || label == rootVert2)
                            continue;

                        int rightMap, leftMap, edge;
                        // A label already present in the portion means the triangle closes onto
                        // existing geometry, which the else branch handles.
                        int vv0 = FindVertexIndex(vertexLabels, label, port);

                        /* NEW VERTEX */
                        if (vv0 == -1)
                        {
                            // A new vertex gives two new edges, v0->vv0 and vv0->v1, and the face
                            // ring -focusEdge, rightMap, leftMap. Example: focus edge 1 (0->1) on
                            // a fresh root gives vertex 3, edge 4: 0->3 and edge 5: 3->1; edge 1's
                            // PreviousEdge becomes 4 and edge 5's NextEdge becomes -1.
                            vv0 = port.vertexCount;
                            port.vertexCount++;
                            port.ifk[vv0] = ilf[label];
                            vertexLabels[vv0] = label;

                            // FROM TO
                            port.edgeCount++;
                            rightMap = port.edgeCount;
                            port.edgeDatas[rightMap].BeginVertex = v0;
                            port.edgeDatas[rightMap].EndVertex = vv0;
                            port.edgeDatas[rightMap].NextEdge = rightMap + 1;
                            port.edgeDatas[rightMap].PreviousEdge = 0;
                            port.edgeDatas[rightMap].NextFace = newFace;
                            port.edgeDatas[rightMap].PreviousFace = 0;
                            // The edge takes its type from the root side joining rootVert1 and the
                            // new label.
                            port.edgeDatas[rightMap].Type = ResolveEdgeType(root, rootVert1, label);
                            port.edgeDatas[focusEdge].PreviousEdge = rightMap;
                            // A new edge has been generated on the right hand side.
                            // Add it so it can be processed later.
                            pendingEdges[pendingCount] = rightMap;
                            pendingCount++;

                            // TO FROM
                            port.edgeCount++;
                            leftMap = port.edgeCount;
                            port.edgeDatas[leftMap].BeginVertex = vv0;
                            port.edgeDatas[leftMap].EndVertex = v1;
                            port.edgeDatas[leftMap].NextEdge = -focusEdge;
                            port.edgeDatas[leftMap].PreviousEdge = 0;
                            port.edgeDatas[leftMap].NextFace = newFace;
                            port.edgeDatas[leftMap].PreviousFace = 0;
                            port.edgeDatas[leftMap].Type = ResolveEdgeType(root, rootVert2, label);

                            // Similarly for the left edge.
                            pendingEdges[pendingCount] = leftMap;
                            pendingCount++;
                        }
                        /* VERTEX ALREADY EXISTS */
                        else
                        {
                            // The third vertex is the one already opposite the focus edge, so the
                            // triangle repeats the existing face. The new face and its contour are
                            // withdrawn and the focus edge is open again; the triangle keeps its
                            // used flag while expansion goes on with the next queued edge.
                            if (vv0 == oppositeVertex)
                            {
                                port.edgeDatas[focusEdge].PreviousFace = 0;
                                port.faceCount--;
                                port.contourCount--;
                                rejected = true;
                                break;
                            }

                            // Looks for edges already joining the new face's other two sides. A
                            // positive result runs in the direction the new face needs; a negative
                            // one runs the opposite way.
                            rightMap = FindEdgeIndex(v0, vv0, port);
                            leftMap = FindEdgeIndex(vv0, v1, port);

                            if (rightMap != 0)
                            {
                                edge = Math.Abs(rightMap);
                                // A same-direction edge, or an opposite edge whose PreviousEdge
                                // and NextEdge are both set, cannot take another face. The face is
                                // withdrawn, and dkn keeps only its low seven bits, so bit 128 is
                                // cleared and the triangle can be picked again; emptying the queue
                                // finishes the portion.
                                if (rightMap > 0 || (port.edgeDatas[edge].PreviousEdge != 0
                                                    && port.edgeDatas[edge].NextEdge != 0))
                                {
                                    port.edgeDatas[focusEdge].PreviousFace = 0;
                                    port.faceCount--;
                                    port.contourCount--;
                                    triangles[first_side].dkn &= 127;
                                    pendingCount = 0;
                                    rejected = true;
                                    break;
                                }
                            }

                            if (leftMap != 0)
                            {
                                edge = Math.Abs(leftMap);
                                // Same test for the side from vv0 to v1.
                                if (leftMap > 0 || (port.edgeDatas[edge].PreviousEdge != 0
                                                   && port.edgeDatas[edge].NextEdge != 0))
                                {
                                    port.edgeDatas[focusEdge].PreviousFace = 0;
                                    port.faceCount--;
                                    port.contourCount--;
                                    triangles[first_side].dkn &= 127;
                                    pendingCount = 0;
                                    rejected = true;
                                    break;
                                }
                            }

                            // No edge from v0 to vv0 exists yet, so one is created and queued; its
                            // NextEdge is filled in below once the left side is known.
                            if (rightMap == 0)
                            {
                                port.edgeCount++;
                                rightMap = port.edgeCount;
                                port.edgeDatas[rightMap].BeginVertex = v0;
                                port.edgeDatas[rightMap].EndVertex = vv0;
                                port.edgeDatas[rightMap].PreviousEdge = 0;
                                port.edgeDatas[rightMap].NextFace = newFace;
                                port.edgeDatas[rightMap].PreviousFace = 0;
                                port.edgeDatas[rightMap].Type = ResolveEdgeType(root, rootVert1, label);
                                port.edgeDatas[focusEdge].PreviousEdge = rightMap;
                                pendingEdges[pendingCount] = rightMap;
                                pendingCount++;
                            }
                            else
                            {
                                // An existing vv0->v0 edge is reused backwards: the new face
                                // becomes its PreviousFace, and the negative number in the focus
                                // edge's PreviousEdge records the reversed step. With both sides
                                // filled, the edge leaves the queue.
                                if (rightMap < 0)
                                {
                                    port.edgeDatas[-rightMap].PreviousFace = newFace;
                                    port.edgeDatas[focusEdge].PreviousEdge = rightMap;
                                }
                                else
                                {
                                    return false;
                                }
                                RemoveEdgeIndex(ref pendingEdges, ref pendingCount, -rightMap);
                            }

                            if (leftMap == 0)
                            {
                                port.edgeCount++;
                                leftMap = port.edgeCount;
                                port.edgeDatas[leftMap].BeginVertex = vv0;
                                port.edgeDatas[leftMap].EndVertex = v1;
                                port.edgeDatas[leftMap].NextEdge = -focusEdge;
                                port.edgeDatas[leftMap].PreviousEdge = 0;
                                port.edgeDatas[leftMap].NextFace = newFace;
                                port.edgeDatas[leftMap].PreviousFace = 0;
                                port.edgeDatas[leftMap].Type = ResolveEdgeType(root, rootVert2, label);
                                // The right side's successor in the new face is the left edge. For
                                // a reused reversed edge that link is stored in PreviousEdge; for
                                // a forward edge it is stored in NextEdge.
                                if (rightMap < 0)
                                    port.edgeDatas[-rightMap].PreviousEdge = leftMap;
                                else
                                    port.edgeDatas[rightMap].NextEdge = leftMap;
                                pendingEdges[pendingCount] = leftMap;
                                pendingCount++;
                            }
                            else
                            {
                                if (leftMap < 0)
                                {
                                    // A reused left edge walked backwards closes the ring back to
                                    // -focusEdge and takes the new face on its second side, then
                                    // leaves the queue like the right edge.
                                    port.edgeDatas[-leftMap].PreviousEdge = -focusEdge;
                                    port.edgeDatas[-leftMap].PreviousFace = newFace;
                                    if (rightMap < 0)
                                        port.edgeDatas[-rightMap].PreviousEdge = leftMap;
                                    else
                                        port.edgeDatas[rightMap].NextEdge = leftMap;
                                }
                                else
                                {
                                    return false;
                                }
                                RemoveEdgeIndex(ref pendingEdges, ref pendingCount, -leftMap);
                            }
                        } //end VERTEX ALREADY EXISTS
                    }

                    // A successful attachment returns to the capacity check before the next edge.
                    // After a rejection the loop pops again, which ends the portion when the queue
                    // was emptied.
                    if (!rejected)
                        break;
                } //end while
            } //end while
        }
    }

    /// <summary>
    /// Removes the first entry equal to toRemove by shifting later entries down and decrementing
    /// index; when the value is absent, nothing changes.
    /// </summary>
    private static void RemoveEdgeIndex(ref int[] temp, ref int index, int toRemove)
    {
        for (int n = 0; n < index; n++)
        {
            if (temp[n] == toRemove)
            {
                index--;
                Array.Copy(temp, n + 1, temp, n, index - n);
                break;
            }
        }
    }

    #region tools

    /// <summary> Find the edge type of the root triangle side joining the given vertices. </summary>
    /// <param name="root"> The root triangle </param>
    /// <param name="v0"> First vertex </param>
    /// <param name="v1"> Second vertex </param>
    /// <returns> The edge type </returns>
    private static int ResolveEdgeType(IndexedTriangle root, int v0, int v1)
    {
        // Side 0 joins dkm[0] and dkm[1], side 1 joins dkm[1] and dkm[2], and side 2 joins dkm[2]
        // and dkm[0]; either order of v0 and v1 gives the same side when both are root vertices.
        // Example: v0 = dkm[2], v1 = dkm[1] falls to the last branch and, since v1 is not dkm[0],
        // gives side 1.
        int faceEdgeType;
        //Find the correct edge.
        if (v0 == root.dkm[0])
            if (v1 == root.dkm[1])
                faceEdgeType = 0;
            else
                faceEdgeType = 2;
        else if (v0 == root.dkm[1])
            if (v1 == root.dkm[2])
                faceEdgeType = 1;
            else
                faceEdgeType = 0;
        else
            if (v1 == root.dkm[0])
                faceEdgeType = 2;
            else
                faceEdgeType = 1;

        return ClassifyEdgeBits(root.dkn, faceEdgeType);
    }

    /// <summary> Lookup routine for the vertices of a portion </summary>
    /// <param name="ifm"> Vertex label array </param>
    /// <param name="vert"> The given vertex from root </param>
    /// <param name="port"> The Current Portion </param>
    /// <returns> Index of the given vertex , -1 if not found </returns>
    private static int FindVertexIndex(int[] ifm, int vert, Solid.Portion port)
    {
        // A linear scan over the first vertexCount labels; the first match wins.
        for (int i = 0; i < port.vertexCount; i++)
            if (ifm[i] == vert)
                return i;
        return -1;
    }

    /// <summary> Lookup routine for the edges of a portion </summary>
    /// <param name="ifm"> First vertex </param>
    /// <param name="ifk"> Second vertex </param>
    /// <param name="port"> Current Portion </param>
    /// <returns> The index of edge containing given vertices , negative when reversed, 0 if not found </returns>
    private static int FindEdgeIndex(int ifm, int ifk, Solid.Portion port)
    {
        // Edges are numbered from 1, so 0 is free to mean not found. A negative result means the
        // stored edge runs from ifk to ifm.
        for (int i = 1; i <= port.edgeCount; i++)
            if (port.edgeDatas[i].BeginVertex == ifm && port.edgeDatas[i].EndVertex == ifk)
                return i;
            else if (port.edgeDatas[i].BeginVertex == ifk && port.edgeDatas[i].EndVertex == ifm)
                return -i;
        return 0;
    }

    /// <summary> Finds the next unprocessed triangle holding both given vertices and marks it as processed. </summary>
    /// <param name="a"> First vertex </param>
    /// <param name="b"> Second vertex </param>
    /// <param name="ifk"> The triangle list </param>
    /// <param name="root"> Receives the found triangle </param>
    /// <returns> The index of the found triangle, -1 if none </returns>
    private static int MarkTriangleWithEdge(int a, int b, List<IndexedTriangle> ifk, IndexedTriangle root)
    {
        // Bit 1 of temp records vertex a and bit 2 records vertex b, so 3 means the triangle holds
        // both; the first unused match in list order is taken.
        int temp = 0;
        int aa;
        for (aa = 0; aa < ifk.Count; aa++)
        {
            temp = 0;
            IndexedTriangle each = ifk[aa];
            if ((each.dkn & 128) != 0) // already processed
                continue;
            for (int k = 0; k < 3; k++)
            {
                if (each.dkm[k] == a)
                    temp = temp | 1;
                if (each.dkm[k] == b)
                    temp = temp | 2;
            }
            if (temp == 3)
            {
                root.dko(each);
                each.dkn = each.dkn | 128;
                break;
            }
        }
        // temp keeps the bits of the last triangle examined, so after a loop without a match it is
        // not 3 and -1 is returned; an empty list also gives -1.
        if (temp == 3)
            return aa;
        return -1;
    }

    /// <summary>
    /// Reads the two-bit field num of fa (bits 2*num and 2*num+1) and maps its values 0, 1, 2, 3 to
    /// the codes 0, 1, 4, 8 that ClassifyEdgeTypes also uses. Example: fa 36 (binary 100100) with
    /// num 2 is shifted right by 4 to 2, which gives 4.
    /// </summary>
    private static int ClassifyEdgeBits(int fa, int num)
    {
        int y;
        fa = fa >> (num << 1);
        fa = fa & 3;
        switch (fa)
        {
            case 1: y = 1;
                break;
            case 2: y = 4;
                break;
            case 3: y = 8;
                break;
            default: y = 0;
                break;
        }
        return y;
    }

    /// <summary> Set the type of unclassified inner edges from the angle between their faces. </summary>
    /// <param name="port"> The portion </param>
    /// <param name="BTol"> The angular tolerance </param>
    private static void ClassifyEdgeTypes(Solid.Portion port, double BTol)
    {
        // Only edges still of type 0 that have a face on both sides are classified; border edges
        // and edges already typed keep their value.
        for (int index = 1; index <= port.edgeCount; index++)
        {
            // currEdge is only read; results are written through port.edgeDatas[index].
            Solid.EdgeData currEdge = port.edgeDatas[index]; //save access time
            if (currEdge.Type != 0 || currEdge.NextFace == 0 || currEdge.PreviousFace == 0)
                continue;

            // A negative face number takes the angle from the Angle of the edge numbered by its
            // magnitude, and the PreviousFace side wins when both are negative. Only a zero angle
            // falls back to computing the angle from the two face planes.
            float angle = 0f;
            if (currEdge.NextFace < 0)
                angle = port.edgeDatas[-currEdge.NextFace].Angle;
            if (currEdge.PreviousFace < 0)
                angle = port.edgeDatas[-currEdge.PreviousFace].Angle;
            if (angle == 0f)
            {
                int backNum = currEdge.PreviousFace;
                int forNum = currEdge.NextFace;
                angle = ComputeDihedralAngle(port, index, (Point3D)port.planes[forNum], (Point3D)port.planes[backNum]);
            }
            // An angle within 1e-05 of pi gets 8, one farther than BTol from pi on either side
            // gets 1, and the rest get 4. Example with BTol 0.1: 3.0 is below pi - 0.1 (about
            // 3.0416) and gets 1, while 3.1 gets 4.
            if (Math.Abs(angle - Math.PI) < 1e-05)
                port.edgeDatas[index].Type = 8;
            else if (angle < Math.PI - BTol || angle > BTol + Math.PI)
                port.edgeDatas[index].Type = 1;
            else
                port.edgeDatas[index].Type = 4;
        }
    }

    /// <summary> Adds a new face with one empty contour to the portion. </summary>
    /// <param name="port"> Current portion </param>
    /// <returns> The index of the new face </returns>
    private static int AddFace(Solid.Portion port)
    {
        // The contour and face counters rise together. The cycle slot is addressed by faceCount,
        // which matches the new contour only while both counters stay equal, as BuildFaces keeps
        // them by decrementing both on a rejection.
        port.contourCount++;
        port.faceCount++;
        port.faces[port.faceCount].FirstContour = port.contourCount;
        port.faces[port.faceCount].FaceLabel = 0; // default value.
        port.cycles[port.faceCount].NextContour = 0; // no inner contour.
        port.cycles[port.faceCount].FirstEdge = 0;
        return port.faceCount;
    }

    /// <summary> Find the next unprocessed root face. </summary>
    /// <param name="ifk"> The triangle list </param>
    /// <param name="root"> Receives the found triangle </param>
    /// <returns> Index of the found triangle , ifk.Count if nothing found </returns>
    private static int TakeNextUnusedTriangle(List<IndexedTriangle> ifk, IndexedTriangle root)
    {
        int i;
        // The scan starts from the beginning of the list each time, so the first unused triangle
        // in list order becomes the next root.
        for (i = 0; i < ifk.Count; i++)
        {
            IndexedTriangle curr = ifk[i]; // save access time
            if ((curr.dkn & 128) != 0) // already processed
                continue;
            root.dko(curr);
            curr.dkn = curr.dkn | 128; // flag 7 set to mark as processed
            break;
        }
        // i equals ifk.Count when the loop ran out without a break, which the caller reads as
        // nothing left.
        return i;
    }

    #endregion

    /// <summary>
    /// Splits the portion at 1-based position npStr.hnp of sol into pieces that fit the size
    /// limits. context.ilp chooses whether ilq or ilr owns the new portions and whether ilv or ilw
    /// is updated; the other solid is only searched for neighbours. The method returns false as
    /// soon as a step fails.
    /// </summary>
    public static bool ProcessNpStrPortions(Solid sol, NpStr npStr, double BTol, Solid.BooleanContext context, IntersectionState state)
    {
        Solid.Portion split, neighbor, remaining;
        IndexTriplet label = default(IndexTriplet);
        bool result = true;
        PortionLink[] links;
        int linkCount;
        PortionLink[] otherLinks;
        int otherCount;
        Solid owner;
        Solid other;

        // links and linkCount belong to the owning solid, and otherLinks and otherCount to the
        // other one; each count starts as that solid's portion count.
        if (context.ilp == 1)
        {
            links = context.ilv;
            linkCount = context.ilq.portions.Count;
            otherLinks = context.ilw;
            otherCount = context.ilr.portions.Count;
            owner = context.ilq;
            other = context.ilr;
        }
        else
        {
            links = context.ilw;
            linkCount = context.ilr.portions.Count;
            otherLinks = context.ilv;
            otherCount = context.ilq.portions.Count;
            owner = context.ilr;
            other = context.ilq;
        }

        if (sol.portions.Count < npStr.hnp - 1)
            return false;

        context.ils = sol.portions[npStr.hnp - 1];
        // Faces above the vertex, edge or contour limits are cut before any region is labelled.
        if (!ProcessAllFaces(context.ils, context, state))
            return false;

        // visited holds the neighbour portion Ids already relinked in the current pass; resetting
        // visitedCount starts it afresh each pass.
        int[] visited = new int[context.ils.edgeCount];
        NpStr current = new NpStr();
        current.jsy(npStr);
        // remaining starts as a clone of the stored portion.
        remaining = (Solid.Portion)context.ils.Clone();

        while (true)
        {
            // When labelling reaches every face, the portion fits as a whole and the loop ends.
            if (LabelConnectedFaces(remaining) == remaining.faceCount)
                break;

            // split copies remaining before remaining is processed. remaining then runs through
            // fer, feo, feu, feq and fep in that order, and a false result from fer or feu stops
            // the loop with failure.
            split = (Solid.Portion)remaining.Clone();
            if (!fer(remaining))
            {
                result = false;
                break;
            }
            feo(remaining, BTol, state);
            if (!feu(remaining))
            {
                result = false;
                break;
            }
            feq(remaining);
            fep(remaining);
            // The processed remaining is written into the slot at current.hnp - 1 and becomes
            // context.ils.
            sol.portions[current.hnp - 1].imm(remaining);
            context.ils = remaining;

            // The split part keeps the faces that were not labelled.
            for (int n = 1; n <= split.faceCount; n++)
            {
                // Third is flipped: a face labelled 1 becomes 0 and any other value becomes 1.
                // Afterwards split runs through the same processing chain as remaining.
                label = fep(split.faces[n].FaceLabel);
                if (label.Third == 1)
                    label.Third = 0;
                else
                    label.Third = 1;
                split.faces[n].FaceLabel = feo(label);
            }

            if (!fer(split))
            {
                result = false;
                break;
            }
            feo(split, BTol, state);
            if (!feu(split))
            {
                result = false;
                break;
            }
            feq(split);
            fep(split);

            // oldId is the Id that neighbours still carry for these faces; split takes the next
            // free Id from context.ilo, which is advanced.
            int oldId = split.Id;
            split.Id = context.ilo++;
            // Registration can grow links through Array.Resize, which replaces the array, so the
            // new reference is stored back into context at once.
            if (!RegisterPortion(ref links, ref linkCount, owner, split, ref current))
            {
                result = false;
                break;
            }
            if (context.ilp == 1)
                context.ilv = links;
            else
                context.ilw = links;

            // Relink the neighbouring portions to the new portion.
            int visitedCount = 0;
            // A border edge has a negative face on one side, and its NextEdge or PreviousEdge on
            // that side holds the neighbouring portion's Id. Each neighbour Id is handled once per
            // pass.
            for (int j = 1; j <= split.edgeCount; j++)
            {
                if (split.edgeDatas[j].NextFace >= 0 && split.edgeDatas[j].PreviousFace >= 0)
                    continue;

                int neighborId;
                if (split.edgeDatas[j].NextFace < 0)
                    neighborId = split.edgeDatas[j].NextEdge;
                else
                    neighborId = split.edgeDatas[j].PreviousEdge;

                int q;
                for (q = 0; q < visitedCount; q++)
                    if (visited[q] == neighborId)
                        break;
                if (q < visitedCount)
                    continue;

                visited[visitedCount] = neighborId;
                visitedCount++;

                Solid neighborSolid = owner;
                // The neighbour is searched first in the owner's links, then in the other solid's.
                // Positions are 1-based, and 0 means the Id is in neither, which fails the whole
                // call.
                int position = feo(links, linkCount, neighborId);
                if (position == 0)
                {
                    neighborSolid = other;
                    if ((position = feo(otherLinks, otherCount, neighborId)) == 0)
                    {
                        result = false;
                        break;
                    }
                }

                context.ilt = neighborSolid.portions[position - 1];
                neighbor = context.ilt;
                // Each neighbour edge that still points at oldId is matched against split edges
                // pointing at the neighbour, starting from j, whose two end points coincide within
                // Tolerance in either order. The first match replaces oldId with split.Id on the
                // side that held it.
                for (int i = 1; i <= neighbor.edgeCount; i++)
                {
                    if (neighbor.edgeDatas[i].NextEdge != oldId && neighbor.edgeDatas[i].PreviousEdge != oldId)
                        continue;

                    for (int l = j; l <= split.edgeCount; l++)
                    {
                        if (split.edgeDatas[l].NextEdge != neighbor.Id && split.edgeDatas[l].PreviousEdge != neighbor.Id)
                            continue;

                        int splitBegin = split.edgeDatas[l].BeginVertex;
                        int splitEnd = split.edgeDatas[l].EndVertex;
                        int neighborBegin = neighbor.edgeDatas[i].BeginVertex;
                        int neighborEnd = neighbor.edgeDatas[i].EndVertex;

                        if (TransformationUtilities.AreEqualWithin(split.ifk[splitBegin], neighbor.ifk[neighborBegin], TransformationUtilities.Tolerance)
                            || TransformationUtilities.AreEqualWithin(split.ifk[splitBegin], neighbor.ifk[neighborEnd], TransformationUtilities.Tolerance))
                        {
                            if (TransformationUtilities.AreEqualWithin(split.ifk[splitEnd], neighbor.ifk[neighborBegin], TransformationUtilities.Tolerance)
                                || TransformationUtilities.AreEqualWithin(split.ifk[splitEnd], neighbor.ifk[neighborEnd], TransformationUtilities.Tolerance))
                            {
                                if (neighbor.edgeDatas[i].NextEdge == oldId)
                                {
                                    neighbor.edgeDatas[i].NextEdge = split.Id;
                                    break;
                                }
                                if (neighbor.edgeDatas[i].PreviousEdge == oldId)
                                {
                                    neighbor.edgeDatas[i].PreviousEdge = split.Id;
                                    break;
                                }
                            }
                        }
                    }
                }
                // The edited neighbour is written back to its slot in the solid where it was
                // found.
                neighborSolid.portions[position - 1].imm(neighbor);
            }

            if (!result)
                break;

            // split is stored at the slot of its new record, and remaining is then updated from it
            // with imm before the next pass.
            sol.portions[current.hnp - 1].imm(split);
            remaining.imm(split);
        }

        // links may have been replaced by a resize in RegisterPortion, so the final reference is
        // stored back on every exit from the loop.
        if (context.ilp == 1)
            context.ilv = links;
        else
            context.ilw = links;
        return result;
    }

    /// <summary>
    /// Adds port to owner and appends a new NpStr record (ident = Id, lab = 1, hnp = its 1-based
    /// position), which is returned through record. Id and position are written into links at the
    /// new portion's index, and the method always returns true.
    /// </summary>
    private static bool RegisterPortion(ref PortionLink[] links, ref int capacity, Solid owner, Solid.Portion port, ref NpStr record)
    {
        port.UpdateBoundingBox(null);
        record = new NpStr();
        record.ident = port.Id;
        record.lab = 1;
        owner.portions.Add(port);
        record.hnp = owner.portions.Count;
        owner.NpStrList.Add(record);

        // When the new index reaches capacity, links grows by 10 and the new slots get cqp 32767.
        // Example: capacity 4 and a fifth portion give last 4, so links is resized to length 14
        // and slots 4 to 13 are filled. capacity becomes 14, and slot 4 gets the Id with cqq 5.
        int last = owner.portions.Count - 1;
        if (capacity == last)
        {
            Array.Resize(ref links, last + 10);
            for (int g = capacity; g < capacity + 10; g++)
                links[g].cqp = 32767;
            capacity = capacity + 10;
        }
        links[last].cqp = port.Id;
        links[last].cqq = owner.portions.Count;
        return true;
    }

    /// <summary> Labels the faces connected to the first face until a size limit is reached. </summary>
    /// <param name="port"> The portion </param>
    /// <returns> The number of labelled faces, 0 when a boundary angle could not be computed </returns>
    private static int LabelConnectedFaces(Solid.Portion port)
    {
        IndexTriplet label = default(IndexTriplet);
        IndexTriplet otherLabel = default(IndexTriplet);
        IndexTriplet typeBits = default(IndexTriplet);
        int contours = 0;
        int vertices = 0;
        int edges = 0;
        int labeledFaces = 0;
        // vertexMarks and contourMarks make shared vertices and contours count once across the
        // whole region. Edges are marked through the Second field of their type instead, and these
        // marks are cleared at the end.
        int[] vertexMarks = new int[port.vertexCount];
        int[] contourMarks = new int[port.contourCount + 1];
        // port.user receives boundary angles below, so values from an earlier pass are cleared
        // first.
        Array.Clear(port.user, 0, port.user.Length);

        int face = 1;
        bool complete = false;
        while (true)
        {
            // Counts are added before the limit check, so the face that first breaks a limit is
            // counted but left unlabelled, and the region ends there.
            VisitContour(port, contourMarks, vertexMarks, face, ref contours, ref edges, ref vertices);
            if (!(vertices <= MaxFaceEdges && edges <= LargePortionLimit && contours <= MaxContourCount && labeledFaces < MaxFaceCount))
                break;

            label = fep(port.faces[face].FaceLabel);
            label.Third = 1;
            port.faces[face].FaceLabel = feo(label);
            labeledFaces++;
            // Reaching MaxFaceCount ends the region without searching further, which leaves
            // complete false even if no unlabelled face remains.
            if (labeledFaces == MaxFaceCount)
                break;

            // Look for an unlabelled face adjacent to a labelled one.
            int nextFace = 0;
            // Labelled faces are scanned in index order, and the first unlabelled neighbour found
            // on any of their contours is taken. A backwards (negative) edge has its other face in
            // NextFace and a forward edge in PreviousFace; only positive face numbers are
            // followed.
            for (int candidate = 1; candidate <= port.faceCount && nextFace == 0; candidate++)
            {
                label = fep(port.faces[candidate].FaceLabel);
                if (label.Third == 0)
                    continue;

                int contour = port.faces[candidate].FirstContour;
                do
                {
                    int firstEdge = port.cycles[contour].FirstEdge;
                    int edge = firstEdge;
                    do
                    {
                        int adjacent;
                        if (edge < 0)
                            adjacent = port.edgeDatas[-edge].NextFace;
                        else
                            adjacent = port.edgeDatas[edge].PreviousFace;

                        if (adjacent > 0)
                        {
                            label = fep(port.faces[adjacent].FaceLabel);
                            if (label.Third == 0)
                            {
                                nextFace = adjacent;
                                break;
                            }
                        }
                        edge = TransformationUtilities.GetNextEdge(edge, port);
                    } while (edge != firstEdge);
                    contour = port.cycles[contour].NextContour;
                } while (contour > 0 && nextFace == 0);
            }

            // No unlabelled face touches the region, so every face connected to face 1 is
            // labelled.
            if (nextFace == 0)
            {
                complete = true;
                break;
            }
            face = nextFace;
        }

        // For a region that was cut short, each edge between a labelled and an unlabelled face
        // gets its angle and this portion's Id in port.user. An angle of exactly 0 makes the
        // method return 0.
        if (!complete)
        {
            // Store the angles of the edges between labelled and unlabelled faces.
            for (int edge = 1; edge <= port.edgeCount; edge++)
            {
                int nextFaceIndex = port.edgeDatas[edge].NextFace;
                int previousFaceIndex = port.edgeDatas[edge].PreviousFace;
                if (nextFaceIndex > 0 && previousFaceIndex > 0)
                {
                    label = fep(port.faces[nextFaceIndex].FaceLabel);
                    otherLabel = fep(port.faces[previousFaceIndex].FaceLabel);
                    if (label.Third != otherLabel.Third)
                    {
                        float angle;
                        if ((angle = fep(port, edge, (Point3D)port.planes[nextFaceIndex], (Point3D)port.planes[previousFaceIndex])) == 0f)
                        {
                            labeledFaces = 0;
                            break;
                        }
                        port.user[edge].bnd = angle;
                        port.user[edge].ind = port.Id;
                    }
                }
            }
        }

        // Clears the visited marks that VisitContour set in the Second field of every edge type,
        // so later calls start from unmarked edges.
        for (int edge = 1; edge <= port.edgeCount; edge++)
        {
            typeBits = fep(port.edgeDatas[edge].Type);
            typeBits.Second = 0;
            port.edgeDatas[edge].Type = feo(typeBits);
        }
        return labeledFaces;
    }

    /// <summary> Counts the contours, edges and vertices of a face that were not visited yet. </summary>
    private static void VisitContour(Solid.Portion port, int[] contourMarks, int[] vertexMarks, int face, ref int contours, ref int edges, ref int vertices)
    {
        // The face's first contour is counted on every call, even if it was marked earlier; the
        // face's further contours count only when unmarked.
        int contour = port.faces[face].FirstContour;
        contourMarks[contour] = 1;
        contours = contours + 1;
        do
        {
            if (contourMarks[contour] == 0)
            {
                contourMarks[contour] = 1;
                contours = contours + 1;
            }

            int firstEdge = port.cycles[contour].FirstEdge;
            int edge = firstEdge;
            // Walking a contour counts each begin vertex and each edge the first time it is seen;
            // an edge is marked by magnitude, so both directions share one mark. The walk ends
            // when it returns to the first edge.
            int vertex = TransformationUtilities.GetBeginVertex(edge, port);
            do
            {
                if (vertexMarks[vertex] == 0)
                {
                    vertexMarks[vertex] = 1;
                    vertices = vertices + 1;
                }

                int index = Math.Abs(edge);
                IndexTriplet typeBits = fep(port.edgeDatas[index].Type);
                if (typeBits.Second == 0)
                {
                    typeBits.Second = 1;
                    port.edgeDatas[index].Type = feo(typeBits);
                    edges = edges + 1;
                }

                edge = TransformationUtilities.GetNextEdge(edge, port);
                vertex = TransformationUtilities.GetBeginVertex(edge, port);
            } while (edge != firstEdge);

            contour = port.cycles[contour].NextContour;
        } while (contour > 0);
    }

    /// <summary> Splits every face that exceeds the size limits. </summary>
    private static bool ProcessAllFaces(Solid.Portion port, Solid.BooleanContext context, IntersectionState state)
    {
        int edge, face;
        EdgeMarks marks = default(EdgeMarks);
        IndexTriplet label = default(IndexTriplet);
        // Marks are sized from the portion's MaxNov and MaxNoc and cleared after each face, so
        // every face is measured alone, unlike the region totals in LabelConnectedFaces.
        int[] vertexMarks = new int[port.MaxNov];
        int[] contourMarks = new int[port.MaxNoc + 1];
        int contours = 0;
        int vertices = 0;
        int edges = 0;

        for (face = 1; face <= port.faceCount; face++)
        {
            // Third is reset to 0 on every face, leaving all faces unlabelled before the labelling
            // in ProcessNpStrPortions.
            label = fep(port.faces[face].FaceLabel);
            label.Third = 0;
            port.faces[face].FaceLabel = feo(label);

            VisitContour(port, contourMarks, vertexMarks, face, ref contours, ref edges, ref vertices);
            // Vertices and contours trigger a split when they reach their limit, edges only when
            // they exceed it. A split face is measured again by stepping face back, and the mark
            // arrays are regrown if the split raised MaxNov or MaxNoc.
            if (vertices >= MaxFaceEdges || edges > LargePortionLimit || contours >= MaxContourCount)
            {
                if (!ApplyFaceSplit(port, face, context, state))
                {
                    // The ewm mark of every edge type is cleared on this failure path, just as on
                    // the success path at the end.
                    for (edge = 1; edge <= port.edgeCount; edge++)
                    {
                        marks = feo(port.edgeDatas[edge].Type);
                        marks.ewm = 0;
                        port.edgeDatas[edge].Type = feo(marks);
                    }
                    return false;
                }

                // Process the same face again.
                face--;
                if (vertexMarks.Length < port.MaxNov)
                    vertexMarks = new int[port.MaxNov];
                if (contourMarks.Length < port.MaxNoc + 1)
                    contourMarks = new int[port.MaxNoc + 1];
            }

            // Counters and marks are reset after every face, including a face that is about to be
            // measured again.
            contours = 0;
            vertices = 0;
            edges = 0;
            Array.Clear(vertexMarks, 0, vertexMarks.Length);
            Array.Clear(contourMarks, 0, contourMarks.Length);
        }

        for (edge = 1; edge <= port.edgeCount; edge++)
        {
            marks = feo(port.edgeDatas[edge].Type);
            marks.ewm = 0;
            port.edgeDatas[edge].Type = feo(marks);
        }
        return true;
    }

    /// <summary>
    /// Cuts one face with a plane set up by AlignPlaneToLongestAxis. SplitFaceAlongPlane inserts
    /// the cut and RefreshFaces then updates the faces; if either step fails, the method returns
    /// false.
    /// </summary>
    public static bool ApplyFaceSplit(Solid.Portion port, int face, Solid.BooleanContext context, IntersectionState state)
    {
        List<IndexTriple> crossings = new List<IndexTriple>();
        PlaneEquation plane = new PlaneEquation();
        AlignPlaneToLongestAxis(port, face, plane);

        if (!SplitFaceAlongPlane(port, face, plane, crossings, context, state))
            return false;

        if (!RefreshFaces(port, face))
            return false;

        return true;
    }

    /// <summary>
    /// A buffer from ExpandArrayCapacity is required, and null fails. faceCount is recorded before
    /// feo so that, when feo adds faces, fev receives the count as it stood before them.
    /// </summary>
    private static bool RefreshFaces(Solid.Portion port, int face)
    {
        bool flag = false;
        ViewState[] buffer = ExpandArrayCapacity(null, 0);
        if (buffer == null)
            return false;

        int faceCount = port.faceCount;
        if (!feo(port, face, buffer, flag))
            return false;

        if (port.faceCount > faceCount)
            fev(port, faceCount);
        return true;
    }

    /// <summary>
    /// crossings is cleared on each call, and port.novTemp records MaxNov before feo collects the
    /// crossings. With no crossing the method returns true with nothing to cut. Otherwise an axis
    /// computed from the face plane and the cutting plane is passed, together with the points and
    /// crossings, to feo before ProcessSplitContour builds the cut edges.
    /// </summary>
    private static bool SplitFaceAlongPlane(Solid.Portion port, int face, PlaneEquation plane, List<IndexTriple> crossings, Solid.BooleanContext context, IntersectionState state)
    {
        crossings.Clear();
        port.novTemp = port.MaxNov;

        if (!feo(port, face, crossings, plane, state))
            return false;

        if (crossings.Count == 0)
            return true;

        int axis = feo((Point3D)port.planes[face], (Point3D)plane);
        feo(port.ifk, crossings, axis);

        if (!ProcessSplitContour(port, face, crossings, context))
            return false;

        return true;
    }

    /// <summary>
    /// Walks the crossings in list order and feeds each crossing's first value to a state update.
    /// Whenever the state becomes 1, the previous and the current crossing bound one segment of the
    /// cut; its ends become vertices joined by an edge that gets face on both sides.
    /// </summary>
    public static bool ProcessSplitContour(Solid.Portion port, int face, List<IndexTriple> crossings, Solid.BooleanContext context)
    {
        int index = 0;
        int edge;
        int startVertex, endVertex;
        int firstContour, secondContour;
        int crossingState = -1;
        int firstContourHint = 0;
        int secondContourHint = 0;
        int previousState = -1;
        int nextState = -1;
        bool stateFlag = false;
        Point3D start = new Point3D();
        Point3D end = new Point3D();

        // Crossing points are copied before any vertex is added, because the vertex insertions
        // below take port by ref.
        Point3D[] positions = new Point3D[crossings.Count];
        for (int g = 0; g < positions.Length; g++)
            positions[g] = port.ifk[crossings[g].second];

        // Crossing indices at or above this count refer to points not yet made into vertices;
        // these are inserted with feo(ref port, ...), where -1 means failure. Lower indices are
        // used directly.
        int originalVertexCount = port.vertexCount;

        while (index < crossings.Count)
        {
            feo(crossings[index].first, ref crossingState, ref previousState, ref nextState, ref stateFlag);
            index++;

            if (crossingState != 1)
                continue;

            if (crossings[index - 1].second >= originalVertexCount)
            {
                start = positions[index - 1];
                if ((startVertex = feo(ref port, start)) == -1)
                    return false;
            }
            else
                startVertex = crossings[index - 1].second;

            // A crossing whose first value is 1 also needs the feo call with its third value and
            // the vertex to return non-zero.
            if (crossings[index - 1].first == 1)
            {
                if (feo(port, crossings[index - 1].third, startVertex, context) == 0)
                    return false;
            }

            if (crossings[index].second >= originalVertexCount)
            {
                end = positions[index];
                if ((endVertex = feo(ref port, end)) == -1)
                    return false;
            }
            else
                endVertex = crossings[index].second;

            if (crossings[index].first == 1)
            {
                if (feo(port, crossings[index].third, endVertex, context) == 0)
                    return false;
            }

            // fep returns the edge joining the two vertices, with 0 meaning failure; only a
            // non-negative result is wired into the face.
            if ((edge = fep(port, startVertex, endVertex, context.ill)) == 0)
                return false;

            if (edge >= 0)
            {
                // With face on both sides, the contours holding the edge in each direction are
                // found and its siblings linked in each; AttachEdgeToContour runs only when both
                // contours are found.
                port.edgeDatas[edge].PreviousFace = face;
                port.edgeDatas[edge].NextFace = face;
                firstContour = FindContourForEdge(port, face, edge, ref firstContourHint);
                secondContour = FindContourForEdge(port, face, -edge, ref secondContourHint);
                LinkEdgeSiblings(port, edge, firstContourHint);
                LinkEdgeSiblings(port, -edge, secondContourHint);
                if (firstContour != 0 && secondContour != 0 && !AttachEdgeToContour(port, face, firstContour, secondContour, edge))
                    return false;
            }
        }
        return true;
    }
}
