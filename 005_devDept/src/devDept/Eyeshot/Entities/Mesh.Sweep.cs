/*
 * Builds triangle meshes by sweeping a profile curve, plus optional secondary profiles, along one
 * segment of a path given as an array of curves, and also generates torus geometry. For a segment
 * at index pos, the previous and next segments' tangents give cut planes at the segment ends.
 * Those planes, with matching translations, offsets or rotations of the profiles, let neighbouring
 * swept pieces meet at mitred corners. General curves go through ComputeCapTransforms, then
 * BuildSweepSurface, then CutWithPlanes; line segments use ComputeLineSections and TrimByPlanes;
 * arcs use ComputeArcSections and BuildArcMesh. GenerateTorusGeometry fills the instance's vertex,
 * normal and triangle arrays from precomputed sine and cosine tables.
 */
using devDept.Geometry;
using System;
using System.Collections.Generic;

namespace devDept.Eyeshot.Entities
{
  /// <summary>
  /// Triangular Mesh entity
  /// </summary>
  public partial class Mesh : Entity, IFace, IFaceSelectable, IFaceHost
  {
    /// <summary>
    /// Sweeps along a general curve segment: it computes the end cut planes and front/back
    /// translations, builds a surface that reaches past the segment ends, cuts it back with the
    /// planes and regenerates it.
    /// </summary>
    private static T BuildSweptMesh<T>(ICurve[] curves, int pos, ICurve profile, ICurve[] secondaryProfiles, double extrude, double arrowLength, bool createCaps, bool shortenSide, sweepMethodType type, natureType meshNature) where T : Mesh, new()
    {
      // Index 0 holds the front (start) translation and index 1 the back (end) translation; either
      // stays null when that end has no cut plane.
      Transformation[] frontBackTransforms = new Transformation[2];

      Plane[] cutPlanes = new Plane[2];
      // Half of extrude is the length scale, so with extrude 10 the extra front and back profile
      // rows are translated by 5 times the end tangents, which leaves material for the cut planes
      // to trim.
      ComputeCapTransforms(curves, pos, extrude / 2, shortenSide, out cutPlanes[0], out cutPlanes[1], out frontBackTransforms[0], out frontBackTransforms[1]);

      // The false shortenSide argument means BuildSweepSurface does not merge cap meshes here; any
      // cap it builds is used only for the normal-direction test.
      T mesh = BuildSweepSurface<T>(curves, pos, profile, secondaryProfiles, frontBackTransforms, arrowLength, createCaps, false, type, meshNature);

      // Cutting must follow surface construction, because the extra front/back rows are what
      // extend the surface across the cut planes.
      CutWithPlanes(mesh, cutPlanes);

      // Regen after the cut so the mesh reflects the trimmed geometry.
      mesh.Regen(arrowLength);

      return mesh;
    }

    /// <summary>
    /// Builds a grid surface with one row of profile points per sweep frame, plus an optional extra
    /// row before and after. Secondary profiles get their own grids, which are merged with the main
    /// one. When caps are requested for a closed profile, the first cap also sets the normal
    /// direction of the result.
    /// </summary>
    internal static T BuildSweepSurface<T>(ICurve[] curves, int pos, ICurve profile, ICurve[] secondaryProfiles, Transformation[] frontBackTransforms, double arrowLength,
      bool createCaps, bool shortenSide, sweepMethodType type, natureType meshNature) where T : Mesh, new()
    {
      // CLONES AND COMPUTES PROFILES
      Entity profileCurve = (Entity)((Entity)profile).Clone();
      // The clone is regenerated with the same arrowLength that ComputeProfilePoints uses, so its
      // vertex count matches the row width of the point grid built there.
      profileCurve.Regen(arrowLength);

      // One frame plane per profile row; the number of planes fixes the number of main rows.
      Plane[] cutPlanes = UtilityEx.ComputeSweepFrames((Curve)curves[pos], null, type);

      #region COUNTS PROFILE POINTS
      int pointsPerProfile = profileCurve.Vertices.Length;
      // A closed profile gets one extra column that repeats its first vertex, so the grid closes
      // the seam: 12 tessellated vertices give 13 points per row.
      if (((ICurve)profileCurve).IsClosed)
        pointsPerProfile++;
      #endregion

      #region COUNTS PROFILES
      // Stays empty when there are no secondary profiles.
      ICurve[] secondary = new ICurve[0];

      int numberOfProfiles = cutPlanes.Length;

      // Each non-null transform adds one row, at the front or the back: 20 frames with both
      // transforms give 22 rows.
      int transformOptions = 0;
      if (frontBackTransforms[0] != null)
        transformOptions++;
      if (frontBackTransforms[1] != null)
        transformOptions++;

      #endregion

      #region ADD MAIN PROFILE VERTICES
      Point3D[] vertices;
      // The original profile is passed; ComputeProfilePoints clones it, so the caller's curve is
      // not rotated.
      ComputeProfilePoints(profile, frontBackTransforms[0], frontBackTransforms[1], cutPlanes, arrowLength, out vertices);

      IndexTriangle[] triangles;
      // The row count must equal vertices.Length divided by pointsPerProfile, or
      // BuildGridTriangles sizes its array wrongly.
      BuildGridTriangles(vertices, pointsPerProfile, numberOfProfiles + transformOptions, meshNature, out triangles);
      #endregion

      #region IF SECONDARY ADD SECONDARY PROFILE VERTICES
      if (secondaryProfiles != null)
      {
        secondary = new ICurve[secondaryProfiles.Length];
        // Slot 0 holds the main profile grid and slot i + 1 holds secondary profile i, in the
        // layout MergeLoops receives below.
        Point3D[][] verticesArr = new Point3D[(secondaryProfiles.Length + 1)][];
        IndexTriangle[][] trianglesArr = new IndexTriangle[(secondaryProfiles.Length + 1)][];
        verticesArr[0] = vertices; trianglesArr[0] = triangles;
        for (int i = 0; i < secondaryProfiles.Length; i++)
        {
          // This clone only provides the tessellated vertex count; the grid points come from
          // ComputeProfilePoints on the original secondary curve.
          secondary[i] = (ICurve)((Entity)secondaryProfiles[i]).Clone();
          ((Entity)secondary[i]).Regen(arrowLength);
          ComputeProfilePoints(secondaryProfiles[i], frontBackTransforms[0], frontBackTransforms[1], cutPlanes, arrowLength, out verticesArr[i + 1]);
          // The column count always adds one for a repeated seam point, as for a closed profile.
          BuildGridTriangles(verticesArr[i + 1], ((Entity)secondary[i]).Vertices.Length + 1, numberOfProfiles + transformOptions, meshNature, out trianglesArr[i + 1]);
        }
        // Offset 0 is passed to MergeLoops; the merged arrays replace vertices and triangles for
        // the cleaning step.
        MergeLoops(0, verticesArr, trianglesArr, out vertices, out triangles);
      }
      #endregion

      #region CLEANS TRIANGLES AND VERTICES
      List<IndexTriangle> finalTriangles;
      List<Point3D> finalVertices;
      // Only the cleaned lists go into the mesh; the raw grid arrays are not used afterwards.
      Utility.CleanTriangles(triangles, vertices, out finalTriangles, out finalVertices);
      #endregion

      // The new mesh's fields are assigned directly, without any constructor logic that takes
      // geometry.
      T mesh = new T();
      mesh._triangles = finalTriangles.ToArray();
      mesh.vertices = finalVertices.ToArray();
      mesh._meshNature = meshNature;

      T meshCap = null;
      // Caps need a closed profile as well as the createCaps request; otherwise the surface is
      // returned unflipped.
      if (profile.IsClosed && createCaps)
      {
        meshCap = CreatePlanar<T>(profile, secondaryProfiles, arrowLength, meshNature);

        // Only in this branch are the caps moved into place and merged; without shortenSide
        // meshCap stays at the profile's own position and serves only the facing test below.
        if (shortenSide)
        {
          // The front cap gets the same translation as the front profile row, so it closes that
          // row.
          if (frontBackTransforms[0] != null)
            meshCap.TransformBy(frontBackTransforms[0]);

          T meshCap2 = CreatePlanar<T>(profile, secondaryProfiles, arrowLength, meshNature);
          // The second cap is aligned from the first frame to the last one, and the back
          // translation is then combined in, so it closes the back row.
          Transformation tr = new Align3D(cutPlanes[0], cutPlanes[cutPlanes.Length - 1]);
          if (frontBackTransforms[1] != null)
            tr *= frontBackTransforms[1];

          meshCap2.TransformBy(tr);

          // The merge returns a new mesh that replaces the surface-only mesh.
          mesh = MergeMeshes<T>(new T[] { mesh, meshCap, meshCap2 });
        }

        // If the first cap does not face along the path's start tangent, the whole result is
        // flipped, including merged caps.
        if (meshCap != null && !UtilityEx.IsFacingDirection(meshCap._triangles, meshCap.Vertices, curves[pos].StartTangent))
          mesh.FlipNormal();
      }

      return mesh;
    }

