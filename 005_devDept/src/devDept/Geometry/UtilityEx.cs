/*
 * Static helpers shared by modeling, rendering and selection code. They cover: saving and
 * restoring clipping-plane states, wrapping curve lists, checking whether the registered viewport
 * layouts share objects by reference, pruning degenerate trim points, relative-tolerance
 * comparisons, screen-polygon containment of projected vertices, orientation tests, splitting work
 * across processors, case-aware string replacement, display scaling, and regenerating and testing
 * sweep profiles. The only shared state is the ViewportLayouts bag. CollectIntegrityReport
 * compares every pair in it, and IsDefinedAtRuntime looks in it for a licensed layout.
 * DisableClippingPlanesExcept returns a snapshot that SetClippingPlanesActive can take back to
 * restore the previous flags.
 */
using System;
using System.Collections.Generic;
using System.Collections.Concurrent;
using System.Linq;
using devDept.Eyeshot;
using devDept.Eyeshot.Entities;
using devDept.Eyeshot.Entities.Surface;
using System.Text;
using devDept.Geometry;
using devDept.Graphics;
using BlockReference = devDept.Eyeshot.Entities.BlockReference;

namespace devDept.Geometry
{
    /// <summary>
    /// Extends functionalities of the Utility class <see cref="devDept.Geometry.Utility"/>.
    /// </summary>
    public partial class UtilityEx : Utility
    {
        /// <summary>
        /// Instantiates UtilityEx.
        /// </summary>
        public UtilityEx() : base() { }


        #region host for Edit>Check Data Integrity resuls           
        /// <summary>
        /// Registry of viewport layouts read by CollectIntegrityReport, which compares each pair,
        /// and by IsDefinedAtRuntime, which requires one entry with HasLicense set; the bag is
        /// enumerated through ElementAt, so positions come from the enumeration order, not
        /// insertion order.
        /// </summary>
        internal static ConcurrentBag<ViewportLayout> ViewportLayouts = new ConcurrentBag<ViewportLayout>();
        #endregion

        /// <summary>
        /// Message thrown by IsLineCrossingClosedProfile and IsLineCrossingClosedPlanarProfile when
        /// sortAndOrient is requested and the trace points do not form a closed profile.
        /// </summary>
        private static string ClosedProfileError = "The profile is not closed.";

        private static bool Initialized = false;

        private static int PendingCount = 0;

        /// <summary>
        /// Shows the clipping planes in a certain state.
        /// </summary>
        /// <param name="clipPlanes">Array of Clipping planes.</param>
        /// <param name="rendCtx">Render context.</param>
        /// <param name="state">Bit array that specify if the clipping planes must be set as active or not.</param>
        internal static void SetClippingPlanesActive(ClippingPlaneBase[] clipPlanes, RenderContextBase rendCtx, bool[] state)
        {
            // state is indexed in parallel with clipPlanes, so it must hold at least
            // clipPlanes.Length entries; a snapshot from DisableClippingPlanesExcept or
            // GetClippingPlanesActive fits exactly.
            for (int i = 0; i < clipPlanes.Length; i++)
            {
                clipPlanes[i].Active = state[i];
            }

            // Visibility is pushed to the render context once, after every flag is set, so the
            // context sees the whole new configuration in one call.
            rendCtx.ProcessClippingPlanesVisibility(clipPlanes, false);
        }

        /// <summary>
        /// Show the clipping plane with index 'id' in clipPlanes and return an array containing current clipping planes state.
        /// </summary>
        /// <param name="clipPlanes">Clipping planes array.</param>
        /// <param name="rendCtx">Render context.</param>
        /// <param name="id">Index of plane to show.</param>
        /// <returns>Array of booleans containing state of given clipping planes array.</returns>
        internal static bool[] DisableClippingPlanesExcept(ClippingPlaneBase[] clipPlanes, RenderContextBase rendCtx, int id)
        {
            // The snapshot is taken before any plane is switched off, so the returned array
            // describes the state prior to this call and can restore it through
            // SetClippingPlanesActive.
            bool[] currState = new bool[clipPlanes.Length];
            for (int i = 0; i < clipPlanes.Length; i++)
            {
                currState[i] = clipPlanes[i].Active;
                // The plane at id keeps whatever Active value it already had; it is not switched
                // on here, and an id outside the array leaves every plane disabled.
                if (i != id)
                {
                    clipPlanes[i].Active = false;
                }
            }

            rendCtx.ProcessClippingPlanesVisibility(clipPlanes, false);

            return currState;
        }


        /// <summary>
        /// Copies the Active flag of each plane without changing anything or contacting the render
        /// context.
        /// </summary>
        internal static bool[] GetClippingPlanesActive(ClippingPlaneBase[] clipPlanes, RenderContextBase rendCtx)
        {
            bool[] currState = new bool[clipPlanes.Length];
            for (int i = 0; i < clipPlanes.Length; i++)
            {
                currState[i] = clipPlanes[i].Active;
            }
            return currState;
        }


