/*
 * Decides which portions of a solid are kept (label 1) or discarded (label -1) during a union,
 * intersection or difference with another solid, and cleans up the topology of each portion that
 * is split. ClassifySolidPortions hands every record labelled 2 to SplitPortion. SplitPortion
 * separates face loops into faces, labels the faces from edge marks, pushes labels to neighbouring
 * portions across open edges, drops faces not marked for keeping, and then compacts edges,
 * vertices and contours in that order. Records still unlabelled are handled by
 * ClassifyPortionFaces, which copies labels from neighbours until nothing changes and then falls
 * back to CheckOverlap with ResolveLabel. Records in NpStrList are matched to portions through the
 * 1-based hnp index, and labels are stored in the lab field.
 */
using System;
using devDept.Geometry;
using devDept.Eyeshot;
using devDept.Eyeshot.Entities;

internal sealed partial class PortionTopology
{
    /// <summary>
    /// Normals count as parallel when all three components match within tolerance, or when all
    /// three match with opposite sign, so (0,0,1) and (0,0,-1) pass through the second group. Only
    /// X, Y and Z are compared, so two parallel planes at different offsets also pass.
    /// </summary>
    private static bool ArePlanesParallel(Solid.Portion first, int firstFace, Solid.Portion second, int secondFace, double tolerance)
    {
        Vector3D a = first.planes[firstFace];
        Vector3D b = second.planes[secondFace];

        // && binds tighter than ||, so the expression reads as (all differences small) || (all
        // sums small).
        return Math.Abs(a.X - b.X) <= tolerance &&
               Math.Abs(a.Y - b.Y) <= tolerance &&
               Math.Abs(a.Z - b.Z) <= tolerance ||
               Math.Abs(a.X + b.X) <= tolerance &&
               Math.Abs(a.Y + b.Y) <= tolerance &&
               Math.Abs(a.Z + b.Z) <= tolerance;
    }

    /// <summary>
    /// Returns false only when a split fails. Each record labelled 2 ends with lab 1 if its portion
    /// still has faces, or -1 if every face was removed.
    /// </summary>
    public static bool ClassifySolidPortions(Solid solid, Solid other, Solid.BooleanContext context, IntersectionState state)
    {
        short i;
        short pending = 0;
        NpStr record;
        for (i = 0; i < solid.portions.Count; i++)
        {
            record = solid.NpStrList[i];
            // Only records labelled 2 are split here; any other value leaves work for the second
            // pass.
            if (record.lab == 2)
            {
                // hnp is 1-based. context.ils holds the current portion and is later passed by ref
                // to ClassifyPortionFaces, which overwrites it.
                context.ils = solid.portions[record.hnp - 1];
                context.ils.novTemp = context.ils.MaxNov;
                Solid.Portion portion = context.ils;
                if (!SplitPortion(solid, portion, record, other.smoothingAngle, context.ilm, ref context.ilp, ref context.ilt, state))
                {
                    return false;
                }
                // SplitPortion may already have set -1 for an empty portion; the label is set
                // again here from the face count.
                if (portion.faceCount == 0)
                {
                    record.lab = -1;
                }
                else { record.lab = 1; }
            }
            else
            {
                // This is set for every record not labelled 2, including ones already at 1 or -1,
                // which the second pass then skips.
                pending = 1;
            }
        }
        // Every record was labelled 2 and has received its final label from splitting.
        if (pending == 0)
        {
            return true;
        }
        // The return value is ignored, so this path always reports success.
        ClassifyPortionFaces(solid, other, context.ilm, ref context.ilp, ref context.ils);
        return true;
    }

    /// <summary>
    /// Labels are found by repeated sweeps. In each sweep, records already at ±1 are counted; every
    /// other record is reset to 0 and given a chance to copy a neighbour's label. Sweeps stop when
    /// all records are labelled or a sweep labels no more than the one before. For example, with 5
    /// portions and sweep counts 2, 4, 4, the loop stops after the third sweep. The unlabelled
    /// record then goes to the overlap test. The portion parameter ends up referring to the last
    /// portion visited.
    /// </summary>
    public static bool ClassifyPortionFaces(Solid solid, Solid other, Solid.SetOperation operation, ref int mode, ref Solid.Portion portion)
    {
        int i;
        int classified = 0;
        int previous;
        NpStr record;
        do
        {
            previous = classified;
            classified = 0;
            for (i = 0; i < solid.portions.Count; i++)
            {
                record = solid.NpStrList[i];
                if (Math.Abs(record.lab) == 1)
                {
                    classified++;
                    continue;
                }
                // Clearing to 0 removes stale markers such as -2. LabelFromNeighbors only ever
                // writes ±1, so 0 afterwards means no neighbour helped.
                record.lab = 0;
                portion = solid.portions[record.hnp - 1];
                if (!LabelFromNeighbors(solid, record, portion, operation, mode))
                {
                    return false;
                }
                if (record.lab != 0) classified++;
            }
        } while (classified != solid.portions.Count && classified != previous);
        if (classified != solid.portions.Count)
        {
            // Starts at 0 and is filled in by CheckOverlap through ref.
            Solid.LabelResult result = 0;
            for (i = 0; i < solid.portions.Count; i++)
            {
                record = solid.NpStrList[i];
                if (Math.Abs(record.lab) == 1)
                {
                    continue;
                }
                var candidate = solid.portions[record.hnp - 1];
                // A true result from CheckOverlap aborts the whole classification with false.
                // Otherwise its result is turned into a label.
                if (CheckOverlap(candidate.ifm, candidate.ifn, other.ifm, other.ifn, ref result))
                {
                    return false;
                }
                record.lab = ResolveLabel(result, operation, ref mode);
            }
        }
        return true;
    }