    /// <summary>
    /// Fills a row-major grid in which point j of row r sits at index j + r * pointsPerProfile. The
    /// rows are the front copy (if any), then one row per cut plane, then the back copy (if any).
    /// With 5 points per row, 3 planes and both transforms, the array has 25 points and the frame
    /// rows start at index 5.
    /// </summary>
    private static void ComputeProfilePoints(ICurve curve, Transformation frontTransform, Transformation backTransform, Plane[] cutPlanes, double arrowLength, out Point3D[] vertices)
    {
      Entity entity = (Entity)((Entity)curve).Clone();
      entity.Regen(arrowLength);

      // The same seam rule as in BuildSweepSurface: a closed curve adds one column that repeats
      // vertex 0.
      int pointsPerProfile = ((ICurve)entity).IsClosed ? entity.Vertices.Length + 1 : entity.Vertices.Length;

      int numberOfProfiles = cutPlanes.Length;
      int frontOffset = 0;
      int transformOptions = 0;
      if (frontTransform != null)
        transformOptions++;
      if (backTransform != null)
        transformOptions++;
      vertices = new Point3D[pointsPerProfile * (numberOfProfiles + transformOptions)];

      if (frontTransform != null)
      {
        // The front copy is taken before any rotation, so it is a translated copy of the profile
        // as placed at the first frame.
        Entity eFront = (Entity)entity.Clone();
        eFront.TransformBy(frontTransform);
        eFront.Regen(arrowLength);
        // frontOffset shifts the frame rows down by one row when a front row exists.
        frontOffset++;

        for (int j = 0; j < pointsPerProfile; j++)
        {
          // The extra seam column of a closed curve copies vertex 0 instead of reading past the
          // tessellation.
          if ((!((ICurve)eFront).IsClosed) || j < pointsPerProfile - 1)
            vertices[j] = (Point3D)eFront.Vertices[j].Clone();
          else
            vertices[j] = (Point3D)eFront.Vertices[0].Clone();
        }
      }

      for (int i = 0; i < numberOfProfiles; i++)
      {
        // Rotations accumulate on the same entity, so each step only maps the previous frame to
        // the next; row 0 uses the profile where the caller placed it.
        if (i > 0)
        {
          Transformation tr = new Transformation();
          tr.Rotation(cutPlanes[i - 1], cutPlanes[i]);
          entity.TransformBy(tr);
          entity.Regen(arrowLength);
        }

        for (int j = 0; j < pointsPerProfile; j++)
        {
          if ((!((ICurve)entity).IsClosed) || j < pointsPerProfile - 1)
            vertices[j + (i + frontOffset) * pointsPerProfile] = (Point3D)entity.Vertices[j].Clone();
          else
            vertices[j + (i + frontOffset) * pointsPerProfile] = (Point3D)entity.Vertices[0].Clone();
        }

      }

      if (backTransform != null)
      {
        // The back copy starts from the entity after its last rotation, so it is the profile at
        // the final frame, then translated.
        Entity eBack = (Entity)entity.Clone();
        eBack.TransformBy(backTransform);
        eBack.Regen(arrowLength);

        for (int j = 0; j < pointsPerProfile; j++)
        {
          if ((!((ICurve)eBack).IsClosed) || j < pointsPerProfile - 1)
            vertices[vertices.Length - pointsPerProfile + j] = (Point3D)eBack.Vertices[j].Clone();
          else
            vertices[vertices.Length - pointsPerProfile + j] = (Point3D)eBack.Vertices[0].Clone();
        }

      }
    }