        /// <summary>
        /// Empty input gives null and a single curve is returned as the same instance, so
        /// sortAndOrient only takes effect when two or more curves are wrapped in a CompositeCurve.
        /// </summary>
        public static ICurve SmartAdd(IList<ICurve> curveList, bool sortAndOrient = false)
        {
            if (curveList.Count == 0)
                return null;

            if (curveList.Count > 1)
                return new CompositeCurve(curveList, sortAndOrient);

            return curveList[0];
        }

        #region ApproximateSweepWithLoft helper functions

        /// <summary>
        /// Checks if curveList contains circles and two junctions with opposite tangents ending at the same point.
        /// </summary>
        internal static bool IsClosedCircularChain(IList<ICurve> curveList)
        {
            // A single curve can never form the chain; an empty list also ends as false because no
            // circle is counted.
            int sweepCurvesCount = curveList.Count;
            if (sweepCurvesCount == 1)
                return false;

            int circlesCount = 0;
            foreach (ICurve curve in curveList)
            {
                if (curve is Circle)
                    circlesCount++;
            }

            // Junctions are scanned only when at least one circle is present; only the second
            // opposite-tangent junction is compared, against the end point of the first one, so a
            // third or later junction never yields true.
            int oppositeTangentCount = 0;
            Point3D prevEnd = null;
            if (circlesCount > 0)
            {
                for (int i = 0; i < sweepCurvesCount - 1; i++)
                {
                    ICurve firstCurve = curveList[i];
                    ICurve secondCurve = curveList[i + 1];

                    if (Vector3D.AreOpposite(firstCurve.EndTangent, secondCurve.StartTangent))
                    {
                        //Two consecutive curves with opposite tangents at the junction.
                        oppositeTangentCount++;

                        Point3D actualEnd = firstCurve.EndPoint;

                        // Example: curves A, B, C with opposite tangents at A|B and B|C; prevEnd
                        // is A's end point, actualEnd is B's end point, and the chain is closed
                        // when the two are equal.
                        if (oppositeTangentCount == 2 && actualEnd == prevEnd)
                            return true;
                        else
                        {
                            prevEnd = actualEnd;
                        }
                    }
                }
            }

            return false;
        }

        /// <summary>
        /// mesh is a flat x, y, z sequence, so its length must be a multiple of three; six floats
        /// give two points.
        /// </summary>
        internal static void ToPoint3DArray(float[] mesh, out Point3D[] array)
        {
            array = new Point3D[mesh.Length / 3];

            int j = 0;
            for (int i = 0; i < mesh.Length;)
                array[j++] = new Point3D(mesh[i++], mesh[i++], mesh[i++]);
        }

        internal static Mesh CreateBoxMesh(Point3D from, Point3D to)
        {
            // The box is built at the origin with the dimensions Size3D derives from the two
            // corners, then translated so its origin corner sits at from.
            Size3D boxSize = new Size3D(from, to);
            Mesh mesh = Mesh.CreateBox(boxSize.X, boxSize.Y, boxSize.Z);
            mesh.Translate(from.X, from.Y, from.Z);
            return mesh;
        }

        #region Helper functions to check data integrity
        /// <summary>
        /// Checks if two curves made only of circles start at the same point.
        /// </summary>
        internal static bool AreCircularTrimsAligned(IList<ICurve> curveList)
        {
            // Exactly two curves are required; every individual piece is cast to TrimCurve, so a
            // piece of another type throws instead of returning false.
            if (curveList.Count != 2)
                return false;

            foreach (ICurve curve in curveList)
            {
                foreach (ICurve innerCurve in curve.GetIndividualCurves())
                {
                    if (!(((TrimCurve)innerCurve).Edge is Circle))
                        return false;
                }
            }

            // Only the start points of the first edge of each curve are compared, after the loops
            // above proved that every edge is a Circle.
            ICurve firstCurve = curveList[0].GetIndividualCurves().First();
            ICurve secondCurve = curveList[1].GetIndividualCurves().First();

            if (((TrimCurve)firstCurve).Edge.StartPoint == ((TrimCurve)secondCurve).Edge.StartPoint)
                return true;

            return false;
        }



        /// <summary>
        /// Returns the indices of the curves after the first that own a circular trim edge whose
        /// projected center lies at roughly one radius from curveList[0]; fewer than two curves
        /// give an empty list.
        /// </summary>
        internal static List<int> FindCircleIntersectionIndices(PlanarSurface planarSurface, IList<ICurve> curveList)
        {
            //Check remaining curves

            List<int> indexes = new List<int>();

            if (curveList.Count < 2)
                return indexes;
            ICurve curveToCheck = curveList[0];
            for (int k = 1; k < curveList.Count; k++)
            {                
                    foreach (ICurve innerCurve in curveList[k].GetIndividualCurves())
                    {
                       TrimCurve trimCurve = (TrimCurve)innerCurve;
                 

                         if (trimCurve.Edge is Circle c)
                         {
                             // The circle center is projected into the surface's u, v parameters
                             // and placed at z = 0, so curveToCheck is compared in that same
                             // parameter space.
                             planarSurface.Project(c.Center, out double u2, out double v2);
                             Point3D c2 = new Point3D(u2, v2);

                             curveToCheck.ClosestPointTo(c2, out double pStart);

                             // c.Radius is passed as the tolerance argument of AreEqual; the break
                             // after the first matching circle adds each index k at most once.
                             if (Utility.AreEqual(c.Radius, Point3D.Distance(curveToCheck.PointAt(pStart), c2), c.Radius))
                             {
                                 indexes.Add(k);
                                 break;
                             }

                         }

                    }              
            }

            return indexes;
        }