    /// <summary>
    /// Maps an inside/outside result to a label. Union keeps Outside (1) and discards Inside (-1);
    /// Intersection does the reverse. Difference with mode 1 keeps Outside; any other mode keeps
    /// everything that is not Outside. For example, Difference with mode 2 and Inside gives 1. Any
    /// other combination returns 0 and leaves the record unlabelled.
    /// </summary>
    private static int ResolveLabel(Solid.LabelResult result, Solid.SetOperation operation, ref int mode)
    {
        switch (operation)
        {
            case Solid.SetOperation.Union:
                if (result == Solid.LabelResult.Inside)
                {
                    return -1;
                }
                if (result == Solid.LabelResult.Outside)
                {
                    return 1;
                }
                break;
            case Solid.SetOperation.Intersection:
                if (result == Solid.LabelResult.Inside)
                {
                    return 1;
                }
                if (result == Solid.LabelResult.Outside)
                {
                    return -1;
                }
                break;
            case Solid.SetOperation.Difference:
                // In the difference case every result that is not Outside, including values other
                // than Inside, falls into the second branch.
                if (mode == 1)
                {
                    if (result == Solid.LabelResult.Outside)
                    {
                        return 1;
                    }
                    else
                    {
                        return -1;
                    }
                }
                else
                {
                    if (result == Solid.LabelResult.Outside)
                    {
                        return -1;
                    }
                    else
                    {
                        return 1;
                    }
                }
        }
        return 0;
    }

    /// <summary>
    /// Looks for a label across this portion's open edges, meaning edges with a negative face on
    /// one side. It takes the edge number stored on that open side and passes it to feo with the
    /// solid to fetch a neighbouring record. The first neighbour labelled ±1 gives its label.
    /// Returns false only when feo fails; if no neighbour is labelled, record.lab stays 0 and the
    /// result is still true.
    /// </summary>
    private static bool LabelFromNeighbors(Solid solid, NpStr record, Solid.Portion portion, Solid.SetOperation operation, int mode)
    {
        int i, j;

        NpStr neighbour;
        int index = 0;
        int edge;
        j = 0;
        // One NpStr is reused for every lookup; feo fills it in along with index.
        neighbour = new NpStr();
        // Each edge i adds at most one entry, so edgeCount slots are always enough.
        int[] visited = new int[portion.edgeCount];
        for (i = 1; i <= portion.edgeCount; i++)
        {
            // Edges with a face on both sides lead to no other portion.
            if (portion.edgeDatas[i].NextFace >= 0 && portion.edgeDatas[i].PreviousFace >= 0)
            {
                continue;
            }
            if (portion.edgeDatas[i].NextFace < 0)
            {
                edge = portion.edgeDatas[i].NextEdge;
            }
            else
            {
                edge = portion.edgeDatas[i].PreviousEdge;
            }
            int k;
            // Linear search over the edges already looked up, so each distinct neighbour edge is
            // fetched only once.
            for (k = 0; k < j; k++)
            {
                if (visited[k] == edge)
                {
                    break;
                }
            }
            if (k < j)
            {
                continue;
            }
            visited[j] = edge;
            j++;
            if (!feo(solid, edge, neighbour, ref index))
            {
                return false;
            }
            if (Math.Abs(neighbour.lab) == 1)
            {
                record.lab = neighbour.lab;
                // For Difference in mode 2, a portion that becomes kept is flipped with
                // FlipPortionOrientation.
                if (record.lab == 1 && mode == 2 && operation == Solid.SetOperation.Difference)
                {
                    FlipPortionOrientation(portion, Solid.SolidTestMode.Reverse, true);
                }
                return true;
            }
        }
        return true;
    }

    /// <summary>
    /// Steps in order: rebuild face contours, separate and label faces, then label neighbouring
    /// portions across each open edge. Next, flip for Difference mode 2, drop faces not marked, and
    /// stop with -1 if none remain. Otherwise set edge types and compact edges before vertices, so
    /// vertices used only by removed edges are dropped, then contours. Finally clear the edge marks
    /// and check that the faces are connected. The ort field gets bit 1 when they are not
    /// connected, or bit 2 when they are connected but exceed the size limits.
    /// </summary>
    public static bool SplitPortion(Solid solid, Solid.Portion portion, NpStr record, double smoothingAngle, Solid.SetOperation operation, ref int mode, ref Solid.Portion neighbour, IntersectionState state)
    {
        int i, j, z, edge, index;
        NpStr other;
        int count = 0;
        EdgeMarks marks;
        marks = new EdgeMarks();
        if (!RebuildFaceContours(portion))
        {
            return false;
        }
        if (!LabelFaces(portion, operation, mode))
        {
            return false;
        }
        int[] visited = new int[portion.edgeCount];
        for (i = 1; i <= portion.edgeCount; i++)
        {
            if (portion.edgeDatas[i].NextFace >= 0 && portion.edgeDatas[i].PreviousFace >= 0)
            {
                continue;
            }
            int face, signedEdge;
            if (portion.edgeDatas[i].NextFace < 0)
            {
                edge = portion.edgeDatas[i].NextEdge;
                face = portion.edgeDatas[i].PreviousFace;
                // The sign records which side is open: positive when NextFace is missing, negative
                // when PreviousFace is.
                signedEdge = i;
            }
            else
            {
                edge = portion.edgeDatas[i].PreviousEdge;
                face = portion.edgeDatas[i].NextFace;
                signedEdge = -i;
            }
            marks = feo(portion.edgeDatas[Math.Abs(i)].Type);
            // A marked edge gives the side value (ewn for the positive side, ewo for the
            // negative), mapped through feo with operation and mode. An unmarked edge takes the
            // Third value of the face on its closed side.
            if (marks.ewm != 0)
            {
                if (signedEdge > 0)
                {
                    j = marks.ewn;
                }
                else
                {
                    j = marks.ewo;
                }
                j = feo(j, operation, mode);
            }
            else { j = fep(portion.faces[face].FaceLabel).Third; }
            // The label is worked out before the duplicate check, but a repeated neighbour edge is
            // then skipped.
            for (z = 0; z < count; z++)
            {
                if (visited[z] == edge)
                {
                    break;
                }
            }
            if (z < count)
            {
                continue;
            }
            visited[count] = edge;
            count++;
            // A zero label becomes -1, so a neighbour reached through an unlabelled side is
            // discarded.
            if (j == 0)
            {
                j = -1;
            }
            other = new NpStr();
            index = 0;
            if (!feo(solid, edge, other, ref index))
            {
                return false;
            }
            // Only records at 0 or -2 are overwritten; existing labels are left alone. The result
            // is written back to list slot index through jsy.
            if (other.lab == 0 || other.lab == -2)
            {
                other.lab = j;
                solid.NpStrList[index].jsy(other);
                // In Difference mode 2, each newly labelled neighbour is flipped whatever label it
                // received.
                if (mode == 2 && operation == Solid.SetOperation.Difference)
                {
                    neighbour = solid.portions[other.hnp - 1];
                    FlipPortionOrientation(neighbour, Solid.SolidTestMode.Reverse, true);
                }
            }
        }
        // The split portion itself is flipped in the same mode, before its unmarked faces are
        // removed.
        if (mode == 2 && operation == Solid.SetOperation.Difference)
        {
            FlipPortionOrientation(portion, Solid.SolidTestMode.Reverse, true);
        }
        if (!RemoveUnmarkedFaces(portion))
        {
            return false;
        }
        // The early return skips compaction. ClassifySolidPortions also checks faceCount and sets
        // -1 again.
        if (portion.faceCount == 0)
        {
            record.lab = -1;
            return true;
        }
        // smoothingAngle comes from the other solid and acts as the near-π tolerance for closing
        // open edges.
        MarkEdgeTypes(portion, smoothingAngle, state);
        if (!CompactEdges(portion))
        {
            return false;
        }
        CompactVertices(portion);
        CompactContours(portion);
        // After compaction, the ewm, ewo and ewn fields are zeroed in every remaining edge's Type;
        // the rest of the packed value is kept.
        for (j = 1; j <= portion.edgeCount; j++)
        {
            marks = feo(portion.edgeDatas[j].Type);
            marks.ewm = 0;
            marks.ewo = 0;
            marks.ewn = 0;
            portion.edgeDatas[j].Type = feo(marks);
        }
        // True only when every face can be reached from face 1.
        if (PropagateFaceMarks(portion, state))
        {
            if (portion.vertexCount > MaxFaceEdges ||
                portion.edgeCount > LargePortionLimit ||
                portion.faceCount > MaxFaceCount ||
                portion.contourCount > MaxContourCount)
            {
                record.ort |= 2;
            }
        }
        else
        {
            record.ort |= 1;
        }
        return true;
    }