    /// <summary>
    /// Emits two triangles for each quad between row r and row r + 1 at columns c and c + 1. With 5
    /// points per row and 3 rows, i runs from 0 to 9, skipping 4 and 9, which gives 8 quads and 16
    /// triangles, matching (5-1)*(3-1)*2.
    /// </summary>
    private static void BuildGridTriangles(Point3D[] vertices, int pointsPerProfile, int numberOfProfiles, natureType meshNature, out IndexTriangle[] triangles)
    {

      triangles = new IndexTriangle[(pointsPerProfile - 1) * (numberOfProfiles - 1) * 2];

      int j = 0;
      // Stopping pointsPerProfile short of the end keeps i + pointsPerProfile + 1 inside the
      // array, because the last row has no row after it.
      for (int i = 0; i < vertices.Length - pointsPerProfile; i++)
      {
        // The last column has no right neighbour in its row, so no quad starts there.
        if (i % pointsPerProfile != pointsPerProfile - 1)
        {
          // Both triangles of the quad share the diagonal from i + pointsPerProfile to i + 1, with
          // the same winding.
          IndexTriangle tri = UtilityEx.CreateTriangleWithVertices(meshNature, i + pointsPerProfile, i, i + 1);
          triangles[j] = tri;
          j++;

          tri = UtilityEx.CreateTriangleWithVertices(meshNature, i + pointsPerProfile, i + 1, i + pointsPerProfile + 1);
          triangles[j] = tri;
          j++;
        }
      }
    }

    /// <summary>
    /// For path segment pos, the start cut plane comes from the previous segment's tangent and the
    /// end cut plane from the next segment's tangent. With shortenSide, the first and last segments
    /// wrap around to each other as in a closed path. A translation is produced only when
    /// Utility.GetCutPlane reports success, so front and back can be null while the planes have
    /// been written.
    /// </summary>
    internal static void ComputeCapTransforms(ICurve[] curves, int pos, double lengthScale, bool shortenSide, out Plane cutPlane1, out Plane cutPlane2, out Transformation front, out Transformation back)
    {
      Curve curve = (Curve)curves[pos];
      Vector3D tg, oithg;
      cutPlane1 = cutPlane2 = null;

      // The start tangent is cloned because it is negated and scaled below.
      tg = (Vector3D)curve.StartTangent.Clone();

      back = front = null;

      #region TRIM PERIMETER OF FIRST SIDE OF EXTRUDED MESH
      // The first segment only gets a start plane when shortenSide makes the path wrap to its last
      // segment.
      if (pos > 0 || pos == 0 & shortenSide)
      {
        if (pos > 0)
          oithg = UtilityEx.GetCurveTangent(curves[pos - 1], true);
        else
          oithg = UtilityEx.GetCurveTangent(curves[curves.Length - 1], true);

        Vector3D angleI;
        if (Utility.GetCutPlane(tg, oithg, curve.StartPoint, true, out cutPlane1, out angleI))
        {
          tg.Negate();
          tg *= lengthScale;
          // The translation is the negated start tangent scaled by lengthScale: tangent (1,0,0)
          // with scale 5 gives (-5,0,0), pushing the front row back past the start.
          front = new Translation(tg.X, tg.Y, tg.Z);
        }
      }
      #endregion


      #region TRIM PERIMETER OF SECOND SIDE OF EXTRUDED MESH
      // The last segment only gets an end plane when shortenSide wraps it to segment 0.
      if (pos < curves.Length - 1 || (pos == curves.Length - 1 & shortenSide))
      {
        tg = curve.EndTangent;
        if (shortenSide && pos == curves.Length - 1)
          oithg = UtilityEx.GetCurveTangent(curves[0], false);
        else
          oithg = UtilityEx.GetCurveTangent(curves[pos + 1], false);

        Vector3D angleI;
        if (Utility.GetCutPlane(tg, oithg, curve.EndPoint, false, out cutPlane2, out angleI))
        {
          tg *= lengthScale;

          // Unlike the front, the end tangent is not negated, so the back row moves forward past
          // the end point.
          back = new Translation(tg.X, tg.Y, tg.Z);
        }
      }
      #endregion
    }

    /// <summary>
    /// Sweeps a straight segment: the profiles are moved to the possibly offset start point and
    /// extruded along the boundary line. Then each pair of matching bottom/top vertices is slid
    /// onto the cut planes, which mitres the ends without changing the triangle topology.
    /// </summary>
    private static T BuildLineSweep<T>(ICurve[] curves, int pos, ICurve profile, IList<ICurve> secondaryProfiles, double lengthScale, double arrowLength,
      bool createCaps, bool shortenSide, natureType meshNature) where T : Mesh, new()
    {
      #region CREATE SEED PROFILE SURFACE
      Plane[] cutPlanes = new Plane[2];

      Line boundaryCurve; ICurve outSideProfile; IList<ICurve> outSideSideProfile;
      ComputeLineSections(curves, pos, profile, secondaryProfiles, lengthScale, out boundaryCurve, out cutPlanes[0], out cutPlanes[1], out outSideProfile, out outSideSideProfile, shortenSide);

      // The extrusion vector is the boundary line's full displacement, so the extruded length
      // includes any offsets added at either end.
      Vector3D tgBoundary = new Vector3D((boundaryCurve.EndPoint - boundaryCurve.StartPoint).ToArray());

      int pointsPerProfile;
      int[] secondaryProfilesPointPerProfile;
      T mesh = CreateFromCurvesWithCounts<T>(outSideProfile, outSideSideProfile, arrowLength, tgBoundary, false, createCaps, meshNature, out pointsPerProfile, out secondaryProfilesPointPerProfile);
      #endregion

      #region BRING THE UPPER SIDE CLOSER
      if (profile.IsClosed)
        pointsPerProfile--; // Last Point and First Point are Same for CurveClosed
      // Vertex j in the first block pairs with vertex j + pointsPerProfile in the second; with 8
      // points the pairs run from (0,8) to (7,15).
      TrimByPlanes(mesh, cutPlanes, 0, pointsPerProfile, pointsPerProfile);

      if (outSideSideProfile != null)
      {
        // The indexing treats the vertices as consecutive blocks, a bottom row then a top row for
        // each profile, so the secondary profiles start after the main profile's two rows.
        int pos2 = pointsPerProfile * 2;
        for (int k = 0; k < outSideSideProfile.Count; k++)
        {
          // Each secondary count is also reduced by one for its repeated seam point.
          pointsPerProfile = secondaryProfilesPointPerProfile[k] - 1;
          TrimByPlanes(mesh, cutPlanes, pos2, pos2 + pointsPerProfile, pointsPerProfile);
          pos2 += pointsPerProfile * 2;
        }
      }
      #endregion

      return mesh;
    }

    /// <summary>
    /// Moves vertex pairs onto each non-null cut plane. Each pair is index j and j + iterations,
    /// for every j from startIndex up to endIndex - 1.
    /// </summary>
    static void TrimByPlanes(Mesh mesh, Plane[] cutPlanes, int startIndex, int endIndex, int iterations)
    {
      // A missing bounding box is computed first, because its diagonal is needed as an argument
      // below.
      if (mesh.BoxMin == null || mesh.BoxMax == null)
        mesh.Regen(0);

      // The full box diagonal is computed here and handed on as the boxSize argument.
      double halfSize = mesh.BoxSize.Diagonal;
      foreach (Plane cutPlane in cutPlanes)
      {
        if (cutPlane == null)
          continue;

        for (int j = startIndex; j < endIndex; j++)
          ClipSegmentToPlane(mesh.Vertices, cutPlane, j, j + iterations, halfSize);
      }
    }

