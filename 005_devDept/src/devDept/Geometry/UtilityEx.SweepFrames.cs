/*
 * Static geometry helpers, mostly for sweeps. A NURBS curve is sampled at averaged knot positions,
 * and a frame (Plane) is built at each sample by one of three methods: rotation-minimizing double
 * reflection, tangent plus second derivative, or road-like against a fixed world axis.
 * AlignSweepProfile drives this for one section: it computes frames from the previous frame,
 * checks for a tangent break with the next section, and rotates the central curve to the resulting
 * frame. When lastCurve is true, the ref prevFrame carries the last frame on to the next call.
 * Other helpers validate sweep inputs, split curves at discontinuities, flip triangle winding,
 * collect visible bounds and lay out boolean results side by side.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using devDept.Eyeshot;
using devDept.Eyeshot.Entities;

namespace devDept.Geometry
{
	/// <summary>
	/// Various static geometry methods.
	/// </summary>
	public partial class UtilityEx : Utility
	{
		/// <summary>
		/// Reverses every triangle's winding by swapping its second and third indices, e.g. (0,1,2)
		/// becomes (0,2,1). Texture-coordinate and normal indices are swapped the same way, but the
		/// first element's type decides this for the whole list, so every element is expected to
		/// share it.
		/// </summary>
		internal static void Flip(IList<IndexTriangle> triangles)
		{
			if (triangles == null || triangles.Count == 0)
				return;

			// triangular indices
			for (int i = 0; i < triangles.Count; i++)
			{
				IndexTriangle tr = triangles[i];
				int aux = tr.V2;
				tr.V2 = tr.V3;
				tr.V3 = aux;
			}

			// texture coords
			if (triangles[0] is ITriangleSupportsTextureCoords)
			{
				for (int i = 0; i < triangles.Count; i++)
				{
					ITriangleSupportsTextureCoords tr = (ITriangleSupportsTextureCoords)triangles[i];
					int aux = tr.T2;
					tr.T2 = tr.T3;
					tr.T3 = aux;
				}
			}

			// normals
			if (triangles[0] is ITriangleSupportsNormals)
			{
				for (int i = 0; i < triangles.Count; i++)
				{
					ITriangleSupportsNormals tr = (ITriangleSupportsNormals)triangles[i];
					int aux = tr.N2;
					tr.N2 = tr.N3;
					tr.N3 = aux;
				}
			}
		}

		internal static void BuildMeshTriangles(Point3D[] inputvertices, out Point3D[] vertices, out IndexTriangle[] triangles, Mesh.natureType nature)
		{
			// Treats the input as a triangle soup in which each three consecutive points form one
			// face; integer division drops leftover points, so 7 points give 2 faces.
			int faceNum = inputvertices.Length / 3;
			IList<IndexTriangle> unoptimizedTriangles = Mesh.CreateListDeepEnough(nature, faceNum);
			int vertexNum = 0;
			for (int f = 0; f < faceNum; f++)
				unoptimizedTriangles[f] = CreateTriangleWithVertices(nature, vertexNum++, vertexNum++, vertexNum++);

			List<IndexTriangle> indexTriangles;
			List<Point3D> outputvertices;
			// The arrays returned come from the lists CleanTriangles fills, not from the
			// unoptimized list.
			CleanTriangles(unoptimizedTriangles, inputvertices, out indexTriangles, out outputvertices);

			vertices = outputvertices.ToArray();
			triangles = indexTriangles.ToArray();
		}

		/// <summary>
		/// high selects the end of the domain instead of the start. Line, Circle and Ellipse return
		/// one fixed tangent whatever high is. The type tests run in order, so a curve matching
		/// more than one type takes the first branch.
		/// </summary>
		internal static Vector3D GetCurveTangent(ICurve curve, bool high)
		{
			if (curve is Line)
				return ((Line)curve).Tangent;
			else if (curve is Arc)
			{
				Arc a = (Arc)curve;
				return a.TangentAt(high ? a.Domain.t1 : a.Domain.t0);
			}
			else if (curve is Circle)
				return ((Circle)curve).StartTangent;
			else if (curve is EllipticalArc)
			{
				EllipticalArc ea = (EllipticalArc)curve;
				return ea.TangentAt(high ? ea.Domain.t1 : ea.Domain.t0);
			}
			else if (curve is Ellipse)
				return ((Ellipse)curve).StartTangent;
			else if (curve is LinearPath)
			{
				LinearPath lp = (LinearPath)curve;
				return lp.TangentAt(high ? lp.Domain.t1 : lp.Domain.t0);
			}
			else if (curve is Curve)
			{
				Curve c = (Curve)curve;
				// Curve uses Domain.Low/High where the other types use t0/t1.
				return c.TangentAt(high ? c.Domain.High : c.Domain.Low);
			}
			else
				throw new EyeshotException("Tangent calculation not supported for curve of type " + curve.GetType());
		}

		internal static void AlignSweepProfile(ICurve centralCurve, ICurve centralSectionCurve, ICurve nextSectionCurve, ref Plane prevFrame, sweepMethodType method, bool lastCurve)
		{
			// Frames start from the caller's prevFrame, so successive sections continue one frame
			// chain.
			Plane[] frames = ComputeSweepFrames(centralSectionCurve.GetNurbsForm(), prevFrame, method);
			// Only the last section writes back its final frame, which the next call then starts
			// from.
			if (lastCurve)
				prevFrame = frames[frames.Length - 1];

			Plane[] actualNextPlane = null;
			Transformation firstMove = new Transformation();

			if (nextSectionCurve != null)
			{
				Vector3D nextSectionCurveStartTangent = GetCurveTangent(nextSectionCurve, false);
				// Next-section frames are computed only when the tangents differ by more than
				// 1e-6, that is, at a tangent break. Otherwise actualNextPlane stays null and the
				// end frame is used.
				if (!Vector3D.AreCoincident(GetCurveTangent(centralSectionCurve, true), nextSectionCurveStartTangent, 1e-06))
					actualNextPlane = ComputeSweepFrames(nextSectionCurve.GetNurbsForm(), frames[frames.Length - 1], method);
			}

			//Align section curve
			if (centralSectionCurve is Arc)
			{
				// An arc section carries the central curve by the arc's sweep angle about the
				// arc's axis and center.
				Arc arc = (Arc)centralSectionCurve;
				((Entity)centralCurve).Rotate(arc.AngleInRadians, arc.Plane.AxisZ, arc.Center);

				//Realign if there is a next section curve
				if (actualNextPlane != null)
				{
					// At a tangent break the curve is turned further, from this section's end
					// frame to the next section's first frame.
					firstMove.Rotation(frames[frames.Length - 1], actualNextPlane[0]);
					((Entity)centralCurve).TransformBy(firstMove);
				}
			}
			else
			{
				// A straight section with rotation-minimizing frames is rejected before any
				// transformation is applied.
				if (centralSectionCurve is Line && method == sweepMethodType.RotationMinimizingFrames)
					throw new EyeshotException(Utility.sweepMethodInvalidWithLineSection);

				// The rotation goes from the section's first frame to its last frame, or to the
				// next section's first frame at a tangent break.
				firstMove.Rotation(frames[0], (actualNextPlane == null) ? frames[frames.Length - 1] : actualNextPlane[0]);
				((Entity)centralCurve).TransformBy(firstMove);
			}
		}

		internal static double GetQuadrupleLength(ICurve c)
		{
			return c.Length() * 4;
		}

		/// <summary>
		/// Create a revision cloud along the source curve and on the specified plane. The radius of every arc is calculated as a function of the averageRadius parameter.
		/// </summary>
		/// <param name="sourceCurve">Source curve.</param>
		/// <param name="plane">Reference plane.</param>
		/// <param name="averageRadius">Radius average value.</param>
		/// <returns>A CompositeCurve comprised of two or more arcs with same radius and normal.</returns>
		public static CompositeCurve GetRevisionCloud(ICurve sourceCurve, Plane plane, double averageRadius)
		{
			// Points are spaced twice the average radius along the curve, so each chord between
			// neighbours is about one diameter long. With fewer than two points the loop adds
			// nothing.
			Point3D[] ptArray = sourceCurve.GetPointsByLength(averageRadius * 2);
			List<ICurve> curveList = new List<ICurve>(ptArray.Length);
			for (int i = 0; i < ptArray.Length - 1; i++)
			{
				Point2D startPoint = ptArray[i];
				Point2D endPoint = ptArray[i + 1];
				// With the center at the chord midpoint, each arc is a half circle; e.g.
				// averageRadius 1 gives chords near 2 and arcs of radius near 1.
				Arc arc = new Arc(plane, (startPoint + endPoint) / 2, startPoint, endPoint);
				curveList.Add(arc);
			}
			return new CompositeCurve(curveList);
		}

		/// <summary>
		/// Split specified curve in individual curves avoiding all discontinuities.
		/// </summary>
		/// <param name="curve">Input curve.</param>
		/// <param name="length">Tolerance used to regenerate the curves before their knot vector is refined.</param>
		/// <param name="closed">If true, knots are inserted at the regenerated vertices of curves with degree greater than one.</param>
		/// <param name="result">Curves generated by splitting.</param>
		internal static void ExplodeCurves(ICurve curve, double length, bool closed, out ICurve[] result)
		{
			// Lines, arcs and points pass through unchanged, and linear paths are broken into
			// their own pieces. Other curves are converted to a cloned NURBS form and split
			// wherever they have multiple knots.
			ICurve[] crvs = curve.GetIndividualCurves();

			List<ICurve> output = new List<ICurve>();

			Curve c;
			for (int i = 0; i < crvs.Length; i++)
			{
				ICurve crv = crvs[i];
				if (crv is Line)
				{
					output.Add(crv);
					continue;
				}
				else if (crv is Arc || crv is devDept.Eyeshot.Entities.Point)
				{
					output.Add(crv);
					continue;
				}
				else if (crv is Circle)
				{
					Circle circle = (Circle)crv;
					// The plane and center are cloned so that the new full-turn arc (0 to 2π)
					// shares no objects with the input circle.
					Arc arc = new Arc(((Plane)circle.Plane.Clone()), ((Point3D)circle.Center.Clone()), circle.Radius, 0, 2 * Math.PI);
					output.Add(arc);
					continue;
				}
				else if (crv is LinearPath)
				{
					ICurve[] lines = crv.GetIndividualCurves();
					output.AddRange(lines);
					continue;
				}
				else
				{
					c = ((Curve)crv.GetNurbsForm().Clone());
					ICurve[] sp;

					// do splitting
					if (c.HasMultipleKnots())
						sp = c.SplitAtDiscontinuities(true);
					else
						sp = new Curve[] { c };

					// Degree-one pieces, and every piece when closed is false, are kept as split
					// without any knot insertion.
					if (c.Degree == 1 || !closed)
					{
						output.AddRange(sp);
						continue;
					}

					// managing periodic knotvector
					for (int cs = 0; cs < sp.Length; cs++)
					{
						c = ((Curve)sp[cs]);
						// Regen with the given tolerance creates the vertices whose parameters
						// become candidate knots.
						c.Regen(length);

						int vertexNumber = c.Vertices.Length;
						int knotVectorLength = c.KnotVector.Length;

						int q = Math.Min(vertexNumber, knotVectorLength);
						List<double> uToAdd = new List<double>(q);
						int firstKnotFoundAt = 0;
						// The end vertices are skipped. firstKnotFoundAt only moves forward, so
						// each knot search resumes where the previous vertex stopped.
						for (int j = 1; j < vertexNumber - 1; j++)
						{
							double u = ((PointTangentU)c.Vertices[j]).U;
							for (int i2 = firstKnotFoundAt; i2 < knotVectorLength; i2++)
							{
								// The scan stops at the first knot not below u. That u is queued
								// only when this knot lies farther than 0.1% of the domain length;
								// e.g. with a domain of 10, knot 5.005 blocks u=5 but knot 5 lets
								// u=3 through. If every knot is below u, nothing is queued.
								if (c.KnotVector[i2] < u)
									firstKnotFoundAt = i2;
								else if (Math.Abs(c.KnotVector[i2] - u) > (c.Domain.Length * 0.001))
								{
									uToAdd.Add(u);
									break;
								}
								else
									break;

							}
						}
						if (uToAdd.Count > 0)
							c.RefineKnotVector(uToAdd.ToArray());

						output.Add(c);
					}
				}
			}

			result = output.ToArray();
		}

		/// <summary>
		/// Builds a segment through referencePt that runs along one axis and reaches one unit
		/// beyond the box on each side. XY runs along X, YZ along Y, and XZ along Z; any other face
		/// is treated like XZ.
		/// </summary>
		internal static Segment3D BoxFaceSegment(Point3D referencePt, BoxFace improvedPlaneGeometry, Point3D minPt, Point3D maxPt, double rotation)
		{
			Point3D endPoint;
			Line line;

			switch (improvedPlaneGeometry)
			{
				case BoxFace.XY:
					{
						endPoint = new Point3D(maxPt.X + 1, referencePt.Y, referencePt.Z);
						line = new Line(new Point3D(minPt.X - 1, referencePt.Y, referencePt.Z), endPoint);
						// A nonzero rotation tilts the line about two axes through referencePt.
						// The main-axis coordinates of both ends are then set back to the padded
						// box limits, so only the other coordinates carry the tilt.
						if (rotation != 0.0)
						{
							line.Rotate(rotation, Vector3D.AxisZ, referencePt);
							line.Rotate(rotation, Vector3D.AxisY, referencePt);

							line.StartPoint.X = minPt.X - 1;
							line.EndPoint.X = maxPt.X + 1;
						}
					}
					break;

				case BoxFace.YZ:
					{
						endPoint = new Point3D(referencePt.X, maxPt.Y + 1, referencePt.Z);
						line = new Line(new Point3D(referencePt.X, minPt.Y - 1, referencePt.Z), endPoint);
						if (rotation != 0.0)
						{
							line.Rotate(rotation, Vector3D.AxisX, referencePt);
							line.Rotate(rotation, Vector3D.AxisZ, referencePt);

							line.StartPoint.Y = minPt.Y - 1;
							line.EndPoint.Y = maxPt.Y + 1;
						}
					}
					break;

				case BoxFace.XZ:
					{
						endPoint = new Point3D(referencePt.X, referencePt.Y, maxPt.Z + 1);
						line = new Line(new Point3D(referencePt.X, referencePt.Y, minPt.Z - 1), endPoint);
						if (rotation != 0.0)
						{
							line.Rotate(rotation, Vector3D.AxisY, referencePt);
							line.Rotate(rotation, Vector3D.AxisX, referencePt);

							line.StartPoint.Z = minPt.Z - 1;
							line.EndPoint.Z = maxPt.Z + 1;
						}
					}
					break;

				default:
					{
						endPoint = new Point3D(referencePt.X, referencePt.Y, maxPt.Z + 1);
						line = new Line(new Point3D(referencePt.X, referencePt.Y, minPt.Z - 1), endPoint);
						if (rotation != 0.0)
						{
							line.Rotate(rotation, Vector3D.AxisY, referencePt);
							line.Rotate(rotation, Vector3D.AxisX, referencePt);

							line.StartPoint.Z = minPt.Z - 1;
							line.EndPoint.Z = maxPt.Z + 1;
						}
					}
					break;
			}

			return new Segment3D(line.Vertices[0], line.Vertices[1]);
		}

		internal static Plane[] ComputeSweepFrames(Curve crv, Plane baseFrame, sweepMethodType method)
		{
			Plane[] output = null;

			switch (method)
			{
				case sweepMethodType.RotationMinimizingFrames:
					{
						// The base frame is cloned so the caller's plane is never altered by the
						// frame computation.
						Plane prevFrame = (baseFrame == null) ? null : (Plane)baseFrame.Clone();
						Point3D[] pts;
						Vector3D[] tans;
						Vector3D[] ctans;

						// Rotation-minimizing and road-like frames need only the first derivative;
						// the Frenet-style branch asks for two.
						SampleCurveFrames(crv, 1, out pts, out tans, out ctans);
						output = RotationMinimizingFrames(prevFrame, pts, tans);
					}
					break;

				case sweepMethodType.FrenetSerret:
					{
						Point3D[] pts;
						Vector3D[] tans;
						Vector3D[] ctans;

						SampleCurveFrames(crv, 2, out pts, out tans, out ctans);
						output = BuildFramesFromTangents(pts, tans, ctans);
					}
					break;

				case sweepMethodType.RoadlikeTop:
					{
						Point3D[] pts;
						Vector3D[] tans;
						Vector3D[] ctans;

						SampleCurveFrames(crv, 1, out pts, out tans, out ctans);
						// The road-like variants differ only in the fixed axis: Top uses Z, Front
						// uses Y and Right uses X. A method not listed leaves the result null.
						output = getFramesRoadlike(pts, tans, Vector3D.AxisZ);
					}
					break;

				case sweepMethodType.RoadlikeFront:
					{
						Point3D[] pts;
						Vector3D[] tans;
						Vector3D[] ctans;

						SampleCurveFrames(crv, 1, out pts, out tans, out ctans);
						output = getFramesRoadlike(pts, tans, Vector3D.AxisY);
					}
					break;

				case sweepMethodType.RoadlikeRight:
					{
						Point3D[] pts;
						Vector3D[] tans;
						Vector3D[] ctans;

						SampleCurveFrames(crv, 1, out pts, out tans, out ctans);
						output = getFramesRoadlike(pts, tans, Vector3D.AxisX);
					}
					break;
			}

			return output;
		}

		private static void SampleCurveFrames(Curve crv, int numcp, out Point3D[] pts, out Vector3D[] tans, out Vector3D[] ctans) // numcp == number of derivatives to obtain 
		{
			int u;
			int d = crv.iit;
			u = crv.idl();
			// Sample parameters: the first and last come straight from crv.iiu, and each inner one
			// is the mean of d consecutive crv.iiu entries starting at index i+1. For example,
			// with d=3, knots[1] is (iiu[2]+iiu[3]+iiu[4])/3.
			double[] knots = new double[u];

			knots[0] = crv.iiu[crv.iit];
			knots[u - 1] = crv.iiu[crv.iiu.Length - crv.iit - 1];
			for (int i = 1; i < u - 1; i++)
			{
				knots[i] = 0.0;
				for (int j = i + 1; j < i + d + 1; j++)
					knots[i] += crv.iiu[j];

				knots[i] /= d;
			}

			pts = new Point3D[u];
			tans = new Vector3D[u];
			if (numcp >= 2)
				ctans = new Vector3D[u];
			else
				ctans = null;

			for (int i = 0; i < u; i++)
			{
				// Evaluate returns the position followed by numcp derivatives. The tangents, and
				// the second derivatives when requested, are normalized before frames are built.
				Vector3D[] c = crv.Evaluate(knots[i], numcp); // position and derivatives at point

				pts[i] = new Point3D(((Point2D)c[0]).ToArray());

				tans[i] = c[1];
				tans[i].Normalize();
				if (ctans != null)
				{
					ctans[i] = c[2];
					ctans[i].Normalize();
				}
			}
		}

		private static Plane[] BuildFramesFromTangents(Point3D[] x, Vector3D[] t, Vector3D[] ct)
		{
			Plane[] p = new Plane[x.Length];
			for (int i = 0; i < x.Length; i++)
			{
				// For a unit tangent, t×(ct×t) equals ct−(ct·t)t, the part of the second
				// derivative perpendicular to the tangent. It becomes the frame's Y axis, with the
				// tangent as X.
				Vector3D brnrm = Vector3D.Cross(t[i], Vector3D.Cross(ct[i], t[i]));
				brnrm.Normalize();
				p[i] = new Plane(x[i], t[i], brnrm);
			}
			return p;
		}

		/// <summary>
		/// Calculates RotationMinimizingFrames.
		/// </summary>
		public static Plane[] RotationMinimizingFrames(Plane prevFrame, Point3D[] x, Vector3D[] t)
		{
			// Each frame has X = reference vector r and Y = t×r. When r is a unit vector
			// perpendicular to t, Z = X×Y equals t, which is why AxisZ is read back as the
			// tangent.
			Plane[] output = new Plane[x.Length];

			// Without a base frame, the first frame comes from the first tangent alone. With one,
			// the first loop pass derives frame 0 from the base frame instead.
			if (prevFrame == null)
				output[0] = new Plane(x[0], t[0]);

			for (int i = 0; i < x.Length - 1; i++)
			{
				if (i == 0 && output[i] == null)
				{
					// Double reflection: the reference vector and tangent are first reflected
					// across the plane normal to the chord v1. A second reflection, across the
					// plane normal to v2, maps the reflected tangent onto the target tangent.
					// Consecutive sample points must differ, or c1 is zero.
					Vector3D v1 = x[i + 1] - x[i];
					double c1 = v1 * v1;
					Vector3D riLi = prevFrame.AxisX;
					Vector3D riLiL = riLi - 2 / c1 * (v1 * riLi) * v1;
					Vector3D tiL = prevFrame.AxisZ;
					Vector3D tiL2 = tiL - 2 / c1 * (v1 * tiL) * v1;
					Vector3D v2 = t[i] - tiL2;
					double c2 = v2 * v2;
					Vector3D ri = riLiL - 2 / c2 * (v2 * riLiL) * v2;
					Vector3D brnrm = Vector3D.Cross(t[i], ri);
					output[i] = new Plane(x[i], ri, brnrm);
				}

				{
					// Same double reflection, carrying frame i to sample i+1.
					Vector3D v1 = x[i + 1] - x[i];
					double c1 = v1 * v1;
					Vector3D riLi = output[i].AxisX;
					Vector3D riLiL = riLi - 2 / c1 * (v1 * riLi) * v1;
					Vector3D tiL = output[i].AxisZ;
					Vector3D tiL2 = tiL - 2 / c1 * (v1 * tiL) * v1;
					Vector3D v2 = t[i + 1] - tiL2;
					double c2 = v2 * v2;
					Vector3D ri = riLiL - 2 / c2 * (v2 * riLiL) * v2;
					Vector3D brnrm = Vector3D.Cross(t[i + 1], ri);
					output[i + 1] = new Plane(x[i + 1], ri, brnrm);
				}
			}

			return output;
		}

		private static Plane[] getFramesRoadlike(Point3D[] pts, Vector3D[] tans, Vector3D biNormal)
		{
			Plane[] output = new Plane[pts.Length];
			for (int i = 0; i < pts.Length; i++)
			{
				// calculate auxiliary axis vector - perpendicular tangent plane direction
				Vector3D auxAxis = Vector3D.Cross(tans[i], biNormal);

				Vector3D upAxis = Vector3D.Cross(tans[i], auxAxis);
				output[i] = new Plane(pts[i], auxAxis, upAxis);
			}
			return output;
		}

		internal static void ValidateCount(int type, ref int ReducedUSamplingRadialCircle)
		{
			// Type 1 is rejected, type 2 caps the count at 1 and type 3 caps it at 2. Any other
			// type leaves it unchanged.
			if (type == 1)
				throw new EyeshotException(Mesh.rNEW);

			if (type == 2 && ReducedUSamplingRadialCircle > 1)
				ReducedUSamplingRadialCircle = 1;
			else if (type == 3 && ReducedUSamplingRadialCircle > 2)
				ReducedUSamplingRadialCircle = 2;
		}

		internal static void GetVisibleBounds(IList<Entity> entities, Transformation trasf, LayerKeyedCollection layers, attributeReferenceVisibilityType attRefVisibility, out Point3D boxMin, out Point3D boxMax, out bool empty)
		{
			empty = true;
			// The box starts inverted (min at MaxValue, max at MinValue), so the first
			// contributing entity sets it. empty stays true when no visible entity reports a
			// contribution.
			boxMin = Point3D.MaxValue;
			boxMax = Point3D.MinValue;
			int count = entities.Count;
			for (int i = 0; i < count; i++)
			{
				Entity entity = entities[i];
				if (entity.IsVisible(layers, attRefVisibility))
					if (entity.CombineBoundingBox(trasf, boxMin, boxMax))
						empty = false;
			}
		}

		internal static void GetLayerBounds(IList<Entity> entities, LayerKeyedCollection layers, out Point3D boxMin, out Point3D boxMax, out bool empty)
		{
			empty = true;
			boxMin = Point3D.MaxValue;
			boxMax = Point3D.MinValue;
			int count = entities.Count;
			for (int i = 0; i < count; i++)
			{
				Entity entity = entities[i];
				Layer l;
				// Entities whose layer name is missing from the collection are skipped. Both the
				// layer and the entity must be visible, and no transformation is applied.
				if (layers.TryGetValue(entity.LayerName, out l))
				if (layers[entity.LayerName].Visible && entity.Visible)
				if (entity.CombineBoundingBox(null, boxMin, boxMax))
					empty = false;
			}
		}
		
		internal static void TranslateCurves(ICurve[] curvesToMove, Vector3D dimTrasl)
		{
			// Only Line and Arc instances are moved; other curve types are left where they are.
			foreach (ICurve curveToMove in curvesToMove)
				if (curveToMove is Line)
					((Line)curveToMove).Translate(dimTrasl);
				else if (curveToMove is Arc)
					((Arc)curveToMove).Translate(dimTrasl);
		}

		internal static void RotateCurves(ICurve[] crvs, double angle, Vector3D axis, Point3D center)
		{
			foreach (ICurve crv in crvs)
				((Entity)crv).Rotate(angle, axis, center);
		}

		internal static void ShiftCurvesAlongLine(ICurve[] crvs, Line axisLine)
		{
			foreach (ICurve crv in crvs)
			{
				Entity ent = (Entity)crv;
				// Every curve moves by the full start-to-end vector of the axis line.
				Vector3D dirverse = axisLine.EndPoint - axisLine.StartPoint;
				ent.Translate(dirverse);
			}
		}

		/// <summary>
		/// Adds the boolean results of two solids to the viewport, placed side by side along the X axis.
		/// </summary>
		private static void ArrangeSolidsInViewport(ViewportLayout viewportLayout, Solid3D solid01, Solid3D solid02)
		{
			Solid3D[] difference01, difference02, intersection01, intersection02, union01, union02;
			ComputeBooleanResults(solid01, solid02, out difference01, out difference02, out intersection01, out intersection02, out union01, out union02);

			// Boxes are regenerated only when missing, because their diagonals and X extents set
			// the layout.
			if (solid01.BoxMin == null)
				solid01.Regen(1);

			if (solid02.BoxMin == null)
				solid02.Regen(1);

			// Example: diagonals 3 and 2 give diagonalSum 5 and gap 1, so the first group's left
			// edge is placed at x=5.
			double diagonalSum = solid01.BoxSize.Diagonal + solid02.BoxSize.Diagonal;
			double gap = diagonalSum * 0.2;
			double offset = diagonalSum;
			double minX = Math.Min(solid01.BoxMin.X, solid02.BoxMin.X);
			double maxX = Math.Max(solid01.BoxMax.X, solid02.BoxMax.X);

			// Each colour appears twice because each operation is stored in both operand orders.
			Solid3D[][] groups = { difference01, difference02, intersection01, intersection02, union01, union02 };
			System.Drawing.Color[] colors =
			{
				System.Drawing.Color.MediumVioletRed, System.Drawing.Color.MediumVioletRed,
				System.Drawing.Color.LightSeaGreen, System.Drawing.Color.LightSeaGreen,
				System.Drawing.Color.NavajoWhite, System.Drawing.Color.NavajoWhite
			};

			for (int i = 0; i < groups.Length; i++)
			{
				Solid3D[] group = groups[i];
				if (group != null)
				{
					for (int j = 0; j < group.Length; j++)
					{
						group[j].Regen(1);
						// j==0 resets minX to the group's first solid, so each group is positioned
						// from its own leftmost box.
						if (j == 0 || group[j].BoxMin.X < minX)
							minX = group[j].BoxMin.X;
					}

					foreach (Solid3D solid in group)
					{
						solid.Translate(offset - minX, 0, 0);
						viewportLayout.Entities.Add(solid, 0, System.Drawing.Color.FromArgb(255, colors[i]));
						if (maxX < solid.BoxMax.X)
							maxX = solid.BoxMax.X;
					}
				}

				// offset advances even for a null group, so a failed operation still adds one gap.
				offset = maxX + gap;
			}
		}

		/// <summary>
		/// Computes differences, intersections and unions of the two solids in both orders; a failed operation gives null.
		/// </summary>
		private static void ComputeBooleanResults(Solid3D originalSolid01, Solid3D originalSolid02, out Solid3D[] outSolid01, out Solid3D[] outSolid02, out Solid3D[] intersectionSolidToDraw01, out Solid3D[] intersectionSolidToDraw02, out Solid3D[] unionSolidToDraw01, out Solid3D[] unionSolidToDraw02)
		{
			outSolid01 = null;
			outSolid02 = null;
			intersectionSolidToDraw01 = null;
			intersectionSolidToDraw02 = null;
			unionSolidToDraw01 = null;
			unionSolidToDraw02 = null;

			//Difference visualization
			try
			{
				outSolid01 = Solid3D.Difference(originalSolid01, originalSolid02);
			}
			catch
			{
				outSolid01 = null;
			}
			try
			{
				outSolid02 = Solid3D.Difference(originalSolid02, originalSolid01);
			}
			catch
			{
				outSolid02 = null;
			}

			//IntersectionSolid visualization
			try
			{
				intersectionSolidToDraw01 = Solid3D.Intersection(originalSolid01, originalSolid02);
			}
			catch
			{
				intersectionSolidToDraw01 = null;
			}
			try
			{
				intersectionSolidToDraw02 = Solid3D.Intersection(originalSolid02, originalSolid01);
			}
			catch
			{
				intersectionSolidToDraw02 = null;
			}

			//Union visualization
			try
			{
				unionSolidToDraw01 = Solid3D.Union(originalSolid01, originalSolid02);
			}
			catch
			{
				unionSolidToDraw01 = null;
			}
			try
			{
				unionSolidToDraw02 = Solid3D.Union(originalSolid02, originalSolid01);
			}
			catch
			{
				unionSolidToDraw02 = null;
			}
		}
		
		internal static void ValidateCurveLoop(ICurve baseCurve, ICurve axisCurve, double tol, bool isClosed, bool continuityCheck)
		{
			// Closure is checked first, and only when isClosed is requested.
			if (isClosed && !baseCurve.IsClosed)
				throw new EyeshotException(Mesh.NonClosedProfileMessage);

			Plane pl;
			Segment3D l;
			// A straight profile defines no plane of its own, so one is built from the axis start
			// point, the profile direction and the cross product of the two tangents. Parallel
			// tangents give a near-zero cross product and are rejected.
			if ((baseCurve is Line) || baseCurve.IsLinear(tol * 10, out l))
			{
				Vector3D vdir = Vector3D.Cross(axisCurve.StartTangent, baseCurve.StartTangent);
				if (vdir.Length < 1e-09)
					throw new EyeshotException(Utility.DirectionlessPlaneHint);

				pl = new Plane(axisCurve.StartPoint, baseCurve.StartTangent, vdir);
			}
			else if (!baseCurve.IsPlanar(tol * 10, out pl))
				throw new EyeshotException(Utility.SweepOptionsNotPlanarBaseCurveHint);

			ICurve[] curves = axisCurve.GetIndividualCurves();

			// The start tangent of the axis curve must not be perpendicular to the AxisZ of pl,
			// otherwise the plane construction has a wrong input
			if (Math.Abs((Math.Abs(Vector3D.AngleBetween(GetCurveTangent(curves[0], false), pl.AxisZ))) - (Math.PI / 2)) < 1e-3)
				throw new EyeshotException(Utility.wrongPlaneConstruction);

			// The axis must start within 1e-3 of the profile plane.
			if (Math.Abs(pl.DistanceTo(axisCurve.StartPoint)) > 1e-3)
				throw new EyeshotException(Utility.planeSweepError);

			if (continuityCheck)
				for (int i = 0; i < curves.Length; i++)
				{
					Vector3D tgtAtE = curves[i].EndTangent;
					Vector3D tgtAtS = curves[(i + 1) % curves.Length].StartTangent;
					// The last-to-first joint is checked only for a closed axis. Every other joint
					// needs end and start tangents whose dot product is at least 0.999999999,
					// assuming unit tangents.
					if (i != curves.Length - 1 || axisCurve.IsClosed)
						if (Vector3D.Dot(tgtAtE, tgtAtS) < 0.999999999)
							throw new EyeshotException(Utility.sweepNotTgC);
				}
		}

		/// <summary>
		/// Sort and orient the specified list of curves (without tolerance).
		/// </summary>
		/// <param name="curveList">Curves to sort and orient.</param>
		public static void SortAndOrient(IList<ICurve> curveList)
		{
			int numberCurves = curveList.Count;
			List<ICurve> auxCurveList = new List<ICurve>(curveList.Count);

			Entity auxEntity;
			for (int i = 0; i < numberCurves; i++)
			{
				// Chaining works on clones, so the list ends up holding new curve objects rather
				// than the caller's originals.
				auxEntity = ((Entity)((Entity)curveList[i]).Clone());
				auxCurveList.Add((ICurve)auxEntity);
			}

			List<ICurve> finalList = ChainCurves(numberCurves, auxCurveList, false);

			// Positions are written back in place, so finalList must hold at least numberCurves
			// curves.
			for (int i = 0; i < numberCurves; i++)
				curveList[i] = finalList[i];
		}

		/// <summary>
		/// Sort and orient the specified list of curves.
		/// </summary>
		/// <param name="curveList">Curves to sort and orient.</param>
		public static void SortAndOrient(IList<ICurve> curveList, double closureTol)
		{
			// Delegates to the four-argument overload, with both flags false and the given closure
			// tolerance.
			SortAndOrient(curveList, false, false, closureTol);
		}
	}
}