    /// <summary>
    /// Closes each edge that has exactly one positive face and a positive user[i].bnd. The missing
    /// side gets angle bnd, edge ind and face -i, a negative reference to the edge itself. Type
    /// becomes 8 when bnd is within SmallValueTolerance of π, or 4 when within the given tolerance.
    /// For example, bnd = π-0.01 with tolerance 0.05 gives 4 if 0.01 exceeds SmallValueTolerance.
    /// Edges with two faces and no bit 4 in Type become 8 when both face normals match.
    /// </summary>
    private static void MarkEdgeTypes(Solid.Portion portion, double tolerance, IntersectionState state)
    {
        BoolUser[] user = portion.user;
        for (int i = 1; i <= portion.edgeCount; i++)
        {
            if (portion.edgeDatas[i].NextFace > 0 && portion.edgeDatas[i].PreviousFace <= 0 && user[i].bnd > 0)
            {
                portion.edgeDatas[i].Angle = user[i].bnd;
                portion.edgeDatas[i].PreviousEdge = user[i].ind;
                portion.edgeDatas[i].PreviousFace = -i;
                if (Math.Abs(user[i].bnd - Math.PI) < TransformationUtilities.SmallValueTolerance)
                {
                    // Type is replaced as a whole, so any bits it held before are lost.
                    portion.edgeDatas[i].Type = 8;
                }
                else if (Math.Abs(user[i].bnd - Math.PI) < tolerance)
                {
                    portion.edgeDatas[i].Type = 4;
                }
            }
            else if (portion.edgeDatas[i].PreviousFace > 0 && portion.edgeDatas[i].NextFace <= 0 && user[i].bnd > 0)
            {
                portion.edgeDatas[i].Angle = user[i].bnd;
                portion.edgeDatas[i].NextEdge = user[i].ind;
                portion.edgeDatas[i].NextFace = -i;
                if (Math.Abs(user[i].bnd - Math.PI) < TransformationUtilities.SmallValueTolerance)
                {
                    portion.edgeDatas[i].Type = 8;
                }
                else if (Math.Abs(user[i].bnd - Math.PI) < tolerance)
                {
                    portion.edgeDatas[i].Type = 4;
                }
            }
            else if (portion.edgeDatas[i].PreviousFace > 0 && portion.edgeDatas[i].NextFace > 0 && (portion.edgeDatas[i].Type & 4) <= 0)
            {
                // state.fua and state.fub serve as scratch holders for the two face indices.
                state.fua = portion.edgeDatas[i].NextFace;
                state.fub = portion.edgeDatas[i].PreviousFace;
                Vector3D a = portion.planes[state.fua];
                Vector3D b = portion.planes[state.fub];
                // Only normals pointing the same way qualify; opposite normals, as in a fold back,
                // are left unchanged.
                if (Math.Abs(a.X - b.X) <= TransformationUtilities.SmallValueTolerance &&
                    Math.Abs(a.Y - b.Y) <= TransformationUtilities.SmallValueTolerance &&
                    Math.Abs(a.Z - b.Z) <= TransformationUtilities.SmallValueTolerance)
                {
                    portion.edgeDatas[i].Type = 8;
                }
            }
        }
    }