    /// <summary>
    /// Works on the segment between vertex i and vertex j. If the segment crosses the plane, the
    /// endpoint on the far side from i is moved onto the intersection; if it does not, the point
    /// with the larger signed distance is collapsed onto the other. The return value reports the
    /// crossing; TrimByPlanes ignores it.
    /// </summary>
    static bool ClipSegmentToPlane(Point3D[] vertices, Plane plane, int i, int j, double boxSize)
    {
      double originalDistance = plane.DistanceTo(vertices[i]);

      Point3D tempPoint;
      bool found = (new Segment3D(vertices[i], vertices[j])).IntersectWith(plane, out tempPoint);

      if (found)
      {
        // With i at distance -2 and j at +3, i is at or behind the plane, so j moves to the
        // crossing point; with i at +2 and j at -3, i moves instead.
        if (originalDistance < 0 || Utility.AreEqual(originalDistance, 0, boxSize))
          vertices[j] = tempPoint;
        else
          vertices[i] = tempPoint;
      }
      else
      {
        // TO FIND OUT IF THE FIRST POINTS IS THE ONE THAT NEEDS TO BE COLLAPSED

        double distanceOfSecond = plane.DistanceTo(vertices[j]);

        // With i at distance 1 and j at 4 there is no crossing, so j becomes a copy of i and the
        // quad between them degenerates.
        if (distanceOfSecond > originalDistance)
          vertices[j] = (Point3D)vertices[i].Clone();
        else
          vertices[i] = (Point3D)vertices[j].Clone();

      }

      return found;
    }

    /// <summary>
    /// Applies each non-null plane in array order with PlaneSide.Positive, so a missing end plane
    /// leaves that end uncut.
    /// </summary>
    static void CutWithPlanes(Mesh mesh, Plane[] cutPlanes)
    {
      foreach (Plane cutPlane in cutPlanes)
      {
        if (cutPlane == null)
          continue;

        mesh.CutWithPlane(cutPlane, PlaneSide.Positive);
      }
    }

    /// <summary>
    /// Computes the boundary line for a straight segment, from A to B, together with translated
    /// copies of the profiles. A start cut plane recomputes A by Utility.OffsetPoint from the end
    /// and start points and lengthScale, and the profiles move by A minus the start point so they
    /// sit at A. An end cut plane only recomputes B; the profiles are not moved for it.
    /// </summary>
    internal static void ComputeLineSections(ICurve[] curves, int pos, ICurve profile, IList<ICurve> secondaryProfiles, double lengthScale,
      out Line boundaryCurve, out Plane cutPlane1, out Plane cutPlane2, out ICurve outSideProfile, out IList<ICurve> outSideSideProfile, bool shortenSide)
    {
      Line cornerLine = (Line)curves[pos];
      Vector3D tg, oithg, d;
      int i;
      Point3D A = cornerLine.StartPoint, B = cornerLine.EndPoint;

      cutPlane1 = cutPlane2 = null;

      tg = cornerLine.Tangent;

      outSideProfile = (ICurve)((Entity)profile).Clone();

      // By default the outputs are plain clones at the original position; they are replaced by
      // translated copies when a start plane is found.
      outSideSideProfile = new List<ICurve>();
      for (i = 0; secondaryProfiles != null && i < secondaryProfiles.Count; i++)
        outSideSideProfile.Add((ICurve)((Entity)secondaryProfiles[i]).Clone());

      #region TRIM PERIMETER OF FIRST SIDE OF EXTRUDED MESH
      // Segment 0 is handled by the shortenSide block further down, which wraps to the last
      // segment.
      if (pos > 0)
      {
        oithg = UtilityEx.GetCurveTangent(curves[pos - 1], true);

        Vector3D angle;
        if (Utility.GetCutPlane(tg, oithg, cornerLine.StartPoint, true, out cutPlane1, out angle))
        {
          Utility.OffsetPoint(cornerLine.EndPoint, cornerLine.StartPoint, lengthScale, out A);
          d = Vector3D.Subtract(A, cornerLine.StartPoint);

          ((Entity)outSideProfile).Translate(d);

          if (secondaryProfiles != null)
          {
            outSideSideProfile = new ICurve[secondaryProfiles.Count];
            for (i = 0; i < secondaryProfiles.Count; i++)
            {
              outSideSideProfile[i] = (ICurve)((Entity)secondaryProfiles[i]).Clone();
              ((Entity)outSideSideProfile[i]).Translate(d);
            }
          }
        }
      }
      #endregion

      #region TRIM PERIMETER OF SECOND SIDE OF EXTRUDED MESH
      // Only B changes here, so the extrusion in BuildLineSweep lengthens toward the end plane.
      if (pos < curves.Length - 1 || (pos == curves.Length - 1 & shortenSide))
      {
        if (shortenSide && pos == curves.Length - 1)
          oithg = UtilityEx.GetCurveTangent(curves[0], false);
        else
          oithg = UtilityEx.GetCurveTangent(curves[pos + 1], false);

        Vector3D angle;
        if (Utility.GetCutPlane(tg, oithg, cornerLine.EndPoint, false, out cutPlane2, out angle))
        {
          Utility.OffsetPoint(cornerLine.StartPoint, cornerLine.EndPoint, lengthScale, out B);
        }
      }
      #endregion

      #region USED WHEN WE HAVE Z EXTRUSION BUT NO CUT PLANE
      // Repeats the start-side step for the first segment with wraparound to the last one. The
      // profiles are re-cloned and translated even when no plane is found; in that case A is still
      // the start point and d is zero.
      if (pos == 0 & shortenSide)
      {
        oithg = UtilityEx.GetCurveTangent(curves[curves.Length - 1], true);

        Vector3D otherSideAngle;
        if (Utility.GetCutPlane(tg, oithg, cornerLine.StartPoint, true, out cutPlane1, out otherSideAngle))
        {
          Utility.OffsetPoint(cornerLine.EndPoint, cornerLine.StartPoint, lengthScale, out A);
        }

        d = Vector3D.Subtract(A, cornerLine.StartPoint);
        outSideProfile = (ICurve)((Entity)profile).Clone();
        ((Entity)outSideProfile).Translate(d);

        if (secondaryProfiles != null)
        {
          outSideSideProfile = new ICurve[secondaryProfiles.Count];
          for (i = 0; i < secondaryProfiles.Count; i++)
          {
            outSideSideProfile[i] = (ICurve)((Entity)secondaryProfiles[i]).Clone();
            ((Entity)outSideSideProfile[i]).Translate(d);
          }
        }
      }
      #endregion

      boundaryCurve = new Line(A, B);
    }