        /// <summary>
        /// Public entry point; the result is true when no object is shared between any two
        /// registered layouts.
        /// </summary>
        public static bool CheckDataIntegrity(out string log, out Dictionary<string, Dictionary<object, HashSet<string>>> sharedItems)
        {
            return CollectIntegrityReport(out log, out sharedItems);
        }

        /// <summary>
        /// Collects the items shared among the registered viewport layouts and builds a report.
        /// </summary>
        internal static bool CollectIntegrityReport(out string log, out Dictionary<string, Dictionary<object, HashSet<string>>> sharedItems)
        {
            // Outputs are set before the early return, so with fewer than two layouts the caller
            // gets an empty log, an empty dictionary and true.
            log = string.Empty;
            sharedItems = new Dictionary<string, Dictionary<object, HashSet<string>>>();

            if (ViewportLayouts.Count < 2)
                return true;

            // These keys must match the category names CompareLayouts passes to
            // CollectSharedEntities; the "Entities" category has no case and uses the default
            // branch below.
            const string layer = "Layers";
            const string block = "Blocks";
            const string material = "Materials";
            const string textStyle = "TextStyles";
            const string linePattern = "LineTypes";

            const string invalidData = "INVALID DATA";

            string name;
            object item;
            string key;
            var sb = new StringBuilder();

            bool allChecks = true;

            // Each unordered pair is compared once: three layouts give (0,1), (0,2), (1,2). The
            // non-short-circuit &= keeps checking later pairs after a failure, so the report lists
            // every shared item.
            for (int i = 0; i < ViewportLayouts.Count - 1; i++)
            {
                ViewportLayout v1 = ViewportLayouts.ElementAt(i);
                for (int j = i + 1; j < ViewportLayouts.Count; j++)
                {
                    ViewportLayout v2 = ViewportLayouts.ElementAt(j);             
                    allChecks &= CompareLayouts(v1, v2, sharedItems);
                }
            }

            // CollectSharedEntities creates a category entry even when it finds nothing, so empty
            // categories are dropped here before the report is written.
            sharedItems = sharedItems.Where(p => p.Value.Count > 0).ToDictionary(p => p.Key, p => p.Value);

            foreach (var it in sharedItems)
            {
                key = it.Key;

                sb.AppendLine(key);
                sb.AppendLine("-------------------------------------------------");

                foreach (var data in it.Value)
                {
                    name = invalidData;
                    item = data.Key;                   

                    // Named resources are identified by their Name; entities use their type name,
                    // and block references and regions also append ToString so that separate
                    // instances can be told apart.
                    switch (key)
                    {
                        case layer:
                            name = ((Layer)item).Name;
                            break;
                        case block:
                            name = ((Block)item).Name;
                            break;
                        case material:
                            name = ((Material)item).Name;
                            break;
                        case textStyle:
                            name = ((TextStyle)item).Name;
                            break;
                        case linePattern:
                            name = ((LinePattern)item).Name;
                            break;
                        default:

                            name = item.GetType().Name ?? string.Empty;

                            if (item is BlockReference || item is Region)
                                name += "{ToString}: " + item.ToString();


                            break;
                    }

                    // Each report line reads like "Default: idA <-> idB", where the ids are the
                    // InstanceId values of the layouts that hold the same object.
                    sb.AppendLine(name + ": " + string.Join(" <-> ", data.Value));
                }

                sb.AppendLine();
            }

            log = sb.ToString();

            return allChecks;
        }