    /// <summary>
    /// Finds out whether all faces are connected by flooding from face 1, using label Third as a
    /// visited flag and stepping to the face across each edge. Sweeps repeat until every face is
    /// marked or a sweep adds none. For example, with 3 faces and face 1 isolated, the first sweep
    /// counts 1, equal to the start, so the result is false. Faces must enter with Third 0, which
    /// RemoveUnmarkedFaces guarantees, and faceCount must be at least 1.
    /// </summary>
    private static bool PropagateFaceMarks(Solid.Portion portion, IntersectionState state)
    {
        int marked;
        int face;
        IndexTriplet label;
        label = fep(portion.faces[1].FaceLabel);
        label.Third = 1;
        portion.faces[1].FaceLabel = feo(label);
        marked = 1;
        int contour;
        int previous;
        do
        {
            previous = marked;
            marked = 0;
            for (face = 1; face <= portion.faceCount; face++)
            {
                label = fep(portion.faces[face].FaceLabel);
                if (label.Third == 1)
                {
                    marked++;
                    continue;
                }
                contour = portion.faces[face].FirstContour;
                do
                {
                    int first;
                    int edge;
                    edge = first = portion.cycles[contour].FirstEdge;
                    do
                    {
                        state.fua = TransformationUtilities.GetPreviousFace(edge, portion);
                        if (state.fua > 0)
                        {
                            if (fep(portion.faces[state.fua].FaceLabel).Third == 1)
                            {
                                label.Third = 1;
                                portion.faces[face].FaceLabel = feo(label);
                                marked++;
                                // Leaves the edge walk; the contour loop then ends because Third
                                // is now 1.
                                break;
                            }
                        }
                        edge = TransformationUtilities.GetNextEdge(edge, portion);
                    } while (edge != first);
                    contour = portion.cycles[contour].NextContour;
                } while (contour != 0 && label.Third == 0);
            }
        } while (marked != previous && marked != portion.faceCount);
        if (marked == portion.faceCount)
        {
            return true;
        }
        return false;
    }

    /// <summary>
    /// Removes cycles whose FirstEdge is 0 by sliding the remaining ones down. Each moved cycle j
    /// has its single reference renamed to i, looked for first in earlier cycles' NextContour, then
    /// in later cycles, then in faces' FirstContour. For example, with cycles 1 to 4 and cycle 2
    /// emptied, cycle 3 moves to 2 and cycle 4 to 3, and whatever pointed at 3 now points at 2.
    /// Always returns true.
    /// </summary>
    private static bool CompactContours(Solid.Portion portion)
    {
        int i = 1;
        for (int j = 1; j <= portion.contourCount; j++)
        {
            if (portion.cycles[j].FirstEdge == 0)
            {
                continue;
            }
            if (j != i)
            {
                // NextContour is copied as an old index; it is renamed when its target moves in a
                // later step.
                portion.cycles[i].NextContour = portion.cycles[j].NextContour;
                portion.cycles[i].FirstEdge = portion.cycles[j].FirstEdge;
                int k;
                bool linked = false;
                // Slots i to j-1 are emptied cycles and are not searched, so their stale links
                // cannot be matched.
                for (k = 1; k <= i - 1; k++)
                {
                    if (portion.cycles[k].NextContour == j)
                    {
                        portion.cycles[k].NextContour = i;
                        linked = true;
                        break;
                    }
                }
                if (!linked)
                {
                    for (k = j + 1; k <= portion.contourCount; k++)
                    {
                        if (portion.cycles[k].NextContour == j)
                        {
                            portion.cycles[k].NextContour = i;
                            linked = true;
                            break;
                        }
                    }
                }
                if (!linked)
                {
                    for (k = 1; k <= portion.faceCount; k++)
                    {
                        if (portion.faces[k].FirstContour == j)
                        {
                            portion.faces[k].FirstContour = i;
                            break;
                        }
                    }
                }
            }
            i++;
        }
        // i is one past the last kept cycle.
        portion.contourCount = --i;
        return true;
    }

    /// <summary>
    /// Renumbers vertices in the order they are used. Each old vertex j, taken in increasing order,
    /// is claimed by the first edge that uses it and gets the next new index, with its ifk
    /// coordinates copied down. Every edge endpoint that refers to it is rewritten. Vertices no
    /// edge uses are dropped; for example, with vertices 0, 1, 2 and vertex 1 unused, 2 becomes 1
    /// and the count becomes 2. Because a new index is never larger than the old one, a rewritten
    /// endpoint is never matched again later.
    /// </summary>
    internal static bool CompactVertices(Solid.Portion portion)
    {
        int i, j, k, z;
        int vertexTotal = portion.vertexCount;
        // Edges are 1-based, so the scan runs over 1 to edgeCount.
        int edgeLimit = portion.edgeCount + 1;
        i = 0;
        for (j = 0; j < vertexTotal; j++)
        {
            z = -1;
            for (k = 1; k < edgeLimit; k++)
            {
                if (portion.edgeDatas[k].BeginVertex == j)
                {
                    if (z == -1)
                    {
                        if (j != i)
                        {
                            portion.ifk[i].X = portion.ifk[j].X;
                            portion.ifk[i].Y = portion.ifk[j].Y;
                            portion.ifk[i].Z = portion.ifk[j].Z;
                        }
                        z = i;
                        i++;
                    }
                    portion.edgeDatas[k].BeginVertex = z;
                    continue;
                }
                if (portion.edgeDatas[k].EndVertex == j)
                {
                    if (z == -1)
                    {
                        if (j != i)
                        {
                            portion.ifk[i].X = portion.ifk[j].X;
                            portion.ifk[i].Y = portion.ifk[j].Y;
                            portion.ifk[i].Z = portion.ifk[j].Z;
                        }
                        z = i;
                        i++;
                    }
                    portion.edgeDatas[k].EndVertex = z;
                }
            }
        }
        portion.vertexCount = i;
        return true;
    }