    /// <summary>
    /// Sweeps along an arc segment by revolving the profiles about the arc axis. When
    /// ComputeArcSections returns only the boundary arc, one revolved mesh is cut by both planes.
    /// When it also returns a second arc, the boundary arc's mesh is cut by the start plane only,
    /// and a second mesh on the other arc is cut by the end plane and merged in.
    /// </summary>
    private static T BuildArcSweep<T>(ICurve[] curves, int pos, ICurve profile, IList<ICurve> secondaryProfiles, double arrowLength, bool createCaps, natureType meshNature, bool shortenSide) where T : Mesh, new()
    {
      #region COMPUTE POINTS FOR OUTSIDE SURFACE

      Arc arc1, arc2;

      #region ARC FOR LOCATION
      Plane[] cutPlanes = new Plane[2];
      ICurve otherSideCurve1;
      IList<ICurve> otherSideCurve2;
      ComputeArcSections(curves, pos, profile, secondaryProfiles, arrowLength, out arc1, out arc2, out cutPlanes[0], out cutPlanes[1], out otherSideCurve1, out otherSideCurve2, shortenSide);
      #endregion

      #region PROFILES
      ICurve sweepCurve;
      IList<ICurve> curve2;

      // The clone is used for the main surface, so the two-arc case can reverse the original
      // otherSide curves in place for the second surface without affecting the first.
      sweepCurve = (ICurve)((Entity)otherSideCurve1).Clone();

      curve2 = new List<ICurve>();
      // curve2 stays empty without secondary profiles, so the reversal loops below do nothing.
      if (secondaryProfiles != null)
        foreach (ICurve curve in otherSideCurve2)
          curve2.Add((ICurve)((Entity)curve).Clone());

      #endregion

      if (arc2 == null)
      {
        sweepCurve.Reverse();
        for (int i = 0; i < curve2.Count; i++)
          curve2[i].Reverse();
      }
      else
      {
        otherSideCurve1.Reverse();
        for (int i = 0; i < curve2.Count; i++)
          otherSideCurve2[i].Reverse();
      }
      #endregion

      #region CREATES MAIN SURFACE
      // The end plane is given to the main mesh only in the single-arc case; with two arcs it
      // belongs to the second mesh.
      T mesh = BuildArcMesh<T>(sweepCurve, curve2, arrowLength, arc1, cutPlanes[0], arc2 == null ? cutPlanes[1] : null, createCaps, meshNature);

      if (arc2 == null)
        return mesh;
      #endregion

      #region CREATES SECONDARY SURFACE
      T meshCap2 = BuildArcMesh<T>(otherSideCurve1, otherSideCurve2, arrowLength, arc2, cutPlanes[1], null, createCaps, meshNature);

      // The second mesh is merged into the first, so the result is one mesh covering both arcs.
      if (meshCap2 != null)
        mesh.MergeWith(meshCap2, true, true);
      #endregion

      return mesh;
    }

    /// <summary>
    /// Splits an arc segment into a boundary arc and an optional second arc, given as parameter
    /// angles, and rotates the profiles to where the boundary arc's revolution starts. half is half
    /// the arc's sweep. For a domain [0, π/2] with only an end cut plane, the main range becomes
    /// [π/4, π/2 + up] and the boundary becomes [π/4, 0]. Because these differ, cutLine1 is
    /// returned as well.
    /// </summary>
    internal static void ComputeArcSections(ICurve[] curves, int pos, ICurve profile, IList<ICurve> secondaryProfiles, double arrowLength,
      out Arc boundaryCurve, out Arc cutLine1, out Plane cutPlane1, out Plane cutPlane2, out ICurve outSideProfile, out IList<ICurve> outSideSideProfile, bool shortenSide)
    {
      #region COMPLETE ARC
      Arc cornerLine = (Arc)curves[pos];

      ((Entity)profile).Regen(arrowLength);
      double half = cornerLine.AngleInRadians / 2;

      double mainStartAngle = cornerLine.Domain.t0;
      double mainEndAngle = cornerLine.Domain.t1;

      double boundaryStartAngle = mainStartAngle;
      double boundaryEndAngle = mainEndAngle;
      #endregion

      cutPlane1 = cutPlane2 = null;
      cutLine1 = null;

      Vector3D tg = cornerLine.TangentAt(cornerLine.Domain.t0);

      // Without any trim the outputs are the input objects themselves, not copies.
      outSideProfile = profile;

      outSideSideProfile = secondaryProfiles;

      Vector3D oithg;

      #region TRIM PERIMETER OF FIRST SIDE OF EXTRUDED MESH
      if (pos > 0)
      {
        oithg = UtilityEx.GetCurveTangent(curves[pos - 1], true);

        Vector3D angle;
        if (Utility.GetCutPlane(tg, oithg, cornerLine.StartPoint, true, out cutPlane1, out angle))
        {
          // The profiles are rotated by half the sweep, to the arc's midpoint angle, from which
          // the boundary arc runs back toward the start.
          RotateSections(profile, secondaryProfiles, half, cornerLine, out outSideProfile, out outSideSideProfile);

          mainStartAngle += half;

          double up = UtilityEx.ComputeTangentAngle(((Entity)profile).Vertices, cornerLine.Center, cornerLine.StartPoint, cornerLine.StartPoint, cornerLine.StartTangent);
          // boundaryEndAngle becomes the domain start minus up, so the boundary arc runs from the
          // midpoint back past the start by the angle up from ComputeTangentAngle.
          boundaryEndAngle = mainStartAngle - half - up;
          boundaryStartAngle = mainStartAngle;
        }
      }
      #endregion

      #region TRIM PERIMETER OF SECOND SIDE OF EXTRUDED MESH
      if (pos < curves.Length - 1 || (pos == curves.Length - 1 & shortenSide))
      {
        if (shortenSide && pos == curves.Length - 1)
          oithg = UtilityEx.GetCurveTangent(curves[0], false);
        else
          oithg = UtilityEx.GetCurveTangent(curves[pos + 1], false);

        tg = cornerLine.TangentAt(cornerLine.Domain.t1);

        Vector3D angle;
        if (Utility.GetCutPlane(tg, oithg, cornerLine.EndPoint, false, out cutPlane2, out angle))
        {
          mainStartAngle = cornerLine.Domain.t0 + half;

          double up = UtilityEx.ComputeTangentAngle(((Entity)profile).Vertices, cornerLine.Center, cornerLine.StartPoint, cornerLine.EndPoint, cornerLine.EndTangent);
          // The main arc runs from the midpoint to the domain end plus the extra angle up,
          // reaching beyond the end toward the end cut plane.
          mainEndAngle = mainStartAngle + half + up;

          // The exact comparison checks whether the start-side block left the boundary untouched;
          // only then is the boundary reset to run from the midpoint back to the domain start,
          // with the profiles rotated to match.
          if (boundaryStartAngle == cornerLine.Domain.t0)
          {
            boundaryStartAngle = mainStartAngle;
            boundaryEndAngle = boundaryStartAngle - half;

            RotateSections(profile, secondaryProfiles, half, cornerLine, out outSideProfile, out outSideSideProfile);

          }
        }
      }
      #endregion

      #region USED WHEN WE HAVE Z EXTRUSION BUT NO CUT PLANE
      // For the first segment with wraparound, the start side is handled against the last segment;
      // the angles are set with the same formulas as the end-side block.
      if (pos == 0 & shortenSide)
      {
        oithg = UtilityEx.GetCurveTangent(curves[curves.Length - 1], true);

        tg = cornerLine.TangentAt(cornerLine.Domain.t0);

        Vector3D angle;
        if (Utility.GetCutPlane(tg, oithg, cornerLine.StartPoint, true, out cutPlane1, out angle))
        {
          mainStartAngle = cornerLine.Domain.t0 + half;

          double up = UtilityEx.ComputeTangentAngle(((Entity)profile).Vertices, cornerLine.Center, cornerLine.StartPoint, cornerLine.StartPoint, cornerLine.StartTangent);
          mainEndAngle = mainStartAngle + half + up;

          if (boundaryStartAngle == cornerLine.Domain.t0)
          {
            boundaryStartAngle = mainStartAngle;
            boundaryEndAngle = boundaryStartAngle - half;

            RotateSections(profile, secondaryProfiles, half, cornerLine, out outSideProfile, out outSideSideProfile);
          }

        }
      }
      #endregion

      boundaryCurve = new Arc(cornerLine.Plane, cornerLine.Center, cornerLine.Radius, boundaryStartAngle, boundaryEndAngle);

      // The second arc is created only when the main range differs from the boundary range;
      // otherwise cutLine1 stays null and BuildArcSweep builds a single mesh.
      if (boundaryStartAngle != mainStartAngle || boundaryEndAngle != mainEndAngle)
        cutLine1 = new Arc(cornerLine.Plane, cornerLine.Center, cornerLine.Radius, mainStartAngle, mainEndAngle);
    }

