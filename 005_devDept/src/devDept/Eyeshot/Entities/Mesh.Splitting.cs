/*
 * Splits a triangle mesh into separate meshes, either into its disconnected regions or into pieces
 * on each side of a cutting plane, and makes triangle winding consistent across shared edges.
 * SplitBy clones the mesh, lets SubdivideBy split the edges that cross the plane, sorts triangles
 * by the side their centroid falls on, and can pass each side through SplitDisjoint. SplitDisjoint
 * and FixNormals walk triangle adjacency built by Utility.GetEdgesWithoutDuplicates, and each
 * piece gets compact vertex and texture indices from BuildMeshFromTriangles. The DisjointHelper
 * region traces chains of boundary vertices through a list of EdgeRecord items sorted by SortKey,
 * and marks records and triangles as consumed while it walks.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.Drawing;
using devDept.Geometry;

namespace devDept.Eyeshot.Entities
{
    /// <summary>
    /// Represents a mesh assembled with triangles. 
    /// </summary>
    public partial class Mesh : devDept.Eyeshot.Entities.Entity, devDept.Eyeshot.Entities.IFace, devDept.Eyeshot.Entities.IFaceSelectable, devDept.Eyeshot.Entities.IFaceHost
    {
#region DisjointHelper

        /// <summary>
        /// Traces a chain of boundary vertices starting from the given edge record.
        /// </summary>
        /// <param name="i">Index of the starting edge record.</param>
        /// <param name="v">Index of the starting triangle.</param>
        /// <param name="triangles">The sorted edge records.</param>
        /// <param name="isAnalyzed">Flags of the triangles already visited.</param>
        /// <param name="comparer">The comparer used to search the edge records.</param>
        /// <param name="posperm">The comparer used to search the edge records by their first vertex.</param>
        /// <param name="meshTriangles">The triangles of the mesh.</param>
        /// <param name="meshVertices">The list of all the vertices of the currently splitted mesh</param>
        /// <returns>The chain of vertices, or null if no chain was found.</returns>
        static LinkedList<BoundaryVertex> TraceEdgeLoop(int i, int v, List<EdgeRecord> triangles, bool[] isAnalyzed, IComparer<EdgeRecord> comparer, ChainContext posperm, IList<IndexTriangle> meshTriangles, IList<Point3D> meshVertices)
        {
            // A negative triangle index means there is no triangle to start from, so there is no
            // chain.
            if (v < 0) return null;

            EdgeRecord pres = triangles[i];
            LinkedList<BoundaryVertex> vertices = new LinkedList<BoundaryVertex>();
            // The starting point is added before the visited check. When the triangle was already
            // analyzed, this one-entry list is simply dropped.
            vertices.AddLast(new BoundaryVertex(GetVertexPoint(pres, meshVertices), pres.Edge));

            if (isAnalyzed[v] == true)
                return null;

            while (true)
            {
                if (v < 0) break;

                // The triangle is marked here, before any search, so the recursive calls below and
                // later passes won't walk it again.
                isAnalyzed[v] = true;

                if (pres.IsSingle() == true)
                {
                    // A single record that is already flagged as boundary was consumed by an
                    // earlier trace, and this ends the chain.
                    if (triangles[i].IsBoundary == true) break;

                    // For a single record the chain continues at its other vertex, read from the
                    // mesh vertices and not through GetVertexPoint.
                    AppendBoundaryVertexIfNew(vertices, new BoundaryVertex(((Point2D)meshVertices[pres.OtherKey()]).Clone() as Point3D, pres.Edge));
                    triangles[i].IsBoundary = true;

                    LinkedList<BoundaryVertex> tmp;
                    // Both triangles that own the edge are marked analyzed and passed to
                    // AddTriangleEdgeEvents. Either side may be missing, and a negative index
                    // skips it.
                    if (pres.Edge.Mum >= 0)
                    {
                        isAnalyzed[pres.Edge.Mum] = true;
                        AddTriangleEdgeEvents(pres.Edge.Mum, triangles, comparer, meshTriangles);
                    }
                    if (pres.Edge.Dad >= 0)
                    {
                        isAnalyzed[pres.Edge.Dad] = true;
                        AddTriangleEdgeEvents(pres.Edge.Dad, triangles, comparer, meshTriangles);
                    }

                    // The next step is a record whose SortKey is this record's other key. A return
                    // of -1 means there is nowhere to go, and the chain ends.
                    i = FindAdjacentEdge(triangles, pres, posperm);
                    if (i < 0) break;

                    pres = triangles[i];
                    // A non-single neighbour turns the walk back into the triangle-crossing mode.
                    // This is done by recursion, first from its Mum triangle and then from its Dad
                    // triangle if Mum gives nothing. The sub-chain is appended and the method
                    // returns at once.
                    if (pres.IsSingle() == false)
                    {
                        AppendBoundaryVertexIfNew(vertices, new BoundaryVertex(GetVertexPoint(pres, meshVertices), pres.Edge));
                        triangles[i].IsBoundary = true;

                        tmp = null;
                        tmp = TraceEdgeLoop(i, pres.Edge.Mum, triangles, isAnalyzed, comparer, posperm, meshTriangles, meshVertices);
                        if (tmp == null)
                            tmp = TraceEdgeLoop(i, pres.Edge.Dad, triangles, isAnalyzed, comparer, posperm, meshTriangles, meshVertices);

                        if (tmp != null)
                            for (LinkedListNode<BoundaryVertex> m = tmp.First; m != null; m = m.Next)
                                AppendBoundaryVertexIfNew(vertices, m.Value);

                        return vertices;
                    }
                    else
                    {
                        // A single neighbour keeps the loop going from its Mum triangle.
                        v = pres.Edge.Mum;
                    }
                }
                else
                {
                    // FindTwinEdge picks another edge record of triangle v to step across. If none
                    // is found, the chain ends.
                    i = FindTwinEdge(pres, v, triangles, comparer, meshTriangles, meshVertices);
                    if (i < 0) break;
                    pres = triangles[i];
                    // IsBoundary is read before it is set, so a record already walked can be told
                    // apart from one marked in this step.
                    bool wasVisited = pres.IsBoundary;

                    if (pres.IsSingle() == false)
                        pres.IsBoundary = true;

                    // The walk moves to the triangle on the other side of the chosen edge. This
                    // gives -1 when the edge has only one triangle.
                    if (pres.Edge.Mum == v)
                        v = pres.Edge.Dad;
                    else
                        v = pres.Edge.Mum;

                    AppendBoundaryVertexIfNew(vertices, new BoundaryVertex(GetVertexPoint(pres, meshVertices), pres.Edge));

                    // Reaching a record that was already marked closes the loop. Its vertex has
                    // just been appended, so the chain ends on the vertex it met.
                    if (wasVisited == true)
                        break;

                    if (pres.IsSingle() == false)
                    {
                        // At a record whose point comes from a single mesh vertex, a dead end (no
                        // triangle, or one already analyzed) is not final yet.
                        // FindUnvisitedNeighbor may move i, pres and v to another record around
                        // that vertex, and the chain ends only if that also fails.
                        if ((pres.Owner == IntersectionKind.FirstDifferent || pres.Owner == IntersectionKind.SecondDifferent) &&
                            (v == -1 || isAnalyzed[v] == true) &&
                            FindUnvisitedNeighbor(triangles, ref i, ref pres, ref v, isAnalyzed, posperm, meshVertices) == false)
                            break;

                        // Past the fallback, reaching no triangle or an analyzed one ends the
                        // walk.
                        if (v == -1 || isAnalyzed[v] == true)
                            break;
                    }
                }
            } // while

            // A list that holds only the starting vertex means nothing was traced.
            if (vertices.Count == 1)
                return null;

            // When both ends of the chain compare equal, the last entry is replaced by its Clone()
            // result, so the two ends are separate entries.
            if (vertices.First.Value == vertices.Last.Value)
                vertices.Last.Value = vertices.Last.Value.Clone() as BoundaryVertex;

            return vertices;
        }

        private static Point3D GetVertexPoint(EdgeRecord vertex, IList<Point3D> pv)
        {
            // Owner decides where the point comes from. BothDifferent uses the stored Position.
            // FirstDifferent and Same copy the mesh vertex at SortKey, and SecondDifferent copies
            // the one at OtherKey().
            switch (vertex.Owner)
            {
                case IntersectionKind.BothDifferent:
                    return vertex.Position;
                case IntersectionKind.FirstDifferent:
                    return ((Point2D)pv[vertex.SortKey]).Clone() as Point3D;
                case IntersectionKind.SecondDifferent:
                    return ((Point2D)pv[vertex.OtherKey()]).Clone() as Point3D;
                case IntersectionKind.Same:
                    return ((Point2D)pv[vertex.SortKey]).Clone() as Point3D;
                default:
                    // Any other IntersectionKind value throws.
                    throw new EyeshotException("troll");
            }
        }

        /// <summary>
        /// Looks for an edge record sharing the vertex with a triangle that has not been visited yet.
        /// </summary>
        static bool FindUnvisitedNeighbor(List<EdgeRecord> triangles, ref int v, ref EdgeRecord i, ref int v1, bool[] isAnalyzed, ChainContext posperm, IList<Point3D> pv)
        {
            int ind;
            EdgeRecord candidate;
            int neighbor;

            // The parameter names are swapped relative to their use: v is a record index, i is the
            // record and v1 is a triangle index. With FirstDifferent, the current index already
            // lies in the SortKey range being scanned.
            if (i.Owner == IntersectionKind.FirstDifferent)
                ind = i.SortKey;
            else
            {
                // Otherwise the vertex is the record's other key, and a binary search by SortKey
                // has to find some record in that vertex's range first. If none exists, the method
                // reports failure and leaves the refs unchanged.
                ind = i.OtherKey();

                EdgeRecord search = new EdgeRecord();
                search.SortKey = ind;
                v = triangles.BinarySearch(search, posperm);
                if (v < 0)
                    return false;

                i = triangles[v];
            }

            int start, end;
            // Every record from start up to end shares the vertex ind. The first one that has an
            // unanalyzed Mum triangle, or else an unanalyzed non-negative Dad, becomes the new
            // current record, index and triangle.
            GetEdgeRange(triangles, ind, v, out start, out end);

            for (int j = start; j < end; j++)
            {
                candidate = triangles[j];

                neighbor = candidate.Edge.Mum;
                if (isAnalyzed[neighbor] == false)
                {
                    i = candidate;
                    v = j;
                    v1 = neighbor;
                    return true;
                }

                // Dad is checked for a negative value and Mum is not, so Mum is expected to always
                // be a valid triangle index.
                neighbor = candidate.Edge.Dad;
                if (neighbor >= 0 && isAnalyzed[neighbor] == false)
                {
                    i = candidate;
                    v = j;
                    v1 = neighbor;
                    return true;
                }
            }

            return false;
        }

        /// <summary>
        /// Finds the next unvisited edge record starting at the second vertex of the given one.
        /// </summary>
        /// <param name="triangles">The sorted edge records.</param>
        /// <param name="search">The current edge record.</param>
        /// <param name="posperm">The comparer used to search the edge records by their first vertex.</param>
        /// <returns>The index of the edge record found, or -1.</returns>
        static int FindAdjacentEdge(List<EdgeRecord> triangles, EdgeRecord search, ChainContext posperm)
        {
            int ind, d;
            EdgeRecord s = new EdgeRecord();
            // The probe record carries only a SortKey. The posperm comparer finds some record
            // starting at the current record's other vertex, and GetEdgeRange then widens that hit
            // to the whole group.
            s.SortKey = search.OtherKey();

            int foundIndex = triangles.BinarySearch(s, posperm);
            if (foundIndex < 0) return -1;

            GetEdgeRange(triangles, s.SortKey, foundIndex, out ind, out d);

            // Unconsumed single records are chosen before other unconsumed records that start at
            // the same vertex. Example: for a group [non-single, single], index 1 is returned even
            // though index 0 is free.
            for (int j = ind; j < d; j++)
                if (triangles[j].IsBoundary == false && triangles[j].IsSingle() == true)
                    return j;

            // If no single record is free, the first free record of any kind is returned. -1 means
            // every record in the group was consumed.
            for (int j = ind; j < d; j++)
                if (triangles[j].IsBoundary == false)
                    return j;

            return -1;
        }

        /// <summary>
        /// Finds the range of edge records having the same first vertex index.
        /// </summary>
        /// <param name="triangles">The sorted edge records.</param>
        /// <param name="val">The first vertex index.</param>
        /// <param name="foundIndex">An index inside the range.</param>
        /// <param name="outmin">The first index of the range.</param>
        /// <param name="outmax">The index after the last one of the range.</param>
        static void GetEdgeRange(List<EdgeRecord> triangles, int val, int foundIndex, out int outmin, out int outmax)
        {
            // The list must be sorted by SortKey. The scan moves down and then up from foundIndex,
            // so its cost grows with the size of the group. Example: keys [2,3,3,3,5], val 3,
            // foundIndex 2 give outmin 1 and outmax 4.
            int minIndex = foundIndex;

            for (; minIndex >= 0; minIndex--)
                if (triangles[minIndex].SortKey != val)
                    break;

            // minIndex stopped on the first smaller key, or at -1, so the range starts one above
            // it. If triangles[foundIndex] doesn't have key val, the result is the empty range
            // foundIndex+1 to foundIndex.
            outmin = minIndex + 1;
            minIndex = foundIndex;

            for (; minIndex < triangles.Count; minIndex++)
                if (triangles[minIndex].SortKey != val)
                    break;

            outmax = minIndex;
        }

        /// <summary>
        /// Appends a vertex to the list if it differs from the last one.
        /// </summary>
        /// <param name="vertices">The output continuous vertex list</param>
        /// <param name="singleVertex">An inserted vertex</param>
        static void AppendBoundaryVertexIfNew(LinkedList<BoundaryVertex> vertices, BoundaryVertex singleVertex)
        {
            // The list must not be empty: LinkedList.Last is null on an empty list. Only
            // consecutive repeats are dropped, so a vertex seen earlier in the chain can still be
            // added again.
            if (vertices.Last.Value.Vertex != singleVertex.Vertex)
                vertices.AddLast(singleVertex);
        }

        /// <summary>
        /// Appends a point to the list if it differs from the last one.
        /// </summary>
        /// <param name="vertices">The output continuous point list</param>
        /// <param name="singleVertex">An inserted point</param>
        static void AppendPointIfNew(LinkedList<Point3D> vertices, Point3D singleVertex)
        {
            // Same rule as AppendBoundaryVertexIfNew, applied to bare points. The list must not be
            // empty.
            if (vertices.Last.Value != singleVertex)
                vertices.AddLast(singleVertex);
        }

        private static int FindTwinEdge(EdgeRecord edge, int triangle, List<EdgeRecord> triangles, IComparer<EdgeRecord> comparer, IList<IndexTriangle> meshTriangles, IList<Point3D> meshVertices)
        {
            // The three vertex indices of triangle are taken in sorted order, which is used to
            // build the keys of its other two edges. Example: triangle [4,7,9] with edge (4,7)
            // gives first (4,9) and second (7,9).
            List<int> sorted = SortedVertexIndices(meshTriangles[triangle]);

            EdgeRecord first = new EdgeRecord(), second = new EdgeRecord();

            if (edge.SortKey == sorted[0])
            {
                first.SortKey = edge.SortKey;
                if (sorted[1] != edge.OtherKey())
                    first.OtherKey(sorted[1]);
                else
                    first.OtherKey(sorted[2]);

                second.SortKey = sorted[1];
                second.OtherKey(sorted[2]);
            }
            else
            {
                // The edge doesn't start at the smallest vertex, so both other edges start there.
                // Example: triangle [4,7,9] with edge (7,9) gives first (4,7) and second (4,9).
                first.SortKey = sorted[0];
                first.OtherKey(edge.SortKey);

                second.SortKey = sorted[0];
                second.OtherKey(edge.OtherKey());
            }

            // A first edge that is already boundary counts as not found, and the search falls back
            // to second. That result is returned as it is, and it may be negative.
            int index = triangles.BinarySearch(first, comparer), tmp;
            if (index >= 0 && triangles[index].IsBoundary == true)
                index = -1;

            if (index < 0)
            {
                index = triangles.BinarySearch(second, comparer);
            }
            else
            {
                // When first is usable, second is also looked up. A free second record is marked
                // boundary even when first is returned.
                tmp = triangles.BinarySearch(second, comparer);

                if (tmp >= 0 && triangles[tmp].IsBoundary == false)
                {
                    triangles[tmp].IsBoundary = true;
                    // second is returned only when the current edge and the first record give the
                    // same point. Otherwise the first record's index is returned.
                    if (ArePointsEqual(GetVertexPoint(edge, meshVertices), GetVertexPoint(triangles[index], meshVertices)))
                        return tmp;
                }
            }

            return index;
        }

        private static bool ArePointsEqual(Point3D p1, Point3D p2)
        {
            // Two points are equal when their distance is below an absolute 1e-12, whatever the
            // size of the model.
            return Vector3D.Subtract(p1, p2).Length < 1E-12;
        }

        private void FindEdgeIndices(IndexTriangle tri, List<EdgeRecord> triangles, EdgeKeyComparer comparer, EdgeRecord search, EdgeRecord search1, List<int> sortedVertices, out int first, out int second)
        {
            // The caller's list and probe records are reused. They are overwritten here, so their
            // earlier contents are lost.
            sortedVertices.Clear();

            sortedVertices.Add(tri.V1);
            sortedVertices.Add(tri.V2);
            sortedVertices.Add(tri.V3);

            sortedVertices.Sort();

            int v1 = sortedVertices[0];
            int v2 = sortedVertices[1];
            int v3 = sortedVertices[2];

            // The three vertices are sorted ascending with List.Sort. Example: triangle (8,3,5)
            // tries (3,5) first, then (3,8), then (5,8).
            search.SortKey = v1;
            search.OtherKey(v2);
            first = triangles.BinarySearch(search, comparer);
            second = -1;

            if (first >= 0)
            {
                search1.SortKey = v1;
                search1.OtherKey(v3);
                second = triangles.BinarySearch(search1, comparer);

                // When the edge (v1,v3) is missing, the edge (v2,v3) is tried as second.
                if (second < 0)
                {
                    search1.SortKey = v2;
                    search1.OtherKey(v3);
                    second = triangles.BinarySearch(search1, comparer);
                }
            }
            else
            {
                // When (v1,v2) is missing, first falls back to (v1,v3) and second is (v2,v3). If
                // this also fails, first keeps the negative BinarySearch result and second stays
                // -1.
                search.SortKey = v1;
                search.OtherKey(v3);
                first = triangles.BinarySearch(search, comparer);

                if (first >= 0)
                {
                    search1.SortKey = v2;
                    search1.OtherKey(v3);
                    second = triangles.BinarySearch(search1, comparer);
                }
            }
        }

        #endregion

        #region SplitDisjoint        

        /// <summary>
        /// Splits disjoint mesh regions into multiple meshes.
        /// </summary>
        /// <returns>The resulting meshes.</returns>
        public Mesh[] SplitDisjoint()
        {
            List<IndexTriangle> _tempMeshTriangles;
            IndexTriangle tri;
            List<Mesh> meshes = new List<Mesh>();

            LinkedList<SharedEdge>[] arr_adj;
            // arr_adj has one list of SharedEdge per vertex. Each entry names the triangles that
            // own the edge through Mum and Dad, and this is the only adjacency used by the flood
            // fill.
            devDept.Geometry.Utility.GetEdgesWithoutDuplicates(this._triangles, this.Vertices.Length, out arr_adj);

            bool[] visited;
            // One flag per triangle. A triangle is flagged when it joins a piece, so it can't join
            // a second piece.
            visited = new bool[this.Triangles.Length];

            int current = 0;                     // Beginning of the last chunk 

            do
            {
                _tempMeshTriangles = new List<IndexTriangle>(this.Triangles.Length);
                List<IndexTriangle> list = new List<IndexTriangle>(this.Triangles.Length);

                // The mesh needs at least one triangle, because visited[0] is read on the first
                // pass before any check.
                if (visited[current] == false)
                {
                    IndexTriangle t = this.Triangles[current];
                    list.Add(t);
                    visited[current] = true;

                    // list is used as a work queue. Each pass handles list[0], moves it into the
                    // piece, queues its unvisited neighbours, removes it, and sets i to -1 so that
                    // the next iteration starts again at index 0.
                    for (int i = 0; i < list.Count; i++)
                    {
                        tri = list[i];

                        LinkedList<SharedEdge> v1m = arr_adj[tri.V1];
                        LinkedList<SharedEdge> v2m = arr_adj[tri.V2];
                        LinkedList<SharedEdge> v3m = arr_adj[tri.V3];

                        _tempMeshTriangles.Add(tri);
                        // The neighbour set holds no duplicates, so a triangle reached through
                        // several of its vertices is queued and flagged only once.
                        foreach (int index in CollectUnvisitedNeighbors(new LinkedList<SharedEdge>[] { v1m, v2m, v3m }, visited))
                        {
                            list.Add(this.Triangles[index]);
                            visited[index] = true;
                        }

						list.RemoveAt(i);
						i=-1;
                    }
                }

                // The triangles collected for this piece become a new mesh with compact vertex
                // indices. The piece then takes this mesh's attributes through CopyAttributes.
                Mesh piece = BuildMeshFromTriangles(_tempMeshTriangles);
                piece.CopyAttributes(this);
                meshes.Add(piece);
                _tempMeshTriangles.Clear();

                // Found another piece of unvisited triangles
                for (int k = 0; k < visited.Length; k++)
                {
                    // The next piece starts at the lowest unvisited triangle. If every flag is
                    // set, current is set to Triangles.Length and the do-while ends.
                    if (visited[k] == false)
                    {
                        current = k;
                        break;
                    }

                    if (k == visited.Length - 1)
                    {
                        current = this.Triangles.Length;
                        break;
                    }
                }

            } while (current < this.Triangles.Length);

            return meshes.ToArray();
        }

        IEnumerable CollectUnvisitedNeighbors(LinkedList<SharedEdge>[] lgl, bool[] visitedTriangles)
        {
            // The HashSet removes duplicates across the three vertex lists. It is returned as a
            // non-generic IEnumerable, and the caller's foreach casts each item to int.
            HashSet<int> neighbors = new HashSet<int>();

            foreach (LinkedList<SharedEdge> locList in lgl)
            {
                for (LinkedListNode<SharedEdge> iterator = locList.First; iterator != null; iterator = iterator.Next)
                {
                    if (visitedTriangles[iterator.Value.Mum] == false)
                        neighbors.Add(iterator.Value.Mum);

                    // Mum is always read. Dad is read only when it is above zero.
                    if (iterator.Value.Dad > 0 && visitedTriangles[iterator.Value.Dad] == false)
                        neighbors.Add(iterator.Value.Dad);
                }
            }

            return neighbors;
        }

        #endregion

        #region FixNormals

        /// <summary>
        /// Fix the normals of a mesh. This method assumes that the mesh is continuous. If this is not true you must split
        /// the mesh before calling this method.
        /// </summary>
        /// <returns>The number of modified normals.</returns>
        public int FixNormals()
        {
            IndexTriangle tri;
            LinkedListNode<devDept.Geometry.SharedEdge>[] adjs;
            LinkedList<SharedEdge>[] sharedEdges;
            int r;
            int v1, v2; // first and second vertices of the current triangle
            bool[] vis;
            int modifiedNormals = 0;
            Stack<int> stac;

            // sharedEdges[v] lists the edges stored under their lower vertex v. FindSharedEdgeNode
            // depends on this layout.
            Utility.GetEdgesWithoutDuplicates(this._triangles, this.PointArray.Length, out sharedEdges);

            vis = new bool[_triangles.Length];

            stac = new Stack<int>();
            // The walk is a depth-first search from triangle 0. Only triangles connected to it are
            // checked, which is why a disjoint mesh has to be split first. An empty triangle array
            // fails at _triangles[0].
            stac.Push(0);

            do
            {
                r = stac.Pop();
                tri = _triangles[r];
                // The popped triangle is already final. Its neighbours are compared against its
                // own order of vertices.
                vis[r] = true;

                // adjacent triangles
                adjs = new LinkedListNode<devDept.Geometry.SharedEdge>[3];
                // Each of the three edges is looked up in the winding order of the triangle:
                // (V1,V2), (V2,V3), (V3,V1). The direction v1 to v2 set below follows the same
                // order.
                adjs[0] = FindSharedEdgeNode(sharedEdges, tri.V1, tri.V2);
                adjs[1] = FindSharedEdgeNode(sharedEdges, tri.V2, tri.V3);
                adjs[2] = FindSharedEdgeNode(sharedEdges, tri.V3, tri.V1);

                for (int i = 0; i < 3; i++)
                {
                    if (adjs[i] != null)
                    {
                        v1 = 0;
                        v2 = 0;

                        // for triangle normal concordance
                        if (i == 0)
                        {
                            v1 = tri.V1;
                            v2 = tri.V2;
                        }
                        if (i == 1)
                        {
                            v1 = tri.V2;
                            v2 = tri.V3;
                        }
                        if (i == 2)
                        {
                            v1 = tri.V3;
                            v2 = tri.V1;
                        }

                        int fixedV1, fixedV2;

                        // The current triangle is itself Mum or Dad of the shared edge, but it is
                        // already visited, so only the other triangle is checked.
                        if (vis[adjs[i].Value.Mum] == false)
                        {
                            IndexTriangle fix = _triangles[adjs[i].Value.Mum];
                            GetOtherVertices(v1, v2, fix, out fixedV1, out fixedV2);

                            // GetOtherVertices returns the neighbour's two vertices on this edge
                            // in the neighbour's own winding. The same direction as v1 to v2 means
                            // the two faces disagree, and swapping V2 and V3 reverses the
                            // neighbour in place. Example: edge (5,9) and neighbour (5,9,2) become
                            // (5,2,9). A neighbour (9,5,2) is left as it is.
                            if (v1 == fixedV1 && v2 == fixedV2)
                            {
                                int swap = fix.V3;
                                fix.V3 = fix.V2;
                                fix.V2 = swap;

                                modifiedNormals++;
                            }

                            // The neighbour is marked when it is pushed, not when it is popped.
                            // This way it is compared and flipped at most once, against the first
                            // triangle that reaches it.
                            vis[adjs[i].Value.Mum] = true;
                            stac.Push(adjs[i].Value.Mum);
                        }

                        // Dad is checked only when it is above zero.
                        if (adjs[i].Value.Dad > 0 && vis[adjs[i].Value.Dad] == false)
                        {
                            IndexTriangle fix = _triangles[adjs[i].Value.Dad];
                            GetOtherVertices(v1, v2, fix, out fixedV1, out fixedV2);

                            if (v1 == fixedV1 && v2 == fixedV2)
                            {
                                int swap = fix.V3;
                                fix.V3 = fix.V2;
                                fix.V2 = swap;

                                modifiedNormals++;
                            }

                            vis[adjs[i].Value.Dad] = true;
                            stac.Push(adjs[i].Value.Dad);
                        }
                    }
                }


            } while (stac.Count > 0);

            // The stored normals are cleared after flipping, and RegenAndCompile is requested.
            this._normals = null;
            this.RegenMode = regenType.RegenAndCompile;

            return modifiedNormals;
        }

        static void GetOtherVertices(int v1, int v2, IndexTriangle t, out int fv1, out int fv2)
        {
            // Finds which two of t's vertices lie on the edge (v1,v2) and returns them in t's
            // cyclic order. Example: edge (5,9) and t=(9,5,2) give (9,5), while t=(2,5,9) gives
            // (5,9) through the last branch.
            if (v1 == t.V1 || v2 == t.V1)
            {
                // && binds tighter than ||, so the check t.V1 != t.V2 applies only to the v2 ==
                // t.V2 test.
                if (v1 == t.V2 || v2 == t.V2 && t.V1 != t.V2)
                {
                    fv1 = t.V1;
                    fv2 = t.V2;
                }
                else
                {
                    fv1 = t.V3;
                    fv2 = t.V1;
                }
            }
            else
            {
                // If V1 isn't on the edge, the edge must be V2 to V3.
                fv1 = t.V2;
                fv2 = t.V3;
            }
        }

        /// <summary>
        /// Gets the shared edge of v1+v2 between triangles.
        /// </summary>
        static LinkedListNode<devDept.Geometry.SharedEdge> FindSharedEdgeNode(LinkedList<SharedEdge>[] sharedEdges, int v1, int v2)
        {
            // The pair is put in ascending order, because an edge is listed under its lower
            // vertex.
            if (v1 > v2)
            {
                int tmp = v1;
                v1 = v2;
                v2 = tmp;
            }

            if (sharedEdges[v1].Count > 0)
            {
                LinkedListNode<SharedEdge> listIterator = sharedEdges[v1].First;

                // The walk assumes the edge exists whenever the list isn't empty. If there is no
                // match, the iterator becomes null and reading .Value throws a
                // NullReferenceException.
                while (listIterator.Value.V2 != v2)
                    listIterator = listIterator.Next;

                return listIterator;
            }

            // null is returned only when the lower vertex has no edges at all.
            return null;
        }
        #endregion        

        #region Mesh from a subset of triangles

        /// <summary>
        /// Returns a new Mesh built from a list of triangles of this mesh, with only the vertices (and texture coordinates) they use.
        /// </summary>
        /// <param name="triangles">The list of triangles to convert.</param>
        /// <returns>The new mesh.</returns>
        Mesh BuildMeshFromTriangles(List<IndexTriangle> triangles)
        {
            int texCount, vertexCount = 0;
            int[] vertexMap;
            int vertexTotal = Vertices.Length;            

            List<IndexTriangle> newTriangles 	= new List<IndexTriangle>(Triangles.Length / 2);
            List<Point3D> newVertices = new List<Point3D>(vertexTotal / 2);
            vertexMap = new int[vertexTotal];
            // vertexMap sends an old vertex index to its new index, with -1 meaning not used yet.
            // New indices are given in the order of first use. Example: triangles (10,4,7) and
            // (4,7,12) become vertices 10,4,7,12 renumbered 0 to 3, and the triangles become
            // (0,1,2) and (1,2,3).
            for (int j = 0; j < vertexMap.Length; j++) vertexMap[j] = -1;
            // Texture indices are remapped only for the RichPlain or RichSmooth nature with
            // TextureCoords set. In every other case the triangles are added through AddTriangle
            // with no texture indices.
            bool hasTextures = ((_meshNature == natureType.RichPlain || _meshNature == natureType.RichSmooth)) && TextureCoords != null;
            texCount = 0;
            List<PointF> texCoords = new List<PointF>();				

            int[] texMap = new int[0];
            if (hasTextures == true)
            {
                int texLength = TextureCoords.Length;
                texCoords = new List<PointF>(texLength / 2);
                texMap = new int[texLength];
                for (int j = 0; j < texMap.Length; j++)
                    texMap[j] = -1;
            }

            // Each vertex is cloned the first time it is used, so the new mesh doesn't share
            // Point3D objects with this mesh.
            foreach (IndexTriangle tr in triangles)
            {
                int idx1, idx2, idx3;
                int texind1 = 0, texind2 = 0, texind3 = 0;

                if (vertexMap[tr.V1] == -1)
                {
                    vertexMap[tr.V1] = vertexCount;
                    idx1 = vertexCount;
                    newVertices.Add(Vertices[tr.V1].Clone() as Point3D);
                    vertexCount += 1;
                }
                else
                    idx1 = vertexMap[tr.V1];
              
                if (vertexMap[tr.V2] == -1)
                {
                    vertexMap[tr.V2] = vertexCount;
                    idx2 = vertexCount;
                    newVertices.Add(Vertices[tr.V2].Clone() as Point3D);
                    vertexCount += 1;
                }
                else
                    idx2 = vertexMap[tr.V2];
                
                if (vertexMap[tr.V3] == -1) 
                {
                    vertexMap[tr.V3] = vertexCount;
                    idx3 = vertexCount;
                    newVertices.Add(Vertices[tr.V3].Clone() as Point3D);
                    vertexCount += 1;
                }
                else
                    idx3 = vertexMap[tr.V3];

                if (hasTextures == true)
                {
                    // Texture indices are compacted like the vertices, through texMap. Each
                    // triangle must be a RichTriangle or a RichSmoothTriangle matching the nature,
                    // because the casts below throw otherwise.
                    switch (_meshNature)
                    {
                        case natureType.RichPlain:
                            RichTriangle richTri = (RichTriangle)tr;

                            if (texMap[richTri.T1] == -1)
                            {
                                texMap[richTri.T1] = texCount;
                                texind1 = texCount;
                                texCoords.Add(TextureCoords[richTri.T1]);
                                texCount++;
                            }
                            else
                                texind1 = texMap[richTri.T1];

                            if (texMap[richTri.T2] == -1)
                            {
                                texMap[richTri.T2] = texCount;
                                texind2 = texCount;
                                texCoords.Add(TextureCoords[richTri.T2]);
                                texCount++;
                            }
                            else
                                texind2 = texMap[richTri.T2];

                            if (texMap[richTri.T3] == -1)
                            {
                                texMap[richTri.T3] = texCount;
                                texind3 = texCount;
                                texCoords.Add(TextureCoords[richTri.T3]);
                                texCount++;
                            }
                            else
                                texind3 = texMap[richTri.T3];

                            break;
                        case natureType.RichSmooth:
                            RichSmoothTriangle richSmoothTri = (RichSmoothTriangle)tr;

                            if (texMap[richSmoothTri.T1] == -1)
                            {
                                texMap[richSmoothTri.T1] = texCount;
                                texind1 = texCount;
                                texCoords.Add(TextureCoords[richSmoothTri.T1]);
                                texCount++;
                            }
                            else
                                texind1 = texMap[richSmoothTri.T1];

                            if (texMap[richSmoothTri.T2] == -1)
                            {
                                texMap[richSmoothTri.T2] = texCount;
                                texind2 = texCount;
                                texCoords.Add(TextureCoords[richSmoothTri.T2]);
                                texCount++;
                            }
                            else
                                texind2 = texMap[richSmoothTri.T2];

                            if (texMap[richSmoothTri.T3] == -1)
                            {
                                texMap[richSmoothTri.T3] = texCount;
                                texind3 = texCount;
                                texCoords.Add(TextureCoords[richSmoothTri.T3]);
                                texCount++;
                            }
                            else
                                texind3 = texMap[richSmoothTri.T3];

                            break;
                    }

                    // The three remapped vertex indices and the three remapped texture indices go
                    // to AddTriangleOfNature, together with three trailing zeros.
                    AddTriangleOfNature(this, idx1, idx2, idx3, newTriangles, texind1, texind2, texind3, 0, 0, 0);
                }
                else
                {
                    AddTriangle(this, idx1, idx2, idx3, newTriangles);
                }
            }
        

            // The new mesh gets only vertices and triangles, plus the compacted texture
            // coordinates below. Attributes are copied by the callers.
            Mesh back = new Mesh(newVertices.ToArray(), newTriangles);

            if (hasTextures == true)
                back.TextureCoords = texCoords.ToArray();

            return back;
        }
        #endregion
        #region SplitBy

        /// <summary>
        /// Cuts a Mesh entity along the user defined plane and retrieves the resulting piece that is above the plane.
        /// </summary>
        /// <param name="plane">The input cutting plane.</param>
        /// <param name="splits">The output Mesh after the cut.</param>
        /// <returns>
        /// Returns booleanFailureType.NotIntersecting if input Mesh and plane do not intersect,
        /// booleanFailureType.Success otherwise.
        /// </returns>
        public booleanFailureType SplitBy(Plane plane, out Mesh[] splits)
        {
            // Same as the three-argument overload with splitDisjoint true, so each side is also
            // split into its connected regions.
            return SplitBy(plane, true, out splits);
        }

        /// <summary>
        /// Cuts a Mesh entity along the user defined plane
        /// </summary>
        /// <param name="plane">The input cutting plane</param>
        /// <param name="splitDisjoint">Boolean to determine whether to split disjoint mesh regions into multiple meshes; default value is true.</param>
        /// <param name="splits">The output Mesh after the cut.</param>
        /// <returns>Returns booleanFailureType.NotIntersecting if input Mesh and plane do not intersect,
        /// booleanFailureType.Success otherwise.</returns>
        public booleanFailureType SplitBy(Plane plane, bool splitDisjoint, out Mesh[] splits)
        {
            List<Mesh> result = new List<Mesh>();

            // make a copy of the mesh
            Mesh copy = (Mesh)this.Clone();
            // The work is done on a clone, so this mesh isn't subdivided. When SubdivideBy reports
            // no contact with the plane, the output is an empty array.
            if (copy.SubdivideBy(plane) == booleanFailureType.NotIntersecting)
            {
                splits = new Mesh[0];
                return booleanFailureType.NotIntersecting;
            }

            int i;
            int pointCount;

            // First mesh
            List<Point3D>			firstPoints = new List<Point3D>(copy.PointArray.Length / 2);
            List<IndexTriangle>	firstTriangles = new List<IndexTriangle>(copy._triangles.Length / 2);

            // Second mesh
            List<Point3D>			secondPoints = new List<Point3D>(copy.PointArray.Length / 2);
            List<IndexTriangle>	secondTriangles = new List<IndexTriangle>(copy._triangles.Length / 2);

            pointCount = copy.PointArray.Length;

            // Each side keeps its own map from old to new vertex indices. A vertex used by
            // triangles on both sides is copied into both meshes with its own index in each.
            int[] firstMap = new int[pointCount];
            int[] secondMap = new int[pointCount];
            for (i = 0; i < pointCount; i++)
            {
                firstMap[i] = -1;
                secondMap[i] = -1;
            }

            int firstCount = 0;
            int secondCount = 0;

            Point3D[] corners;
            // Assigns each triangle to the side of the plane of its centroid
            foreach (IndexTriangle tri in copy._triangles)
            {
                corners = new Point3D[] { copy.PointArray[tri.V1], copy.PointArray[tri.V2], copy.PointArray[tri.V3] };
                Point3D cn = CentroidOf(corners);

                // Once crossing edges are split, the centroid picks the side for the whole
                // triangle. A centroid exactly on the plane (distance 0) goes to the second mesh.
                if (plane.DistanceTo(cn) < 0)
                    AddSplitTriangle(firstPoints, firstTriangles, ref firstCount, firstMap, tri, corners);
                else
                    AddSplitTriangle(secondPoints, secondTriangles, ref secondCount, secondMap, tri, corners);
            }

            // Texture coordinates are copied whole into both meshes, not compacted like the
            // vertices.
            bool isTextureMesh = (_meshNature == natureType.RichPlain || _meshNature == natureType.RichSmooth) && TextureCoords != null;

            Mesh firstMesh = new Mesh(firstPoints, firstTriangles);
            if (isTextureMesh == true)
            {
                firstMesh.MaterialName = MaterialName;
                firstMesh.TextureCoords = new PointF[TextureCoords.Length];
                Array.Copy(TextureCoords, firstMesh.TextureCoords, TextureCoords.Length);
            }

            Mesh secondMesh = new Mesh(secondPoints, secondTriangles);
            if (isTextureMesh == true)
            {
                secondMesh.MaterialName = MaterialName;
                secondMesh.TextureCoords = new PointF[TextureCoords.Length];
                Array.Copy(TextureCoords, secondMesh.TextureCoords, TextureCoords.Length);
            }

            firstMesh.CopyAttributes(this);
            secondMesh.CopyAttributes(this);

            // Both sides can end up in splits, first the negative side and then the other. Only
            // meshes whose MeshNature isn't Plain are kept.
            if (splitDisjoint == true)
            {
                if (firstMesh.MeshNature != natureType.Plain)
                    result.AddRange(firstMesh.SplitDisjoint());

                if (secondMesh.MeshNature != natureType.Plain)
                    result.AddRange(secondMesh.SplitDisjoint());
            }
            else
            {
                if (firstMesh.MeshNature != natureType.Plain)
                    result.Add(firstMesh);

                if (secondMesh.MeshNature != natureType.Plain)
                    result.Add(secondMesh);
            }

            splits = result.ToArray();

            return booleanFailureType.Success;
        }

        void AddSplitTriangle(List<Point3D> points, List<IndexTriangle> triangles, ref int count, int[] map, IndexTriangle tri, Point3D[] v)
        {
            // The first time a vertex of the copy is used on this side, it is cloned from the
            // corners array, added to points and given the next index from count.
            if (map[tri.V1] < 0)
            {
                Point3D p = v[0].Clone() as Point3D;
                points.Add(p);
                map[tri.V1] = count;
                count = count + 1;
            }

            if (map[tri.V2] < 0)
            {
                Point3D p = v[1].Clone() as Point3D;
                points.Add(p);
                map[tri.V2] = count;
                count = count + 1;
            }

            if (map[tri.V3] < 0)
            {
                Point3D p = v[2].Clone() as Point3D;
                points.Add(p);
                map[tri.V3] = count;
                count = count + 1;
            }

            // The triangle is added with the side's local indices through
            // AddTriangleCopyingTextures, which also receives the original triangle.
            AddTriangleCopyingTextures(this, map[tri.V1], map[tri.V2], map[tri.V3], triangles, tri);
        }

        /// <summary>
        /// Computes the centroid of a triangle.
        /// </summary>
        /// <param name="varText">The three triangle vertices.</param>
        /// <returns>The centroid.</returns>
        private static Point3D CentroidOf(Point3D[] varText)
        {
            // The centroid is the plain average of the three corners. Example: (0,0,0), (3,0,0)
            // and (0,3,0) give (1,1,0).
            return new Point3D
            {
                X = (varText[0].X + varText[1].X + varText[2].X) / 3,
                Y = (varText[0].Y + varText[1].Y + varText[2].Y) / 3,
                Z = (varText[0].Z + varText[1].Z + varText[2].Z) / 3
            };
        }

        #endregion

        /// <summary>
        /// Subdivides the triangles of a Mesh entity that are crossed by the user defined plane,
        /// splitting their edges at the intersection with the plane.
        /// </summary>
        /// <param name="plane">The input cutting plane.</param>
        /// <returns>The result of the operation.</returns>
        public booleanFailureType SubdivideBy(Plane plane)
        {
            int vertexCount;
            int i;
            short[] sides;
            LinkedListNode<SharedEdge> listIterator;
            bool touching;
            int edgeCount;
            booleanFailureType result;

            LinkedList<SharedEdge>[] neighbouringVertices;
            // edgeCount starts as the number of unique edges and grows with every split. edgeLists
            // wraps the same per-vertex lists, so SplitEdgeAtPlane can update them.
            edgeCount = Utility.GetEdgesWithoutDuplicates(_triangles, PointArray.Length, out neighbouringVertices);
            List<LinkedList<SharedEdge>> 	edgeLists = new List<LinkedList<SharedEdge>>(neighbouringVertices);

            vertexCount = neighbouringVertices.Length;
            sides  = new short[PointArray.Length];

            // A millionth of the bounding box diagonal is the tolerance for on-plane vertices, so
            // the box must exist first.
            if (this.BoxMin == null || this.BoxMax == null)
                this.Regen(0.1);
            // Example: a diagonal of 200 gives an on-plane tolerance of 2e-4.
            double diagonal = this.BoxSize.Diagonal;

            List<Point3D>				newVertices = new List<Point3D>(PointArray);
            List<IndexTriangle>	newTriangles = new List<IndexTriangle>(this._triangles);
            // _normals must be set here, because the List constructor rejects a null collection.
            List<Vector3D>			newNormals  = new List<Vector3D>( _normals);

            // Classifies each vertex with respect to the plane
            touching = false;
            for (i = 0; i < PointArray.Length; i++)
            {
                double dist = plane.DistanceTo(PointArray[i]);

                // Each vertex is classified by sign: 0 within tolerance, otherwise -1 or 1. One
                // vertex on the plane is enough to report Success, even if nothing is split.
                if (Utility.AreEqual(dist, 0, diagonal * 1e-6))
                {
                    sides[i] = 0;
                    touching = true;
                }
                else
                    sides[i] = (short)System.Math.Sign(dist);
            }

            // The result stays NotIntersecting only if no vertex touches the plane and no triangle
            // is added.
            result = booleanFailureType.NotIntersecting;
            if (touching == true)
                result = booleanFailureType.Success;

            // Splits the edges whose vertices lie on opposite sides of the plane
            for (i = 0; i < vertexCount; i++)
            {
                if (sides[i] != 0)
                {
                    for (listIterator = neighbouringVertices[i].First; listIterator != null; listIterator = listIterator.Next)
                    {
                        // A V2 at or beyond the original vertex count ends the scan of that list.
                        if (listIterator.Value.V2 >= sides.Length) break;

                        // Only edges whose ends are strictly on opposite sides are split. Edges
                        // with an on-plane end are left as they are. Each edge is stored once,
                        // under its lower vertex, so it is handled once.
                        if (sides[i] * sides[listIterator.Value.V2] == -1)
                            edgeCount += SplitEdgeAtPlane(_meshNature, plane, i, listIterator.Value, edgeLists, newVertices, newTriangles, newNormals);
                    }
                }
            }

            // If the number of triangles changed, something has been added
            if (_triangles.Length != newTriangles.Count)
                result = booleanFailureType.Success;

            // The mesh arrays are replaced by the grown lists.
            PointArray = newVertices.ToArray();
            _triangles = newTriangles.ToArray();
            _normals = newNormals.ToArray();

            // The unique edges are rebuilt from the updated per-vertex lists and the new edge
            // count, and then BuildEdges runs on the new data.
            _uniqueEdges = Utility.GetUniqueEdges(edgeLists.ToArray(), edgeCount);		
            this.BuildEdges();

            _cachedEdges = null;

            // Only CompileOnly is requested, and _cachedEdges is cleared just above.
            RegenMode = regenType.CompileOnly;

            return result;
        }
    }
}