    /// <summary>
    /// Drops edges with neither face positive and moves each kept edge j down to slot i. Negative
    /// face references, which point at the edge itself, are renamed to -i. For each side with a
    /// face, the face loop is walked from j to find the edge before j, and that edge's link is
    /// pointed at the new signed index. Cycle FirstEdge values are renamed as well. Returns false
    /// when a walk leaves the index range or runs longer than edgeCount steps.
    /// </summary>
    internal static bool CompactEdges(Solid.Portion portion)
    {
        int i = 1;
        for (int j = 1; j <= portion.edgeCount; j++)
        {
            if (portion.edgeDatas[j].NextFace <= 0 && portion.edgeDatas[j].PreviousFace <= 0)
            {
                continue;
            }
            if (j != i)
            {
                portion.edgeDatas[i].BeginVertex = portion.edgeDatas[j].BeginVertex;
                portion.edgeDatas[i].Type = portion.edgeDatas[j].Type;
                portion.edgeDatas[i].EndVertex = portion.edgeDatas[j].EndVertex;
                portion.edgeDatas[i].PreviousEdge = portion.edgeDatas[j].PreviousEdge;
                portion.edgeDatas[i].NextEdge = portion.edgeDatas[j].NextEdge;
                portion.edgeDatas[i].PreviousFace = portion.edgeDatas[j].PreviousFace;
                portion.edgeDatas[i].NextFace = portion.edgeDatas[j].NextFace;
                portion.edgeDatas[i].Angle = portion.edgeDatas[j].Angle;
                // Negative faces hold -(own index), as set by MarkEdgeTypes, so they must follow
                // the move.
                if (portion.edgeDatas[i].NextFace < 0)
                {
                    portion.edgeDatas[i].NextFace = -i;
                }
                if (portion.edgeDatas[i].PreviousFace < 0)
                {
                    portion.edgeDatas[i].PreviousFace = -i;
                }
                int k = 0, edgeIndex;
                int sign = -1, face;
                // The first pass handles the positive side (NextFace); the second handles the
                // negative side (PreviousFace).
                for (int z = 1; z <= 2; z++)
                {
                    sign = -sign;
                    edgeIndex = j * sign;
                    if (edgeIndex > 0)
                    {
                        face = portion.edgeDatas[edgeIndex].NextFace;
                    }
                    else
                    {
                        face = portion.edgeDatas[-edgeIndex].PreviousFace;
                    }
                    if (face < 0)
                    {
                        continue;
                    }
                    int steps = 0;
                    bool open = false;
                    do
                    {
                        steps++;
                        k = edgeIndex;
                        edgeIndex = TransformationUtilities.GetNextEdge(edgeIndex, portion);
                        // A zero link means the loop is open, and no predecessor is repaired on
                        // this side.
                        if (edgeIndex == 0)
                        {
                            open = true;
                            break;
                        }
                        if (edgeIndex > portion.edgeCount || edgeIndex < -portion.edgeCount || steps > portion.edgeCount)
                        {
                            return false;
                        }
                    } while (edgeIndex != j * sign);
                    if (open)
                    {
                        continue;
                    }
                    // k is the signed predecessor; a negative value means it reaches j through its
                    // Previous side.
                    if (k < 0)
                    {
                        portion.edgeDatas[-k].PreviousEdge = i * sign;
                    }
                    else
                    {
                        portion.edgeDatas[k].NextEdge = i * sign;
                    }
                }
                // FirstEdge can be stored with either sign, so both forms are renamed.
                int reversed = -j;
                for (k = 1; k <= portion.contourCount; k++)
                {
                    if (portion.cycles[k].FirstEdge == j)
                    {
                        portion.cycles[k].FirstEdge = i;
                    }
                    else
                    if (portion.cycles[k].FirstEdge == reversed)
                    {
                        portion.cycles[k].FirstEdge = -i;
                    }
                }
            }
            i++;
        }
        portion.edgeCount = --i;
        return true;
    }

    /// <summary>
    /// Keeps faces whose label Third is 1 and moves them down to slot j. Each move copies
    /// FirstContour, the face through iml and the plane, and points every edge on the face's
    /// contours at j. Kept faces leave with Second and Third at 0. For dropped faces, the face and
    /// link on this side of each contour edge are cleared and the cycle's FirstEdge is set to 0.
    /// Edges cleared on both sides are later removed by CompactEdges, and the zeroed cycles by
    /// CompactContours.
    /// </summary>
    private static bool RemoveUnmarkedFaces(Solid.Portion portion)
    {
        int edge;
        int j = 1;
        int k, z, cnt;
        IndexTriplet label;
        label = new IndexTriplet();
        for (k = 1; k <= portion.faceCount; k++)
        {
            label = fep(portion.faces[k].FaceLabel);
            if (label.Third == 1)
            {
                if (k != j)
                {
                    label.Third = 0;
                    label.Second = 0;
                    portion.faces[k].FaceLabel = feo(label);
                    portion.faces[j].FirstContour = portion.faces[k].FirstContour;
                    devDept.Eyeshot.Entities.Solid.Portion.iml(portion.faces, k, portion.faces, j);
                    portion.planes[j].D = portion.planes[k].D;
                    portion.planes[j].X = portion.planes[k].X;
                    portion.planes[j].Y = portion.planes[k].Y;
                    portion.planes[j].Z = portion.planes[k].Z;
                    // The walk follows slot k's contours, which are the same chain now referenced
                    // by slot j.
                    z = portion.faces[k].FirstContour;
                    do
                    {
                        int first;
                        edge = first = portion.cycles[z].FirstEdge;
                        cnt = 0;
                        do
                        {
                            cnt++;
                            if (edge < 0)
                            {
                                portion.edgeDatas[-edge].PreviousFace = j;
                                edge = portion.edgeDatas[-edge].PreviousEdge;
                            }
                            else
                            {
                                portion.edgeDatas[edge].NextFace = j;
                                edge = portion.edgeDatas[edge].NextEdge;
                            }
                            // Stops on a link outside the edge range, or on more steps than there
                            // are edges.
                            if (edge > portion.edgeCount || edge < -portion.edgeCount || cnt > portion.edgeCount)
                            {
                                return false;
                            }
                        } while (edge != first);
                        z = portion.cycles[z].NextContour;
                    } while (z > 0);
                }
                // Clearing the marks here lets PropagateFaceMarks start with every kept face at 0.
                label = fep(portion.faces[j].FaceLabel);
                label.Second = 0;
                label.Third = 0;
                portion.faces[j].FaceLabel = feo(label);
                j++;
                continue;
            }
            z = portion.faces[k].FirstContour;
            do
            {
                int first;
                edge = first = portion.cycles[z].FirstEdge;
                cnt = 0;
                do
                {
                    cnt++;
                    int next;
                    if (edge < 0)
                    {
                        next = portion.edgeDatas[-edge].PreviousEdge;
                        // Only the side owned by the dropped face is cleared. An edge shared with
                        // a kept face keeps one side and becomes an open edge, which MarkEdgeTypes
                        // may close again.
                        portion.edgeDatas[-edge].PreviousFace = 0;
                        portion.edgeDatas[-edge].PreviousEdge = 0;
                    }
                    else
                    {
                        next = portion.edgeDatas[edge].NextEdge;
                        portion.edgeDatas[edge].NextFace = 0;
                        portion.edgeDatas[edge].NextEdge = 0;
                    }
                    edge = next;
                    if (edge > portion.edgeCount || edge < -portion.edgeCount || cnt > portion.edgeCount)
                    {
                        return false;
                    }
                } while (edge != first);
                portion.cycles[z].FirstEdge = 0;
                z = portion.cycles[z].NextContour;
            } while (z > 0);
        }
        portion.faceCount = --j;
        return true;
    }