    /// <summary>
    /// Returns copies of the profile and the secondary profiles, rotated by angle about the arc
    /// plane's Z axis through the arc center; a null secondary list is passed through as null.
    /// </summary>
    private static void RotateSections(ICurve otherSide, IList<ICurve> secondaryProfile, double angle, Arc cornerLine, out ICurve outSideProfile, out IList<ICurve> outSideSideProfile)
    {
      outSideProfile = (ICurve)((Entity)otherSide).Clone();
      ((Entity)outSideProfile).Rotate(angle, cornerLine.Plane.AxisZ, cornerLine.Center);

      if (secondaryProfile != null)
      {
        outSideSideProfile = new ICurve[secondaryProfile.Count];
        for (int i = 0; i < secondaryProfile.Count; i++)
        {
          outSideSideProfile[i] = (ICurve)((Entity)secondaryProfile[i]).Clone();
          ((Entity)outSideSideProfile[i]).Rotate(angle, cornerLine.Plane.AxisZ, cornerLine.Center);
        }
      }
      else
        outSideSideProfile = secondaryProfile;
    }

    private static T BuildArcMesh<T>(ICurve curve1, IList<ICurve> curve2, double arrowLength, Arc arc1,
      Plane startPlane, Plane endPlane, bool createCaps, natureType meshNature) where T : Mesh, new()
    {
      // The segment count comes from the arc radius and sweep angle, with arrowLength as the chord
      // tolerance and π/4 as the last argument.
      int segments1 = Utility.NumberOfSegments(arc1.Radius, arc1.AngleInRadians, arrowLength, Math.PI / 4);

      IList<Point3D> verticesEnt;
      IList<IList<Point3D>> verticesEnt2;
      bool tangent;
      UtilityEx.RegenerateProfilesAndTestLine(curve1, curve2, arc1.Plane.AxisZ, arc1.Center, arrowLength, out verticesEnt, out verticesEnt2, out tangent, createCaps);

      Plane[] cutPlanes = new Plane[] { startPlane, endPlane };

      // The revolution runs from angle 0 through the arc's full sweep, about the arc axis through
      // its center, starting from wherever the profiles currently lie.
      T tempMesh = BuildRevolvedPlanar<Point3D, T>(null, verticesEnt, verticesEnt2, 0.0, arc1.AngleInRadians, arc1.Plane.AxisZ, arc1.Center, segments1, false, tangent, createCaps, meshNature);
      if (tempMesh == null)
        throw new ArithmeticException(string.Concat(MessageCatalog.GetString(-510375424), arc1.Radius));

      // Either plane may be null and is then skipped, which leaves that end of the revolved mesh
      // uncut.
      CutWithPlanes(tempMesh, cutPlanes);

      return tempMesh;
    }

    /// <summary>
    /// Collects each input mesh's Vertices and _triangles arrays in input order, and MergeLoops
    /// writes the merged result straight into the new mesh's fields, using pointsPerProfiles as its
    /// offset argument.
    /// </summary>
    internal static Mesh JoinMeshes(Mesh[] meshes, int pointsPerProfiles, natureType meshNature)
    {
      Point3D[][] vertices = new Point3D[meshes.Length][];
      IndexTriangle[][] triangles = new IndexTriangle[meshes.Length][];

      int i;
      for (i = 0; i < vertices.Length; i++)
      {
        vertices[i] = meshes[i].Vertices;
        triangles[i] = meshes[i]._triangles;
      }

      Mesh mesh = new Mesh(meshNature);

      MergeLoops(pointsPerProfiles, vertices, triangles, out mesh.vertices, out mesh._triangles);
      return mesh;
    }