        /// <summary>
        /// Checks the named resource collections, then the entities held by the main lists and by
        /// every block, for objects present by reference in two places. Layouts are ordered by
        /// block count so that an empty outer block loop implies the other layout has no blocks
        /// either.
        /// </summary>
        private static bool CompareLayouts(ViewportLayout named1, ViewportLayout named2, Dictionary<string, Dictionary<object, HashSet<string>>> sharedHighLights)
        {
            bool isValidData = true;

            string key1, key2;

            ViewportLayout big, small;
            if (named1.Blocks.Count >= named2.Blocks.Count)
            {
                big = named1;
                small = named2;
            }
            else
            {
                big = named2;
                small = named1;
            }

            key1 = big.InstanceId;
            int numBlocks1 = big.Blocks.Count;
            BlockKeyedCollection blockList1 = big.Blocks;
            EntityList entList1 = big.Entities;

            key2 = small.InstanceId;
            BlockKeyedCollection blockList2 = small.Blocks;
            EntityList entList2 = small.Entities;

            // lists
            int j, k;

            // Categories are filled directly by reference comparison of whole collections; the
            // resulting key strings must match the constants in CollectIntegrityReport.
            isValidData &= CollectSharedEntities(sharedHighLights, "Layers", big.Layers, small.Layers, key1, key2);

            // ----- Blocks ------
            isValidData &= CollectSharedEntities(sharedHighLights, "Blocks", big.Blocks, small.Blocks, key1, key2);


            // ----- Materials ------
            isValidData &= CollectSharedEntities(sharedHighLights, "Materials", big.Materials, small.Materials, key1, key2);

            // ----- TextStyles ------
            isValidData &= CollectSharedEntities(sharedHighLights, "TextStyles", big.TextStyles, small.TextStyles, key1, key2);

            // ----- LinePatterns ------
            isValidData &= CollectSharedEntities(sharedHighLights, "LineTypes", big.LineTypes, small.LineTypes, key1, key2);


            // ------------- Main entities -------------                   
            isValidData &= CollectSharedEntities<Entity>(sharedHighLights, "Entities", big.Entities, small.Entities, key1, key2);


            // Inside this loop every block of the big layout is checked against both main entity
            // lists and against the blocks after it. The blocks of the small layout are also
            // checked against these lists and against each other on every outer pass. The repeated
            // findings collapse because identifiers are stored in a HashSet.
            for (int i = 0; i < numBlocks1; i++)
            {
                Block block1 = blockList1[i];
                // check block against main entities.
                isValidData &= CollectSharedEntities<Entity>(sharedHighLights, "Entities", block1.Entities, entList1, key1, key1);
                // Passing key1 twice on the line above records a single layout id, since the
                // HashSet drops the duplicate; a sharing within one layout therefore shows only
                // that layout's id.
                isValidData &= CollectSharedEntities<Entity>(sharedHighLights, "Entities", block1.Entities, entList2, key1, key2);

                // check same block against itself
                for (k = i + 1; k < numBlocks1; k++)
                {
                    Block block2 = blockList1[k];
                    isValidData &= CollectSharedEntities<Entity>(sharedHighLights, "Entities", block1.Entities, block2.Entities, key1, key1);
                }

                // Checks involving the small layout's blocks sit inside this inner loop, so if the
                // big layout has blocks but the small one has none, only the big layout's blocks
                // are examined.
                int numBlocks2 = blockList2.Count;

                for (j = 0; j < numBlocks2; j++)
                {
                    Block block2 = blockList2[j];
                    // check block 1 against main blocks 2
                    isValidData &= CollectSharedEntities<Entity>(sharedHighLights, "Entities", block1.Entities, block2.Entities, key1, key2);

                    // check block 2 against main entities 1
                    isValidData &= CollectSharedEntities<Entity>(sharedHighLights, "Entities", block2.Entities, entList1, key2, key1);
                    //check block 2 against main entities 2
                    isValidData &= CollectSharedEntities<Entity>(sharedHighLights, "Entities", block2.Entities, entList2, key2, key2);

                    // check block 2 against the following blocks of the second layout.
                    for (k = j + 1; k < numBlocks2; k++)
                    {
                        // Starting at j + 1 compares each pair of the small layout's blocks once
                        // per outer pass instead of in both orders.
                        Block block3 = blockList2[k];
                        isValidData &= CollectSharedEntities<Entity>(sharedHighLights, "Entities", block2.Entities, block3.Entities, key2, key2);
                    }
                }


            }

            return isValidData;
        }

        /// <summary>
        /// To avoid checking twice the same routine and to avoid multiple if statements and code flow, checks common code.
        /// </summary>
        private static bool CollectSharedEntities<T>(Dictionary<string, Dictionary<object, HashSet<string>>> sharedHighLights, string namedCollection, IEnumerable<T> collection1, IEnumerable<T> collection2, string a, string b)
        {
            // Compares every item of collection1 with every item of collection2 by reference, so
            // the cost is the product of the two counts; the result is false as soon as one match
            // is recorded, but the scan continues to gather all matches.
            bool isValidData = true;

            // The category dictionary is created on first use even when no match follows, which is
            // why CollectIntegrityReport filters empty categories afterwards.
            if (!sharedHighLights.TryGetValue(namedCollection, out Dictionary<object, HashSet<string>> shared))
            {
                shared = new Dictionary<object, HashSet<string>>();
                sharedHighLights.Add(namedCollection, shared);
            }

            foreach (T item1 in collection1)
            {
                foreach (T item2 in collection2)
                {
                    if (ReferenceEquals(item1, item2))
                    {
                        // Shared items are dictionary keys, so an object found in several
                        // comparisons accumulates all the layout ids in one set.
                        if (!shared.TryGetValue(item1, out HashSet<string> highLight))
                        {
                            highLight = new HashSet<string>();
                            shared.Add(item1, highLight);
                        }

                        highLight.Add(a);
                        highLight.Add(b);

                        isValidData = false;
                       
                    }
                }
            }

            return isValidData;
        }
        #endregion



        /// <summary>
        /// Throws unless at least one registered layout reports HasLicense; with an empty registry
        /// FirstOrDefault gives null and the exception is thrown.
        /// </summary>
        public static void IsDefinedAtRuntime()
        {
            ViewportLayout viewPortLayout =
            ViewportLayouts.Where(vtl => vtl.HasLicense).FirstOrDefault();

            if (viewPortLayout == null || !viewPortLayout.HasLicense)
                 throw new EyeshotException("Process not running in the context of a devDept Eyeshot ControlHolder,\nmake sure that you are instantiating a ControlHolder before using this class.");
        }
        #endregion