    private static bool LabelFaces(Solid.Portion portion, Solid.SetOperation operation, int mode)
    {
        bool strict = true;
        // The initial buffer comes from ExpandArrayCapacity and is grown as loops fill it.
        ViewState[] loops = ExpandArrayCapacity((ViewState[])null, 0);
        // ft holds the face count before splitting, so the loop does not reach faces added beyond
        // it.
        int ft = portion.faceCount;
        for (int face = 1; face <= ft; face++)
        {
            if (!SeparateFaceLoops(portion, face, loops, strict))
            {
                return false;
            }
        }
        // Faces appended by SeparateFaceLoops took contours without their edges being updated, so
        // the edges are pointed at them here.
        if (portion.faceCount > ft)
        {
            AssignNewFaces(portion, ft);
        }
        // ft now holds the number of faces labelled from edges. 0 covers both "no marked edge" and
        // a conflict between marks.
        ft = LabelFacesFromEdges(portion, operation, mode);
        if (ft == 0)
        {
            return false;
        }
        if (ft != portion.faceCount)
        {
            if (!PropagateLabels(portion))
            {
                return false;
            }
        }
        return true;
    }

    /// <summary>
    /// Each sweep gives every face whose Second is not 1 the Third of the first neighbour, across
    /// any contour edge, that has Second 1, and then sets its own Second to 1. Returns false when a
    /// sweep labels no more faces than the one before, including a first sweep with none. For
    /// example, 4 faces with 1 labelled and sweep counts 2 then 4 give true.
    /// </summary>
    private static bool PropagateLabels(Solid.Portion portion)
    {
        int labelled, i;
        int contour;
        IndexTriplet label, neighbour;
        label = new IndexTriplet();
        neighbour = new IndexTriplet();
        int previous = 0;
        do
        {
            labelled = 0;
            for (i = 1; i <= portion.faceCount; i++)
            {
                label = fep(portion.faces[i].FaceLabel);
                if (label.Second == 1)
                {
                    labelled++;
                    continue;
                }
                bool found = false;
                contour = portion.faces[i].FirstContour;
                do
                {
                    int edge, first;
                    edge = first = portion.cycles[contour].FirstEdge;
                    do
                    {
                        int face = TransformationUtilities.GetPreviousFace(edge, portion);
                        if (face > 0)
                        {
                            neighbour = fep(portion.faces[face].FaceLabel);
                            if (neighbour.Second == 1)
                            {
                                label.Third = neighbour.Third; label.Second = 1;
                                portion.faces[i].FaceLabel = feo(label);
                                labelled++;
                                found = true;
                                break;
                            }
                        }
                        edge = TransformationUtilities.GetNextEdge(edge, portion);
                    } while (first != edge);
                    contour = portion.cycles[contour].NextContour;
                } while (contour > 0 && !found);
            }
            if (previous == labelled)
            {
                return false;
            }
            previous = labelled;
        } while (labelled != portion.faceCount);
        return true;
    }

    /// <summary>
    /// Walks every contour edge of each face after clearing its Second. The first edge with ewm set
    /// gives the face's Third: ewn when the edge is traversed as positive, ewo when negative,
    /// mapped through feo with operation and mode. Second is then set to 1. Any later marked edge
    /// on the same face that maps to a different value makes the whole call return 0. Otherwise the
    /// count of labelled faces is returned.
    /// </summary>
    private static int LabelFacesFromEdges(Solid.Portion portion, Solid.SetOperation operation, int mode)
    {
        int value;
        int i, j, k;
        int labelled = 0;
        IndexTriplet label;
        label = new IndexTriplet();
        EdgeMarks marks;
        marks = new EdgeMarks();
        for (i = 1; i <= portion.faceCount; i++)
        {
            label = fep(portion.faces[i].FaceLabel);
            label.Second = 0;
            portion.faces[i].FaceLabel = feo(label);
            int count = 0;
            k = portion.faces[i].FirstContour;
            do
            {
                int l;
                j = l = portion.cycles[k].FirstEdge;
                do
                {
                    marks = feo(portion.edgeDatas[Math.Abs(j)].Type);
                    if (marks.ewm != 0)
                    {
                        if (j > 0)
                        {
                            value = marks.ewn;
                        }
                        else
                        {
                            value = marks.ewo;
                        }
                        if (count == 0)
                        {
                            count = 1;
                            label.Third = feo(value, operation, mode);
                            label.Second = 1;
                            portion.faces[i].FaceLabel = feo(label);
                            labelled++;
                        }
                        else
                        {
                            value = feo(value, operation, mode);
                            if (value != label.Third)
                            {
                                return 0;
                            }
                        }
                    }
                    j = TransformationUtilities.GetNextEdge(j, portion);
                } while (l != j);
                k = portion.cycles[k].NextContour;
            } while (k > 0);
        }
        return labelled;
    }

    /// <summary>
    /// Sets the owning face on the traversed side of every edge in the contours of faces after
    /// firstNew. The walk also stops if GetNextEdge yields 0.
    /// </summary>
    private static void AssignNewFaces(Solid.Portion portion, int firstNew)
    {
        for (int i = firstNew + 1; i <= portion.faceCount; i++)
        {
            int j = portion.faces[i].FirstContour;
            do
            {
                int k;
                int l = k = portion.cycles[j].FirstEdge;
                do
                {
                    if (l > 0)
                    {
                        portion.edgeDatas[l].NextFace = i;
                    }
                    else
                    {
                        portion.edgeDatas[-l].PreviousFace = i;
                    }
                    l = TransformationUtilities.GetNextEdge(l, portion);
                } while (l != k && l != 0);
                j = portion.cycles[j].NextContour;
            } while (j > 0);
        }
    }