    /// <summary>
    /// Works like JoinMeshes, but creates a mesh of type T and sets its nature with sharp edges
    /// before merging.
    /// </summary>
    internal static T JoinMeshesAs<T>(Mesh[] meshes, int pointsPerProfiles, natureType meshNature) where T : Mesh, new()
    {
      Point3D[][] vertices = new Point3D[meshes.Length][];
      IndexTriangle[][] triangles = new IndexTriangle[meshes.Length][];

      int i;
      for (i = 0; i < vertices.Length; i++)
      {
        vertices[i] = meshes[i].Vertices;
        triangles[i] = meshes[i]._triangles;
      }

      T mesh = new T();
      mesh.SetNature(meshNature, edgeStyleType.Sharp);
      MergeLoops(pointsPerProfiles, vertices, triangles, out mesh.vertices, out mesh._triangles);
      return mesh;
    }

    /// <summary>
    /// Moves the mesh along the given path piece: a Line translates it by end minus start, an Arc
    /// rotates it by the arc's sweep about its axis through its center, and any other curve type
    /// leaves it unchanged.
    /// </summary>
    static void AlignToCurve(Mesh mesh, ICurve line)
    {

      if (line is Line)
      {
        Line boundaryCurvePath = (Line)line;
        mesh.Translate(Vector3D.Subtract(boundaryCurvePath.EndPoint, boundaryCurvePath.StartPoint));
      }
      else if (line is Arc)
      {
        Arc boundaryCurvePath = (Arc)line;
        mesh.Rotate(boundaryCurvePath.AngleInRadians, boundaryCurvePath.Plane.AxisZ, boundaryCurvePath.Center);
      }
    }

    /// <summary>Creates a torus with a cylindrical cross section.  </summary>
    /// <param name="majorRadius">Torus radius from the center of the tube to the center of the torus.</param>
    /// <param name="minorRadius">Radius of the cross section.</param>
    /// <param name="sides">Number of sides of each tubular ring.</param>
    /// <param name="rings">Number of tubular rings which make up the torus.</param>
    public static Mesh CreateTorus(double majorRadius, double minorRadius, int sides, int rings)
    { return CreateTorus<Mesh>(majorRadius, minorRadius, sides, rings); }

    /// <summary>Creates a torus with a cylindrical cross section.  </summary>
    /// <param name="majorRadius">Torus radius from the center of the tube to the center of the torus.</param>
    /// <param name="minorRadius">Radius of the cross section.</param>
    /// <param name="sides">Number of sides of each tubular ring.</param>
    /// <param name="rings">Number of tubular rings which make up the torus.</param>
    public static T CreateTorus<T>(double majorRadius, double minorRadius, int sides, int rings) where T : Mesh, new()
    { return CreateTorus<T>(majorRadius, minorRadius, sides, rings, natureType.Shrink); }

    /// <summary>Creates a torus with a cylindrical cross section.  </summary>
    /// <param name="majorRadius">Torus radius from the center of the tube to the center of the torus.</param>
    /// <param name="minorRadius">Radius of the cross section.</param>
    /// <param name="sides">Number of sides of each tubular ring.</param>
    /// <param name="rings">Number of tubular rings which make up the torus.</param>
    /// <param name="meshNature">Nature of the output Mesh.</param>
    public static Mesh CreateTorus(double majorRadius, double minorRadius, int sides, int rings, natureType meshNature)
    { return CreateTorus<Mesh>(majorRadius, minorRadius, sides, rings, meshNature); }

    /// <summary>Creates a torus with a cylindrical cross section.  </summary>
    /// <param name="majorRadius">Torus radius from the center of the tube to the center of the torus.</param>
    /// <param name="minorRadius">Radius of the cross section.</param>
    /// <param name="sides">Number of sides of each tubular ring.</param>
    /// <param name="rings">Number of tubular rings which make up the torus.</param>
    /// <param name="meshNature">Nature of the output Mesh.</param>
    public static T CreateTorus<T>(double majorRadius, double minorRadius, int sides, int rings, natureType meshNature) where T : Mesh, new()
    {
      // The torus is a full revolution with no pinch, with normals set to true and no closing
      // rings.
      T mesh = new T();

      // The nature is set before generation, because GenerateTorusGeometry reads _meshNature to
      // choose between internal normals and UpdateNormals.
      mesh.SetNature(meshNature, edgeStyleType.HideEdges);

      // A false return means the size or count checks failed, and it becomes an exception with a
      // catalog message.
      if (!mesh.GenerateTorusGeometry(majorRadius, minorRadius, sides, rings, 0.0, 1.0, true, false))
        throw new Exception(MessageCatalog.GetString(-510375906));

      return mesh;
    }