        #region CheckConvexitiesAlgo

        /// <summary>
        /// Removes points of a trimmed polygon where a trim segment and the segment two positions
        /// later meet at an endpoint, restarting the scan after each removal because indices shift
        /// and new adjacencies appear. Every element must be a PolygonPoint; points with
        /// TrimCurveIndex -1 are never the base of a tested segment.
        /// </summary>
        internal static bool RemoveDegenerateTrimPoints(ref Point2D[] coords)
        {
            List<Point2D> cv = new List<Point2D>(coords);
            int i;
            double t, u;
            bool somethingRemoved = false;

            int NumPoints = coords.Length;

            for (i = 0; i < NumPoints - 1; i++)
            {
                if (((PolygonPoint)cv[i]).TrimCurveIndex != -1 && ((PolygonPoint)cv[i + 1]).TrimCurveIndex != -1)
                {
                    Segment2D currSeg = new Segment2D(cv[i], cv[i + 1]);

                    int next;
                    // The wrap treats index n-1 as the same vertex as 0, so the list is expected
                    // to be closed with its last point repeating the first; for n points the last
                    // segment n-2..n-1 is tested against segment 1..2.
                    if (i == NumPoints - 3)
                        next = 0;
                    else if (i == NumPoints - 2)
                        next = 1;
                    else
                        next = i + 2;

                    if (((PolygonPoint)cv[next]).TrimCurveIndex != -1 && ((PolygonPoint)cv[next + 1]).TrimCurveIndex != -1
                        && Segment2D.IntersectionLineInternal(new Segment2D(cv[next], cv[next + 1]), currSeg, out t, out u, out Point2D intPoint))
                    {
                        // Intersections whose parameters lie outside [0, 1] by more than about
                        // 1e-9 are ignored, so only hits on both segments count.
                        if (!(t < -1e-9 || t > 1.000000001 || u < -1e-9 || u > 1.000000001))
                        {
                            // These are slightly more strict than they should be because of incorrect roundings
                            bool A = t > 1e-09 && t <= 1.0;
                            bool B = u >= 0.0 && u < 0.999999999;
                            bool C = t > -1e-09 && t < 1e-09;
                            bool D = u > 0.999999999 && u < 1.000000001;

                            //              /
                            //             /
                            //  ______    /
                            //           /
                            if (A && D)
                            {
                                // Case A and D: the hit is at the far end of the current segment's
                                // parameter and inside the other, so the point at next is dropped.
                                cv.RemoveAt(next);
                                somethingRemoved = true;
                                NumPoints--;
                                //Start again
                                i = -1;
                            }

                            //      /
                            //     /
                            //  ___/
                            //
                            //         /
                            //        /
                            //  ______/
                            //

                            if (C && B)
                            {
                                // Case C and B: the hit is at the start of the next segment and
                                // strictly before the end of the current one, so the point at i +
                                // 1 is dropped.
                                cv.RemoveAt(i + 1);
                                somethingRemoved = true;
                                NumPoints--;
                                //Start again
                                i = -1;
                            }
                        }
                    }
                }
            }

            // coords is replaced only when a point was removed, so callers can rely on the
            // returned flag to know whether the array changed.
            if (somethingRemoved)
                coords = cv.ToArray();

            return somethingRemoved;
        }


        #endregion

        #region CompareDoubles


        /// <summary>
        /// Equality is relative to maxDist: with maxDist 10 a point closer than 1e-5 to an existing
        /// one is rejected, and every existing point is measured before the decision.
        /// </summary>
        internal static bool AddIfDistinct(Point3D newPoint, List<Point3D> listOfPoints, double maxDist)
        {
            if (listOfPoints.Count == 0)
            {
                listOfPoints.Add(newPoint);
                return true;
            }

            int equalPoints = 0;
            foreach (Point3D point in listOfPoints)
            {
                double dist = Point3D.Distance(point, newPoint);

                if (dist / maxDist < 1e-6)
                    equalPoints++;
            }

            if (equalPoints == 0)
            {
                listOfPoints.Add(newPoint);
                return true;
            }

            return false;
        }


        /// <summary>
        /// Relative difference scaled by size: with size 100 this accepts differences under 0.1;
        /// the sibling methods tighten the bound to 1e-4, 1e-5 and 1e-6 of size.
        /// </summary>
        internal static bool IsWithinLooseTolerance(double val1, double val2, double size)
        {
            return (Math.Abs((val1 - val2) / size) < 0.001);
        }

        /// <summary>
        /// With size 100 the accepted difference is under 0.01.
        /// </summary>
        internal static bool IsWithinTolerance(double val1, double val2, double size)
        {
            return (Math.Abs((val1 - val2) / size) < 0.0001);
        }

        /// <summary>
        /// With size 100 the accepted difference is under 0.001.
        /// </summary>
        internal static bool IsWithinFineTolerance(double val1, double val2, double size)
        {
            return (Math.Abs((val1 - val2) / size) < 1e-05);
        }