    /// <summary>
    /// First pass: a contour with negative offset is a hole, stored with its offset in Scale and
    /// its index in X. The first non-negative contour stays as the face's outer contour. Each
    /// further non-negative contour is moved to a new face that copies the plane and face data,
    /// with the face index in Y and the offset in Rotation. Second pass: each hole is matched with
    /// the new faces whose outer contour contains it; if any match, the original outer contour is
    /// tested as well. The hole moves under the single container, or else under the innermost one
    /// unless that is the original outer contour.
    /// </summary>
    private static bool SeparateFaceLoops(Solid.Portion portion, int face, ViewState[] loops, bool strict)
    {
        int outerCandidate, contour, current, i, j, k, l, m, n;
        int firstOuter = 0;
        int loopCount = 0;
        int outerCount = 0;
        int previous = 0;
        double offset = 0;
        contour = portion.faces[face].FirstContour;
        PlaneEquation plane;
        do
        {
            if (!ComputeCycleNormalOffset(portion, face, contour, ref offset))
            {
                if (strict)
                {
                    return false;
                }
            }
            if (offset < 0)
            {
                loops[loopCount].Scale = offset;
                loops[loopCount].X = contour;
                loopCount++;
                if (loopCount == loops.Length)
                {
                    // Different fields of the same loops entries hold separate lists: X and Scale
                    // by contour order, Y and Rotation by outer number, and Flags as scratch for
                    // containers.
                    if ((loops = ExpandArrayCapacity(loops, loops.Length)) == null)
                    {
                        return false;
                    }
                }
            }
            else if (outerCount == 0)
            {
                firstOuter = contour;
                loops[loopCount].Scale = offset;
                loops[loopCount].X = contour;
                loopCount++;
                outerCount++;
                if (loopCount == loops.Length)
                {
                    if ((loops = ExpandArrayCapacity(loops, loops.Length)) == null)
                    {
                        return false;
                    }
                }
            }
            else
            {
                int newFace;
                if ((newFace = AllocateFace(portion, contour)) == 0)
                {
                    return false;
                }
                loops[outerCount].Y = newFace;
                plane = portion.planes[face];
                portion.planes[newFace] = new PlaneEquation(plane.X, plane.Y, plane.Z, plane.D);
                devDept.Eyeshot.Entities.Solid.Portion.iml(portion.faces, face, portion.faces, newFace);
                loops[outerCount].Rotation = offset;
                outerCount++;
                if (outerCount == loops.Length)
                {
                    if ((loops = ExpandArrayCapacity(loops, loops.Length)) == null)
                    {
                        return false;
                    }
                }
                // The outer contour has already been seen, so previous is never 0 here. Setting
                // contour back to previous keeps the advance below on the correct next contour.
                portion.cycles[previous].NextContour = portion.cycles[contour].NextContour;
                portion.cycles[contour].NextContour = 0;
                contour = previous;
            }
            previous = contour;
            contour = portion.cycles[contour].NextContour;
        } while (contour != 0);
        // A single outer contour means there is nothing to move; holes stay where they are.
        if (outerCount == 1)
        {
            return true;
        }
        // New faces sit at entries 1 to outerCount after this decrement.
        outerCount--;
        l = 0;
        current = portion.faces[face].FirstContour;
        previous = 0;
        do
        {
            // With moved contours unlinked, the face's chain lines up entry for entry with the
            // recorded loops, so l moves along with current.
            if (loops[l].Scale > 0)
            {
                previous = current;
                current = portion.cycles[current].NextContour;
                l++;
                continue;
            }
            int found = 0;
            for (k = 1; k <= outerCount; k++)
            {
                m = portion.faces[loops[k].Y].FirstContour;
                // A new face is skipped when the hole's magnitude exceeds that face's outer
                // Rotation value.
                if (-loops[l].Scale > loops[k].Rotation)
                {
                    continue;
                }
                if (IsContourInside(portion, face, current, m))
                {
                    loops[found].Flags = m;
                    found++;
                    if (found == loops.Length)
                    {
                        if ((loops = ExpandArrayCapacity(loops, loops.Length)) == null)
                        {
                            return false;
                        }
                    }
                }
            }
            if (found == 0)
            {
                previous = current;
                current = portion.cycles[current].NextContour;
                l++;
                continue;
            }
            // The original outer contour is tested only after at least one new face has matched.
            if (IsContourInside(portion, face, current, firstOuter))
            {
                loops[found].Flags = firstOuter;
                found++;
            }
            if (found == 1)
            {
                m = loops[0].Flags;
                if (previous == 0)
                {
                    portion.faces[face].FirstContour = portion.cycles[current].NextContour;
                }
                else
                {
                    portion.cycles[previous].NextContour = portion.cycles[current].NextContour;
                }
                // The hole is spliced in right after container m, so it joins the face whose chain
                // holds m.
                portion.cycles[current].NextContour = portion.cycles[m].NextContour;
                portion.cycles[m].NextContour = current;
                if (previous == 0)
                {
                    current = portion.faces[face].FirstContour;
                }
                else
                {
                    current = portion.cycles[previous].NextContour;
                }
                l++;
                continue;
            }
            // After this decrement, i and n run from 0 to found inclusive over the containers.
            found--;
            int best = 0;
            outerCandidate = loops[0].Flags;
            for (i = 0; i <= found; i++)
            {
                j = 0;
                for (n = 0; n <= found; n++)
                {
                    // j counts the other containers that candidate i lies inside; the candidate
                    // with the most is the innermost.
                    if (loops[i].Flags != loops[n].Flags && IsContourInside(portion, face, loops[i].Flags, loops[n].Flags))
                    {
                        j++;
                    }
                }
                if (j > best)
                {
                    best = j;
                    outerCandidate = loops[i].Flags;
                }
            }
            if (outerCandidate != firstOuter)
            {
                if (previous == 0)
                {
                    portion.faces[face].FirstContour = portion.cycles[current].NextContour;
                }
                else
                {
                    portion.cycles[previous].NextContour = portion.cycles[current].NextContour;
                }
                portion.cycles[current].NextContour = portion.cycles[outerCandidate].NextContour;
                portion.cycles[outerCandidate].NextContour = current;
                if (previous == 0)
                {
                    current = portion.faces[face].FirstContour;
                }
                else
                {
                    current = portion.cycles[previous].NextContour;
                }
                l++;
                continue;
            }
            previous = current;
            current = portion.cycles[current].NextContour;
            l++;
            continue;
        } while (current > 0);
        return true;
    }