    /// <summary>
    /// Fills the instance's vertices, normals and triangles for a full or partial torus. Rings of
    /// vertices come from precomputed revolution and tube sine/cosine tables; neighbouring rings
    /// are joined by two triangles per side; with no pinch, the last ring is joined back to ring 0.
    /// Bounding box and regen mode are updated at the end.
    /// </summary>
    internal bool GenerateTorusGeometry(double majorRadius, double minorRadius, int sides, int rings, double pinchRatio, double portionToDraw, bool normals, bool createClosingRings)
    {
      #region checks
      // Radii must be at least 1e-9, the tube needs at least 3 sides, and there must be at least 2
      // rings; otherwise nothing is generated and false is returned.
      if (minorRadius < 1e-9 || majorRadius < 1e-9 || sides < 3 || rings < 2)
        return false;
      #endregion

      bool calculateInternalNormals = true;
      if (_meshNature > natureType.Plain && _meshNature < natureType.Shrink) //normals for these natures are computed by UpdateNormals
        calculateInternalNormals = false;

      int k;
      // rings 24 with portion 1 gives 24 full rings; rings 5 with portion 0.5 gives 2.5, so
      // numRings is 3 and fullRings is 2.
      double ringPortionToDraw = rings * portionToDraw;
      int numRings = (int)Math.Ceiling(ringPortionToDraw);
      int fullRings = (int)Math.Floor(ringPortionToDraw);

      // A pinched torus drawn in whole rings gets one more ring, so numRings always exceeds
      // fullRings when pinched.
      if (pinchRatio != 0 && fullRings == numRings) numRings++;

      int numVertices = numRings * sides;
      // The two extra vertices are the centers of the closing fans at indexes numRings * sides and
      // numRings * sides + 1.
      if (createClosingRings) numVertices += 2;

      vertices = new Point3D[numVertices];
      if (calculateInternalNormals)
        _normals = new Vector3D[vertices.Length];

      double[] revolutionSine = new double[rings], revolutionCosine = new double[rings];
      double[] tubeSine = new double[sides], tubeCosine = new double[sides];

      double theta;
      int i, j;
      double spinAngle, tubeAngle, tubeStep;

      double radsDir = 1.0;
      // With normals requested, the revolution angle steps negatively, which reverses the ring
      // order around the torus.
      if (normals)
        radsDir = -1.0;

      theta = 0;
      // The revolution table has one entry per ring of a full torus, and the i % rings lookup
      // keeps ring indexes inside it.
      spinAngle = radsDir * 2 * Math.PI / rings;
      for (i = 0; i < rings; i++)
      {
        revolutionCosine[i] = Math.Cos(theta);
        revolutionSine[i] = Math.Sin(theta);
        theta += spinAngle;
      }

      tubeAngle = 0;
      tubeStep = (2 * Math.PI / sides);
      for (i = 0; i < sides; i++)
      {
        tubeCosine[i] = Math.Cos(tubeAngle);
        tubeSine[i] = Math.Sin(tubeAngle);
        tubeAngle += tubeStep;
      }

      // Without a pinch every full ring is evaluated here; with a pinch only ring 0 is, and
      // CreatePinchForTube supplies the rest.
      int numRingsEvaluated = fullRings;
      if (pinchRatio != 0)
        numRingsEvaluated = 1;
      k = 0;
      for (i = 0; i < numRingsEvaluated; i++)
      {
        for (j = 0; j < sides; j++)
        {
          // AddRingVertex writes vertex k and, when internal normals are on, its normal into the
          // arrays passed in.
          UtilityEx.AddRingVertex(_meshNature, majorRadius, minorRadius, k, revolutionCosine[i % rings], revolutionSine[i % rings], tubeCosine[j], tubeSine[j], calculateInternalNormals, vertices, _normals);
          k++;
        }
      }

      if (pinchRatio != 0)
        CreatePinchForTube(ringPortionToDraw, rings, numRings, sides, spinAngle, pinchRatio, majorRadius, createClosingRings, calculateInternalNormals, normals);

      // Triangle storage is two per side for each full ring, plus one fan triangle per side for
      // each of the two closing rings.
      int numTriangles = fullRings * sides * 2;
      if (createClosingRings)
        numTriangles += 2 * sides;

      _triangles = new IndexTriangle[numTriangles];
      int triCounter = 0;
      k = 0;

      for (i = 0; i < numRings - 1; i++)
      {
        for (j = 0; j < sides; j++)
        {
          int p1 = k;
          int p2 = k + 1;
          // For vertex k at ring i and side j, the quad uses k, its next side k + 1, and the
          // matching points k + sides and k + sides + 1 on the next ring.
          int p3 = k + sides + 1;

          // The last side wraps to side 0 of the same rings: with 4 sides and k = 3, p2 becomes 0
          // and p3 becomes 4.
          if (j == sides - 1)
          {
            p2 -= sides;
            p3 -= sides;
          }

          _triangles[triCounter] = UtilityEx.CreateTriangle(_meshNature, p1, p2, p3, p1, p2, p3);
          triCounter++;

          p2 = k + sides + 1;
          p3 = k + sides;
          if (j == sides - 1) p2 -= sides;

          _triangles[triCounter] = UtilityEx.CreateTriangle(_meshNature, p1, p2, p3, p1, p2, p3);
          triCounter++;

          k++;
        }
      }

      // Without a pinch, the last ring is stitched back to ring 0 using indexes taken modulo the
      // vertex count.
      if (pinchRatio == 0)
      {
        for (j = 0; j < sides; j++)
        {
          int p1 = k;
          int p2 = k + 1;
          // With 3 rings of 4 sides and 12 vertices, k = 8 gives p3 = 12 % 12 + 1 = 1, producing
          // triangles (8, 9, 1) and (8, 1, 0).
          int p3 = (k + sides) % vertices.Length + 1;
          if (j == sides - 1)
          {
            p2 -= sides;
            p3 -= sides;
          }

          _triangles[triCounter] = UtilityEx.CreateTriangle(_meshNature, p1, p2, p3, p1, p2, p3);
          triCounter++;

          p3 = (k + sides) % vertices.Length;
          p2 = p3 + 1;
          if (j == sides - 1)
            p2 -= sides;

          _triangles[triCounter] = UtilityEx.CreateTriangle(_meshNature, p1, p2, p3, p1, p2, p3);
          triCounter++;

          k++;
        }
      }

      if (createClosingRings)
      {
        int endCenterPoint = numRings * sides;
        for (j = 0; j < sides; j++)
        {
          // The first fan joins each pair of adjacent ring-0 vertices to the first center point,
          // going through the sides in reverse order.
          _triangles[triCounter] = UtilityEx.CreateTriangle(_meshNature, (j + 1) % sides, j, endCenterPoint, endCenterPoint, endCenterPoint, endCenterPoint);
          triCounter++;
        }
        int pointStartIndex = endCenterPoint + 1;
        int k0 = (numRings - 1) * sides;
        // The second fan joins adjacent vertices of the last ring to the second center point; the
        // final triangle closes the wrap from the last side back to k0.
        for (int k1 = k0; k1 < k0 + sides - 1; k1++)
        {
          _triangles[triCounter] = UtilityEx.CreateTriangle(_meshNature, k1, k1 + 1, pointStartIndex, pointStartIndex, pointStartIndex, pointStartIndex);
          triCounter++;
        }
        _triangles[triCounter] = UtilityEx.CreateTriangle(_meshNature, k0 + sides - 1, k0, pointStartIndex, pointStartIndex, pointStartIndex, pointStartIndex);
        triCounter++;
      }

      // When normals is false and the torus is pinched, V1 and V2 are swapped in every triangle,
      // which reverses its winding; smooth triangles also swap N1 and N2 so each normal stays with
      // its vertex.
      if (!normals && pinchRatio != 0)
      {
        if (_triangles[0] is SmoothTriangle)
        {
          foreach (IndexTriangle triangle in Triangles)
          {
            SmoothTriangle smThriangle = (SmoothTriangle)triangle;
            int tempPoint = smThriangle.V1;
            smThriangle.V1 = smThriangle.V2;
            smThriangle.V2 = tempPoint;
            int tempNormal = smThriangle.N1;
            smThriangle.N1 = smThriangle.N2;
            smThriangle.N2 = tempNormal;
          }
        }
        else
        {
          foreach (IndexTriangle triangle in Triangles)
          {
            IndexLine line = (IndexLine)triangle;
            int tempPoint = line.V1;
            line.V1 = line.V2;
            line.V2 = tempPoint;
          }
        }
      }

      // When internal normals were skipped for this nature, they are computed now from the
      // finished triangles.
      if (!calculateInternalNormals)
        UpdateNormals();

      UpdateBoundingBox(null);
      // The bounding box is refreshed for the new vertices, and regen mode is set to CompileOnly
      // because the geometry has already been generated.
      this.RegenMode = regenType.CompileOnly;

      return true;
    }
  }
}