        /// <summary>
        /// With size 100 the accepted difference is under 0.0001.
        /// </summary>
        internal static bool IsWithinExactTolerance(double val1, double val2, double size)
        {
            return (Math.Abs((val1 - val2) / size) < 1e-06);
        }

        internal static bool IsPointOnSegment(Point3D p, Segment3D seg)
        {
            // Uses an absolute threshold of 1e-9 that does not scale with the model size, unlike
            // the relative tolerance methods above.
            return Math.Abs(p.DistanceTo(seg)) < 1e-09;
        }


        private static bool IsPlanePointOnSegment(Plane planePrimitive, Point2D p, Segment3D seg)
        {
            // The 2D point is taken as coordinates on the plane and mapped to 3D before the
            // segment test.
            return IsPointOnSegment(planePrimitive.PointAt(p), seg);
        }

        #endregion

        #region Orientation Utilities 2

        internal static bool IsPointInScreenPolygon(RenderContextBase renderContext, Point3D vertex, IList<Point2D> polygon, double[] modelViewProj, int[] viewFrame)
        {
            return ProjectAndTestPoint(renderContext, vertex.X, vertex.Y, vertex.Z, polygon, modelViewProj, viewFrame);
        }


        internal static bool ProjectAndTestPoint(RenderContextBase renderContext, double x, double y, double z, IList<Point2D> polygon, double[] modelViewProj, int[] viewFrame)
        {
            // Projects the point to screen coordinates; the depth pz is discarded, so points in
            // front of and behind the camera are tested the same way.
            Camera.IsoToScrOpt(renderContext, modelViewProj, viewFrame, x, y, z, out double px1, out double py1, out double pz);

            bool result = Utility.PointInPolygon(new Point2D(px1, py1), polygon);

            return result;
        }

        #endregion

        internal static bool IsCurveClockwiseOnPlane(Plane plane, ICurve curve)
        {
            // The rotation maps the given plane onto XY, so the clockwise sense is judged as seen
            // from that plane's normal.
            Plane xyPlane = Plane.XY;
            Transformation transformation = new Transformation();
            transformation.Rotation(plane, xyPlane);

            return IsClosedCurveClockwise(transformation, curve);
        }

        public static int GetCpuCount(int len, out int[] startIndex, out int[] endIndex)
        {
            // Splits len items into contiguous ranges with exclusive ends: len 10 on 4 processors
            // gives chunk 2 and remainder 2, so [0,2), [2,4), [4,6), [6,10). The whole remainder
            // goes to the last range.
            int cpuCount = Environment.ProcessorCount;
            if (cpuCount > len)
                cpuCount = len;
            // With len 0 the count drops to zero and is raised back to one, giving the single
            // empty range [0,0).
            if (cpuCount < 1)
                cpuCount = 1;

            int chunkSize = len / cpuCount;
            int remainder = len % cpuCount;

            startIndex = new int[cpuCount];
            endIndex = new int[cpuCount];

            for (int i = 0; i < cpuCount; i++)
            {
                startIndex[i] = chunkSize * i;
                endIndex[i] = chunkSize * (i + 1);

                if (i == cpuCount - 1 && remainder > 0)
                    endIndex[i] += remainder;
            }

            return cpuCount;
        }

        internal static string ReplaceAll(string source, string oldValue, string newValue, StringComparison comparison)
        {
            // A null or empty search string returns source unchanged, which also prevents IndexOf
            // from matching at every position.
            if (string.IsNullOrEmpty(oldValue))
                return source;

            StringBuilder sb = new StringBuilder();
            int previous = 0;

            // Searching resumes after each replaced occurrence, so matches never overlap and the
            // inserted text is not rescanned: replacing "aa" with "x" in "aaa" gives "xa".
            for (int index = source.IndexOf(oldValue, comparison); index != -1; index = source.IndexOf(oldValue, index, comparison))
            {
                sb.Append(source, previous, index - previous);
                sb.Append(newValue);
                index += oldValue.Length;
                previous = index;
            }

            // Appends the text after the last match, or the whole source when nothing matched.
            sb.Append(source, previous, source.Length - previous);

            return sb.ToString();
        }

        internal static System.Drawing.Size ScaleSize(System.Drawing.Size size)
        {
            // Each dimension is multiplied by its own scaling factor and truncated by the cast: 11
            // at 150% gives 16, not 17.
            System.Drawing.SizeF scaling = Utility.GetScalingLevel();
            return new System.Drawing.Size((int)(size.Width * scaling.Width), (int)(size.Height * scaling.Height));
        }

        internal static System.Drawing.Point ScalePoint(System.Drawing.Point point)
        {
            System.Drawing.SizeF scaling = Utility.GetScalingLevel();
            return new System.Drawing.Point((int)(point.X * scaling.Width), (int)(point.Y * scaling.Height));
        }

        /// <summary>
        /// Only the horizontal factor is applied, and the result is truncated toward zero.
        /// </summary>
        internal static int ScaleInt(int value)
        {
            System.Drawing.SizeF scaling = Utility.GetScalingLevel();
            return (int)(value * scaling.Width);
        }