    /// <summary>
    /// Tests one point, the begin vertex of the inner contour's first edge, against the outer
    /// contour. Both are projected onto the two axes left after dropping the largest normal
    /// component; for example, a normal mostly along X gives axes 1 and 2 (Y, Z). An odd crossing
    /// count means inside.
    /// </summary>
    private static bool IsContourInside(Solid.Portion portion, int face, int innerContour, int outerContour)
    {
        int vertex = TransformationUtilities.GetBeginVertex(portion.cycles[innerContour].FirstEdge, portion);
        int axisA, axisB;
        if (Math.Abs(portion.planes[face].X) > Math.Abs(portion.planes[face].Y))
        {
            if (Math.Abs(portion.planes[face].X) > Math.Abs(portion.planes[face].Z))
            {
                axisA = 1;
                axisB = 2;
            }
            else
            {
                axisA = 0;
                axisB = 1;
            }
        }
        else
        {
            if (Math.Abs(portion.planes[face].Y) > Math.Abs(portion.planes[face].Z))
            {
                axisA = 0;
                axisB = 2;
            }
            else
            {
                axisA = 0;
                axisB = 1;
            }
        }
        int j = CountCrossings(portion, vertex, outerContour, axisA, axisB);
        // Integer division makes this true exactly when j is even.
        if (j / 2 * 2 == j)
        {
            return false;
        }
        return true;
    }

    /// <summary>
    /// Casts a ray from the test point and counts the outer edges it crosses. An edge counts when
    /// its xyl coordinates straddle the point's, using a half-open test so a shared vertex counts
    /// once, and its interpolated xyz value lies above the point's. For example, for a square from
    /// (0,0) to (2,2) and the point (1,1), only the top edge counts, giving 1, which means inside.
    /// </summary>
    private static int CountCrossings(Solid.Portion portion, int vertex, int cOut, int xyz, int xyl)
    {
        int edge = portion.cycles[cOut].FirstEdge;
        int first = edge;
        int beV = TransformationUtilities.GetBeginVertex(edge, portion);
        int enV = TransformationUtilities.GetEndVertex(edge, portion);
        int cnt = 0;
        double bX = GetCoordinate(portion, vertex, xyl);
        double bY = GetCoordinate(portion, vertex, xyz);
        do
        {
            // A test vertex that is itself on the outer contour (same index) gives 2, which means
            // not inside.
            if (vertex == beV || vertex == enV) return (2);
            double eX = GetCoordinate(portion, beV, xyl);
            double eY = GetCoordinate(portion, enV, xyl);
            double deX = GetCoordinate(portion, beV, xyz);
            double deY = GetCoordinate(portion, enV, xyz);
            if (eX < bX && eY >= bX || eX >= bX && eY < bX)
            {
                // The straddling test ensures eX and eY differ, so the division never divides by
                // zero.
                if (deX + (deY - deX) * (eX - bX) / (eX - eY) > bY) cnt++;
            }
            edge = TransformationUtilities.GetNextEdge(edge, portion);
            // The next edge's begin vertex is taken from the previous end vertex, which relies on
            // the contour being continuous.
            beV = enV;
            enV = TransformationUtilities.GetEndVertex(edge, portion);
        }
        while (edge != first);
        // 0 and 2 are both even, so this does not change the inside or outside answer.
        if (cnt == 0) cnt = 2;
        return cnt;
    }

    /// <summary>
    /// Axis 0, 1 and 2 select X, Y and Z; any other value yields 0.
    /// </summary>
    private static double GetCoordinate(Solid.Portion portion, int vertex, int xyz)
    {
        double xyV = 0;
        if (xyz == 0)
        {
            xyV = portion.ifk[vertex].X;
        }
        else
        if (xyz == 1)
        {
            xyV = portion.ifk[vertex].Y;
        }
        else
        if (xyz == 2)
        {
            xyV = portion.ifk[vertex].Z;
        }
        return xyV;
    }

    /// <summary>
    /// Reuses the first face slot whose FirstContour is 0, or else appends a face, growing the
    /// arrays by MaxFaceCount/4 when full. Faces are 1-based, so 0 is returned only when resizing
    /// fails, and callers treat it as failure. The new face takes the given contour, gets a zeroed
    /// plane if one exists, and has its label cleared.
    /// </summary>
    private static int AllocateFace(Solid.Portion portion, int contour)
    {
        int iloc, face = 0;
        for (iloc = 1; iloc <= portion.faceCount; iloc++)
        {
            if (portion.faces[iloc].FirstContour == 0)
            {
                face = iloc;
                break;
            }
        }
        if (face == 0)
        {
            if (portion.faceCount == portion.MaxNof)
            {
                if (!ResizePortionArrays(portion, portion.MaxNov, portion.MaxNoe, portion.MaxNof + MaxFaceCount / 4, portion.MaxNoc, 0))
                {
                    return 0;
                }
            }
            face = ++portion.faceCount;
        }
        portion.faces[face].FirstContour = contour;
        // A slot may have no plane object. SeparateFaceLoops assigns a fresh PlaneEquation right
        // after this call in any case.
        if (portion.planes[face] != null)
        {
            portion.planes[face].X = 0;
            portion.planes[face].Y = 0;
            portion.planes[face].Z = 0;
            portion.planes[face].D = 0;
        }
        portion.faces[face].FaceLabel = 0;
        return face;
    }
}