        internal static float ScaleFloat(float value)
        {
            // Uses only the horizontal factor; no rounding, since the result stays a float.
            System.Drawing.SizeF scaling = Utility.GetScalingLevel();
            return value * scaling.Width;
        }

        /// <summary>
        /// Returns a new font scaled for the display, or null for null input; the caller owns the
        /// returned font. The source is disposed only after its family, size, style and unit have
        /// been read.
        /// </summary>
        internal static System.Drawing.Font CloneScaledFont(System.Drawing.Font font, bool disposeSource)
        {
            System.Drawing.Font scaledFont = null;

            if (font != null)
            {
                string familyName = font.FontFamily.Name;
                float size = ScaleFloat(font.Size);
                System.Drawing.FontStyle style = font.Style;
                System.Drawing.GraphicsUnit unit = font.Unit;

                scaledFont = new System.Drawing.Font(familyName, size, style, unit);

                if (disposeSource)
                    font.Dispose();
            }

            return scaledFont;
        }

        /// <summary>
        /// Throws for an open curve, and the curve must be an Entity since its Vertices are read
        /// through that cast.
        /// </summary>
        internal static bool IsClosedCurveClockwise(Transformation transformation, ICurve curve)
        {
            if (!curve.IsClosed)
                throw new EyeshotException("input must be closed curve.");

            Point3D[] vertices = ((Entity)curve).Vertices;

            Point2D[] coords = new Point2D[vertices.Length];

            for (int i = 0; i < vertices.Length; i++)
            {
                // Each vertex is transformed and stored as a 2D point, so the orientation test
                // works in the transformed XY plane.
                coords[i] = transformation * vertices[i];
            }

            return Utility.IsOrientedClockwise(coords);

        }


        internal static bool IsPolylineClockwiseOnPlane(IList<Point3D> gp, Plane plane)
        {
            Point2D[] coords = new Point2D[gp.Count];
            for (int i = 0; i < gp.Count; i++)
            {
                // Plane.Project gives coordinates in the plane's own axes, so the result depends
                // on the plane's orientation.
                coords[i] = plane.Project(gp[i]);
            }

            return Utility.IsOrientedClockwise(coords);
        }

        #region extrusion functions

        /// <summary>
        /// Only the first count vertices are tested, and the first one outside the polygon ends the
        /// check with false; count 0 gives true. A null or identity transformation skips the
        /// per-point multiplication.
        /// </summary>
        public static bool AllVerticesInScreenPolygon(ScreenPolygonParams data, IList<Point3D> vertices, int count)
        {
            if (data.Transformation == null || data.Transformation.IsIdentity())
            {
                for (int i = 0; i < count; i++)
                {
                    if (!VertexInScreenPolygon(vertices[i], data.ScreenPolygon, data.Min, data.Max, data.ModelViewProj, data.ViewFrame))
                    {
                        return false;
                    }
                }
            }
            else
            {
                for (int i = 0; i < count; i++)
                {
                    if (!VertexInScreenPolygon(data.Transformation * vertices[i], data.ScreenPolygon, data.Min, data.Max, data.ModelViewProj, data.ViewFrame))
                    {
                        return false;
                    }
                }
            }

            return true;
        }


        public static bool VertexInScreenPolygon(Point3D pt, IList<Point2D> screenPolygon, Point2D min, Point2D max, double[] modelViewProj, int[] viewFrame)
        {
            // The cheap bounds test runs before the polygon test; the strict comparisons reject a
            // point lying exactly on the bounding box edge.
            Camera.IsoToScrOpt(modelViewProj, viewFrame, pt.X, pt.Y, pt.Z, out double px, out double py);

            if (px > min.X && px < max.X && py > min.Y && py < max.Y)
            {
                return Utility.PointInPolygon(new Point2D(px, py), screenPolygon);
            }

            return false;
        }


        /// <summary>
        /// vertices holds packed x, y, z floats and count is a number of floats, not points, so
        /// count 9 tests three points.
        /// </summary>
        internal static bool AllPointsInScreenPolygon(int[] viewFrame, double[] modelViewProj, Transformation transformation, IList<Point2D> screenPolygon, Point2D min, Point2D max, float[] vertices, int count)
        {
            bool inPolygon = true;

            if (transformation == null || transformation.IsIdentity())
            {
                for (int i = 0; i < count; i += 3)
                {
                    Camera.IsoToScrOpt(modelViewProj, viewFrame, vertices[i], vertices[i + 1], vertices[i + 2], out double px, out double py);

                    if (px > min.X && px < max.X && py > min.Y && py < max.Y)
                    {
                        inPolygon = Utility.PointInPolygon(new Point2D(px, py), screenPolygon);
                        if (!inPolygon)
                            break;
                    }
                    else
                    {
                        inPolygon = false;
                        break;
                    }
                }
            }
            else
            {
                for (int i = 0; i < count; i += 3)
                {
                    // Each packed point is transformed into world space before projection; the
                    // identity branch above skips this cost.
                    float[] v = transformation.TransformPoint(vertices[i], vertices[i + 1], vertices[i + 2]);

                    Camera.IsoToScrOpt(modelViewProj, viewFrame, v[0], v[1], v[2], out double px, out double py);

                    if (px > min.X && px < max.X && py > min.Y && py < max.Y)
                    {
                        inPolygon = Utility.PointInPolygon(new Point2D(px, py), screenPolygon);
                        if (!inPolygon)
                            break;
                    }
                    else
                    {
                        inPolygon = false;
                        break;
                    }
                }
            }

            return inPolygon;
        }


        #region CheckClockWisePlan
        internal static void RegenerateProfiles(ICurve trace, IList<ICurve> section, double maxDist, out IList<Point3D> tracePoints, out IList<IList<Point3D>> sectionPoints, bool sortAndOrient)
        {
            // Only regenerates the trace and section vertices at maxDist; sortAndOrient does not
            // affect the result here.
            RegenerateCurveVertices(trace, section, maxDist, out tracePoints, out sectionPoints);
        }

        internal static void RegenerateProfilesAndTestLine(ICurve trace, IList<ICurve> section, Vector3D extrusionDirection, Point3D refPoint, double maxDist, out IList<Point3D> tracePoints, out IList<IList<Point3D>> sectionPoints, out bool sectionClosedClockWise, bool sortAndOrient)
        {
            RegenerateCurveVertices(trace, section, maxDist, out tracePoints, out sectionPoints);
            // The test runs on the freshly regenerated trace points, so it must follow the
            // regeneration.
            sectionClosedClockWise = IsLineCrossingClosedProfile(tracePoints, extrusionDirection, refPoint, sortAndOrient);
        }


        /// <summary>
        /// A true result from the line test is returned as is. Otherwise, when sortAndOrient is
        /// set, the trace must form a closed profile or ClosedProfileError is thrown.
        /// </summary>
        internal static bool IsLineCrossingClosedProfile(IList<Point3D> tracePoints, Vector3D extrusionDirection, Point3D refPoint, bool sortAndOrient)
        {
            var clockwise = IsLineCrossingProfile(tracePoints, extrusionDirection, refPoint);
            if (!clockwise)
            {
                if (sortAndOrient && !Utility.IsClosedProfile(tracePoints))
                {
                    throw new EyeshotException(ClosedProfileError);
                }
            }
            return clockwise;
        }

        internal static bool IsLineCrossingClosedPlanarProfile(Plane plane, IList<Point2D> tracePoints, Vector3D extrusionDirection, Point3D refPoint, bool sortAndOrient)
        {
            var clockwise = IsLineCrossingPlanarProfile(plane, extrusionDirection, refPoint, tracePoints);
            if (!clockwise)
            {
                if (sortAndOrient && !Utility.IsClosedProfile(tracePoints))
                {
                    throw new EyeshotException(ClosedProfileError);
                }
            }
            return clockwise;
        }

        internal static bool IsLineCrossingProfile(IList<Point3D> tracePoints, Vector3D extrusionDirection, Point3D refPoint)
        {
            // The extrusion line is represented by the finite segment from refPoint to refPoint +
            // extrusionDirection, so its length depends on the vector's magnitude.
            var extrDirSegment = new Segment3D(refPoint, refPoint + extrusionDirection);

            for (int i = 0; i < tracePoints.Count - 1; i++)
            {
                var pt1 = tracePoints[i];
                var pt2 = tracePoints[i + 1];

                // True when any edge of the trace lies on the extrusion segment; tracePoints must
                // be non-empty because the closing test below indexes the first and last points.
                if (IsPointOnSegment(pt1, extrDirSegment) && IsPointOnSegment(pt2, extrDirSegment))
                    return true;
            }

            // The last check treats the first and last points as the closing edge of the profile.
            return IsPointOnSegment(tracePoints[0], extrDirSegment) && IsPointOnSegment(tracePoints[tracePoints.Count - 1], extrDirSegment);
        }

        internal static bool IsLineCrossingPlanarProfile(Plane plane, Vector3D extrusionDirection, Point3D refPoint, IList<Point2D> tracePoints)
        {
            var extrDirSegment = new Segment3D(refPoint, refPoint + extrusionDirection);

            // Only the closing edge from the last point to the first is tested, after mapping both
            // from plane coordinates to 3D.
            return IsPlanePointOnSegment(plane, tracePoints[0], extrDirSegment) && IsPlanePointOnSegment(plane, tracePoints[tracePoints.Count - 1], extrDirSegment);
        }

        private static void RegenerateCurveVertices(ICurve trace, IList<ICurve> section, double maxDist, out IList<Point3D> tracePoints, out IList<IList<Point3D>> sectionPoints)
        {
            // The trace is regenerated at maxDist; sections, when given, produce one point list
            // per curve in the same order, and a null section gives a null sectionPoints.
            var vertices = ((Entity)trace).RegenNoChanges(maxDist);
            tracePoints = vertices;

            if (section != null)
            {
                sectionPoints = new List<IList<Point3D>>();

                for (int i = 0; i < section.Count; i++)
                {
                    vertices = ((Entity)section[i]).RegenNoChanges(maxDist);

                    sectionPoints.Add(vertices);
                }
            }
            else
                sectionPoints = null;
        }

        #endregion
        #endregion

    }

}
