/*
 * Holds the parts of a boundary-representation solid: faces made of loops of oriented edges,
 * tessellation meshes that carry texture offset and scale, vertices that record the indices of
 * their parent edges, and status and option enums. Faces, loops and oriented edges keep only
 * integer indices into edge and vertex arrays that the caller passes in, so loop segments, trim
 * curves and vertex Parents must stay consistent with those arrays. A face converts its
 * tessellation into one merged Mesh, or its parametric surfaces into cloned Surface objects, and
 * it draws or compiles its tessellation pieces. IsCoplanarWith, MatchLoopsTo, RemapTrimEdges and
 * ReplaceCurveIndex find opposed coplanar faces and rewrite edge indices through a shared
 * old-to-new map.
 */
using devDept.Geometry;
using devDept.Graphics;
using devDept.Serialization;
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Linq;
using System.Runtime.Serialization;
using System.Text;
using System.Xml.Linq;

namespace devDept.Eyeshot.Entities
{
	/// <summary>
	/// Solid geometrical 3d entity defined with a Boundary Representation.
	/// </summary>
	public partial class Solid3D : Entity, IFace, ISolidBody, Graphics.IFaceSelectable
	{
		/// <summary>
		/// Solid3D-related class.
		/// </summary>
		public partial class Face : ISerializable, ICloneable
		{
			/// <summary>
			/// Dumps the face informations for debugging timing purposes.
			/// </summary>
			public string Dump()
			{
				StringBuilder sb = new StringBuilder();

				// The surface dump comes first, then one entry per loop; loop 0 is labelled
				// exterior, matching MatchLoopsTo, which treats Loops[0] as the external loop.
				sb.Append(Surface.Dump());

				for (int i = 0; i < Loops.Length; i++)
				{
					Loop l = Loops[i];

					if (i == 0)
						sb.Append("Exterior Loop:");
					else
						sb.Append("Inner Loop #" + i + ":");

					sb.AppendLine(l.ToString());
				}

				sb.AppendLine("Sense: " + Sense.ToString());

				#region Tessellation
				// Tessellation may be null before the face is tessellated; in that case the mesh
				// counts are left out of the dump.
				if (Tessellation != null)
				{
					for (int i = 0; i < Tessellation.Length; i++)
					{
						Mesh m = Tessellation[i];
						sb.AppendLine(string.Format("Tessellation[{0}]: {1} vertices, {2} triangles", i, m.Vertices.Length, m.Triangles.Length));
					}
				}
				#endregion

				// Color is nullable, so a face with no color of its own adds nothing here.
				if (Color.HasValue)
					sb.Append("Color: " + Color);

				return sb.ToString();
			}

			/// <summary>
			/// Disposes all previously allocated resources.
			/// </summary>
			public void Dispose()
			{
				// Only the tessellation meshes are released; a face that was never tessellated
				// makes this a no-op.
				if (Tessellation != null)
					foreach (var mesh in Tessellation)
						mesh.Dispose();
			}

			/// <summary>
			/// Returns the largest gap between the end of one oriented segment and the start of the
			/// next in any loop, including the wrap from the last segment to the first. For
			/// example, gaps of 0.003 and 0.004 give 0.004. It works on squared distances and takes
			/// one square root at the end.
			/// </summary>
			public double GetError(Point3D[] vertices, Edge[] edges)
			{
				// Starting at double.MinValue lets any squared distance replace it; a face with no
				// loops leaves it there, and the square root then returns NaN.
				double dSq, maxDSq = double.MinValue;

				foreach (Loop loop in Loops)
				{
					for (int i = 0; i < loop.Segments.Length - 1; i++)
					{
						OrientedEdge current = loop.Segments[i], next = loop.Segments[i + 1];
						// GetEndPoint and GetStartPoint read Sense, so a reversed edge is measured
						// from its other end.
						dSq = Point3D.DistanceSquared(current.GetEndPoint(edges), next.GetStartPoint(edges));
						if (dSq > maxDSq)
							maxDSq = dSq;
					}

					// Loop Closure
					OrientedEdge currentLast = loop.Segments[loop.Segments.Length - 1], nextLast = loop.Segments[0];
					// For a one-segment loop this compares the edge's own end with its own start.
					dSq = Point3D.DistanceSquared(currentLast.GetEndPoint(edges), nextLast.GetStartPoint(edges));
					if (dSq > maxDSq)
						maxDSq = dSq;
				}

				return Math.Sqrt(maxDSq);
			}

			/// <summary>
			/// Builds one Mesh per tessellation piece and merges all of them into the first. It
			/// throws when the face has no tessellation and returns null when the tessellation
			/// array is empty.
			/// </summary>
			public Mesh ConvertToMesh(Mesh.natureType meshNature = Mesh.natureType.Smooth, Entity parent = null, bool skipEdges = false)
			{
				Mesh mesh = null;

				if (Tessellation == null)
					throw new EyeshotException("Face not tessellated");

				foreach (TessellationMesh m in Tessellation)
				{
					// Each piece passes its own texture offset and scale. The foreach loop casts
					// every element to TessellationMesh, so a plain Mesh element would throw
					// InvalidCastException.
					Mesh currMesh = UtilityEx.CreateMesh(m.Vertices, m.Triangles, meshNature, m.TextureOffsetU, m.TextureScaleU, m.TextureOffsetV, m.TextureScaleV, parent, Color, skipEdges);

					if (parent != null)
						currMesh.CopyAttributes(parent);

					// The first piece becomes the accumulator, and later pieces are merged into
					// it.
					if (mesh == null)
						mesh = currMesh;
					else
						mesh.MergeWith(currMesh, false, false);
				}

				if (mesh != null)
				{
					// This runs only when pieces were merged. Edges are dropped and the style is
					// set to Free, vertices shared along piece boundaries are welded, and the
					// parent attributes are applied again to the merged result. A single piece is
					// returned as it was built.
					if (Tessellation.Length > 1)
					{
						mesh.Edges = null;
						mesh.EdgeStyle = Mesh.edgeStyleType.Free;
						mesh.RegenMode = regenType.RegenAndCompile;
						// The arrays are passed by ref because welding can replace them with
						// smaller ones.
						Mesh.WeldVertices(ref mesh._vertices, ref mesh._triangles);

						if (parent != null)
							mesh.CopyAttributes(parent);
					}

					return mesh;
				}
				else
					return null;
			}

			/// <summary>
			/// Returns clones, so callers can change the result without changing the face's own
			/// parametric surfaces. It throws if the face has not been converted to parametric
			/// form.
			/// </summary>
			public Surface[] ConvertToSurface(Entity parent = null)
			{
				if (Parametric == null)
					throw new EyeshotException("Face not converted to parametric surface");

				int sceneCount = Parametric.Length;
				Surface[] returnScene = new Surface[sceneCount];

				for (int i = 0; i < sceneCount; i++)
				{
					Surface newSurf = (Surface)Parametric[i].Clone();
					if (parent != null)
					{
						newSurf.CopyAttributes(parent);

						// The face color overrides the parent's color only when a parent is given;
						// without a parent, the clones keep their own attributes.
						if (Color.HasValue)
						{
							newSurf.ColorMethod = colorMethodType.byEntity;
							newSurf.Color = Color.Value;
						}
					}

					returnScene[i] = newSurf;
				}

				return returnScene;
			}

			/// <summary>
			/// Sense and every orientation-dependent part are inverted together, so calling this
			/// twice restores the face.
			/// </summary>
			public void Flip()
			{
				Sense = !Sense;
				InvertOrientation();
			}

			/// <summary>
			/// Loop Sense is only toggled here and the segment arrays are not reordered;
			/// Loop.GetSegmentsOriented reverses them later when needed. Parametric surfaces are
			/// reversed in U and mesh normals are flipped, and null parts are skipped.
			/// </summary>
			internal void InvertOrientation()
			{
				foreach (Loop l in Loops)
					l.Sense = !l.Sense;

				if (Parametric != null)
					foreach (Surface s in Parametric)
						s.ReverseU();

				if (Tessellation != null)
					foreach (Mesh m in Tessellation)
						m.FlipNormal();
			}
			
			/// <summary>
			/// Implements the ISerializable interface.
			/// </summary>
			public void GetObjectData(SerializationInfo info, StreamingContext ctxt)
			{
				// Only loops, the surface and Sense are written; tessellation, parametric surfaces
				// and color are not part of this data.
				info.AddValue("Loops", Loops);
				info.AddValue("Surface", Surface);
				info.AddValue("Sense", Sense);
			}

			internal TrimBoundary TrimWithCurves(ICurve[] boundary)
			{
				// Sense is passed along so the surface can orient the boundary to match the face.
				return Surface.GetTrimBoundary(boundary, Sense);
			}

			/// <summary>
			/// Draws the item.
			/// </summary>
			public void Draw(DrawParams data)
			{
				// Tessellation must be set first, because foreach over a null array throws
				// NullReferenceException.
				foreach (Mesh m in Tessellation)
					m.DrawSolid(data);
			}

			/// <summary>
			/// Draws the item.
			/// Changes entity color before drawing. Needs RenderContext object to get current color and restore it after drawing.
			/// </summary>
			internal void DrawColored(DrawParams data2)
			{
				// Four render-state values are saved so they can be restored after drawing with
				// the face color. Color.Value throws when the face has no color, so callers must
				// check Color first.
				Color curWireColor = data2.RenderContext.CurrentWireColor;
				Color curFrontDiffuse = data2.RenderContext.CurrentMaterial.Diffuse;
				Color curBackDiffuse = data2.RenderContext.CurrentBackMaterial.Diffuse;
				Color curFrontAmbient = data2.RenderContext.CurrentMaterial.Ambient;

				Entity.SetEntityColorForFace(data2, Color.Value);

				foreach (Mesh m in Tessellation)
					m.DrawSolid(data2);

				data2.RenderContext.SetColorWireframe(curWireColor, false);
				data2.RenderContext.SetMaterialFrontDiffuse(curFrontDiffuse, false);
				data2.RenderContext.SetMaterialBackDiffuse(curBackDiffuse, false);
				data2.RenderContext.SetMaterialFrontAmbient(curFrontAmbient, false);
			}

			/// <summary>
			/// Compiles the item.
			/// </summary>
			public void Compile(CompileParams data)
			{
				// Each piece is cast to TessellationMesh so that its texture scale and offset
				// reach the compile call.
				for (int i = 0; i < Tessellation.Length; i++)
				{
					// Using TessellationMesh here is necessary to apply texture coordinates that are not generated with default Mesh compile methods.
					
					var mesh = (TessellationMesh)Tessellation[i];
					mesh.CompileWithColorParams(data, mesh.TextureScaleU, mesh.TextureScaleV, mesh.TextureOffsetU, mesh.TextureOffsetV);
				}
			}

			public XElement GetXElement()
			{
				// Face Sense is written as a byte 0 or 1, while Loop.GetXElement writes loop Sense
				// as Int16.
				XElement xFace = new XElement("Face",
					new XAttribute("Sense", Convert.ToByte(Sense)));

				XElement xSurface = new XElement("Surface");
				xSurface.Add(Surface.GetXElement());
				xFace.Add(xSurface);
				
				XElement xLoops = new XElement("Loops");
				foreach (Loop l in Loops)
					xLoops.Add(l.GetXElement());

				xFace.Add(xLoops);

				return xFace;
			}

			/// <summary>
			/// Each face caches its plane in plane and planeAlreadySet. Only Parametric[0] is
			/// tested, with a tolerance of 1e-9. A non-planar result is cached as a null plane, so
			/// it is not computed again. isOpposide is true when the coincident planes have
			/// opposite normals.
			/// </summary>
			internal bool IsCoplanarWith(Face b, out bool isOpposide)
			{
				var a = this;

				Plane aPlane = null, bPlane = null;
				isOpposide = false;

				if (a.planeAlreadySet)
					aPlane = a.plane;
				else
				{
					// Returning here leaves planeAlreadySet false, so a later call tries again
					// once Parametric exists.
					if (a.Parametric == null)
						return false;

					if (a.Parametric[0].IsPlanar(1e-9, out aPlane))
						a.plane = aPlane;

					a.planeAlreadySet = true;
				}

				if (aPlane == null)
					return false;

				if (b.planeAlreadySet)
					bPlane = b.plane;
				else
				{
					if (b.Parametric == null)
						return false;

					if (b.Parametric[0].IsPlanar(1e-9, out bPlane))
						b.plane = bPlane;

					b.planeAlreadySet = true;
				}


				if (bPlane == null)
					return false;

				Segment3D intersIfPlanar;
				// Only the Coincident classification matters; the intersection segment is not
				// used.
				if (Plane.Intersection(aPlane, bPlane, 1e-9, out intersIfPlanar) == planeIntersectionType.Coincident)
				{
					isOpposide = Vector3D.AreOpposite(aPlane.AxisZ, bPlane.AxisZ);
					return true;
				}

				return false;
			}

			/// <summary>
			/// Succeeds only for coplanar faces with opposite normals, the same loop count, the
			/// same exterior segment count and the same number of trim curves, where every curve of
			/// faceB has an equivalent curve on this face. Each match adds faceB edge index → this
			/// edge index to edgeIndexMap. The map can be changed even when the result is false,
			/// and edgeIndexMapModified reports that.
			/// </summary>
			internal bool MatchLoopsTo(Face faceB, Edge[] edgesA, Edge[] edgesB, double majGridStep, ref System.Collections.Generic.Dictionary<int, int> edgeIndexMap, out bool edgeIndexMapModified)
			{
				Face faceA = this;
				edgeIndexMapModified = false;
				bool isOpposite;
				if (!faceA.IsCoplanarWith(faceB, out isOpposite) || !isOpposite)
					return false;

				if (faceA.Loops.Length != faceB.Loops.Length)
					return false;

				Loop external = faceA.Loops[0];
				Loop otherExternal = faceB.Loops[0];

				if (external.Segments.Length != otherExternal.Segments.Length)
					return false;

				// Trim curves come from every contour of the first parametric surface only, and
				// they are cloned.
				var thisEdges = new List<ICurve>();
				{
					foreach (var currentTrimContour in faceA.Parametric[0].Trimming.ContourList)
					{
						foreach (TrimCurve item in currentTrimContour.GetIndividualCurves())
						{
							thisEdges.Add((ICurve)item.Clone());
						}
					}
				}

				var otherEdges = new List<ICurve>();
				{
					foreach (var currentTrimContour in faceB.Parametric[0].Trimming.ContourList)
					{
						foreach (TrimCurve item in currentTrimContour.GetIndividualCurves())
						{
							otherEdges.Add((ICurve)item.Clone());
						}
					}
				}

				if (thisEdges.Count != otherEdges.Count)
					return false;

				// Once one curve of this face finds no match while other curves remain, any later
				// match fails the method. Example: this [a,b,c] and other [a',x,c']: a matches, b
				// finds nothing and sets the flag, then c matches and the method returns false.
				bool moreThanOneMiddle = false;
				int thisCurveIndex;
				for (thisCurveIndex = 0; thisCurveIndex < thisEdges.Count; thisCurveIndex++)
				{
					var thisCurve = ((TrimCurve)thisEdges[thisCurveIndex]).Edge;

					int i = 0, na = otherEdges.Count;

					for (; i < na; i++)
					{
						var otherCurve = ((TrimCurve)otherEdges[i]).Edge;
						if (UtilityEx.AreCurvesEquivalent(thisCurve, otherCurve))
						{
							// ContainsKey keeps the first mapping recorded for an edge index, so a
							// duplicate match does not overwrite it.
							if (!edgeIndexMap.ContainsKey(otherEdges[i].EdgeIndex))
								edgeIndexMap.Add(otherEdges[i].EdgeIndex, thisEdges[thisCurveIndex].EdgeIndex);

							// Removing the matched curve lets each faceB curve be used only once.
							otherEdges.RemoveAt(i);
							edgeIndexMapModified = true;
							if (moreThanOneMiddle)
								return false;

							break;
						}
					}

					// i == na means the inner loop ended without a break, so no match was found.
					if (otherEdges.Count != 0 && i == na)
						moreThanOneMiddle = true;
				}

				// The curve counts are equal and each match removes exactly one curve, so an empty
				// list means every curve matched.
				if (otherEdges.Count == 0)
					return true;

				return false;
			}

			/// <summary>
			/// Rewrites the EdgeIndex of every trim curve on all parametric surfaces through
			/// edgeIndexMap; indices missing from the map stay unchanged. Curves with index -1 are
			/// not remapped. FromBooleanIntersection is cleared on every curve. A face without
			/// parametric surfaces is left untouched.
			/// </summary>
			internal void RemapTrimEdges(Dictionary<int, int> edgeIndexMap, double majGridStep)
			{
				int i;
				ICurve[] curveArr;
				int j, n;

				Surface[] pars = this.Parametric;
				if (pars == null)
					return;

				for (j = 0; j < pars.Length; j++)
				{
					Region currentTrimming = pars[j].Trimming;

					for (n = 0; n < currentTrimming.ContourList.Count; n++)
					{
						curveArr = currentTrimming.ContourList[n].GetIndividualCurves();

						for (i = 0; i < curveArr.Length; i++)
						{
							if (curveArr[i].EdgeIndex != -1)
							{
								int newIndex;
								if (edgeIndexMap.TryGetValue(curveArr[i].EdgeIndex, out newIndex))
									curveArr[i].EdgeIndex = newIndex;
							}
							else
								((TrimCurve)curveArr[i]).Edge.Length();

							((TrimCurve)curveArr[i]).FromBooleanIntersection = false;
						}
					}
				}
			}

			/// <summary>
			/// Edge Index Replacement
			/// </summary>
			internal bool ReplaceCurveIndex(int oldEdgeIndex, int newEdgeIndex)
			{
				// Replaces every occurrence in all loops, unlike Vertex.ReplaceParent, which stops
				// after the first one. Assigning through Segments[i] changes the stored struct in
				// place because array elements are variables.
				var loops = Loops;
				int i, curveIndex;
				Loop loop;
				bool retVal = false;

				foreach (var item in loops)
				{
					loop = item;
					for (i = 0; i < loop.Segments.Length; i++)
					{
						curveIndex = loop.Segments[i].CurveIndex;
						if (curveIndex == oldEdgeIndex)
						{
							loop.Segments[i].CurveIndex = newEdgeIndex;
							retVal = true;
						}
					}
				}


				return retVal;
			}
		}

		/// <summary>
		/// Boundary Represenation loop element.
		/// </summary>
		[Serializable()]
		public class Loop : ISerializable, ICloneable
		{
			/// <summary>
			/// Senso di percorrenza del loop
			/// </summary>
			public bool Sense;

			/// <summary>
			/// Segments list of this loop.
			/// Edge references are not numbered from 0. They are numbered with the indices of the addition to the entities array in the BRep class.
			/// </summary>
			public OrientedEdge[] Segments;

			/// <summary>
			/// Loop constructor.
			/// </summary>
			public Loop(OrientedEdge[] segments)
			{
				// A loop built without a sense is traversed as stored.
				Segments = segments;
				Sense = true;
			}

			/// <summary>
			/// Class constructor.
			/// </summary>
			public Loop(OrientedEdge[] segments, bool sense)
			{
				Segments = segments;
				Sense = sense;
			}

			/// <summary>
			/// Copy constructor.
			/// </summary>
			protected Loop(Loop another)
			{
				// OrientedEdge is a struct, so copying the elements into a new array makes the
				// clone independent of the source segments.
				Segments = new OrientedEdge[another.Segments.Length];

				for (int i = 0; i < another.Segments.Length; i++)
					Segments[i] = another.Segments[i];


				Sense = another.Sense;
			}

			/// <summary>
			/// Implements the ISerializable interface.
			/// </summary>
			public Loop(SerializationInfo info, StreamingContext ctxt)
			{
				// The keys must match those written by GetObjectData.
				Segments = (OrientedEdge[])info.GetValue("Segments", typeof(OrientedEdge[]));
				Sense = info.GetBoolean("Sense");
			}

			/// <summary>
			/// Clones this instance.
			/// </summary>
			public virtual object Clone()
			{
				return new Loop(this);
			}

			public virtual Solid3DLoopSurrogate ConvertToSurrogate()
			{
				return new Solid3DLoopSurrogate(this);
			}

			/// <summary>
			/// Implements the ISerializable interface.
			/// </summary>
			public void GetObjectData(SerializationInfo info, StreamingContext ctxt)
			{
				info.AddValue("Segments", Segments);
				info.AddValue("Sense", Sense);
			}

			/// <summary>
			/// String representation of this instance.
			/// </summary>
			public override string ToString()
			{
				// Each curve index is followed by '<'; segments 3 and 5 give "[3<5<][Sense:
				// True]".
				StringBuilder sb = new StringBuilder();

				foreach (var segment in Segments)
					sb.Append(segment.CurveIndex + "<");

				return string.Format("[{0}][Sense: {1}]", sb, Sense);
			}

			public XElement GetXElement()
			{
				XElement xLoop = new XElement("Loop", new XAttribute("Sense", Convert.ToInt16(Sense)));

				foreach (OrientedEdge oe in Segments)
					xLoop.Add(new XElement("Segment",
						new XAttribute("CurveIndex", oe.CurveIndex),
						new XAttribute("Sense", Convert.ToInt16(oe.Sense))));

				return xLoop;
			}

			/// <summary>
			/// This changes the loop: when Sense is false the segments are reversed and Sense
			/// becomes true, so later calls return the array as it is.
			/// </summary>
			internal OrientedEdge[] GetSegmentsOriented()
			{
				if (!Sense)
					ReverseSegments();

				return Segments;
			}

			internal void ReverseSegments()
			{
				// Example: [(1,true),(2,false)] becomes [(2,true),(1,false)], with both the order
				// and each edge's sense inverted.
				OrientedEdge[] edges = Segments.Reverse().ToArray();

				for (int i = 0; i < edges.Length; i++)
					edges[i] = new OrientedEdge(edges[i].CurveIndex, !edges[i].Sense);

				Segments = edges;
				Sense = true;
			}
		}

		/// <summary>
		/// Oriented trimmed curve.
		/// </summary>
		[Serializable()]
		public struct OrientedEdge
		{
			/// <summary>
			/// Orientation of this curve
			/// </summary>
			public bool Sense;

			/// <summary>
			/// 3D Curve index of this face.
			/// </summary>
			public int CurveIndex;

			public OrientedEdge(int curveIndex, bool sense = true)
			{
				CurveIndex = curveIndex;
				Sense = sense;
			}

			/// <summary>
			/// Converts to string.
			/// </summary>
			public override string ToString()
			{
				return string.Format("[CurveIndex: {0}][Sense: {1}]", CurveIndex, Sense);
			}

			public Solid3DOrientedEdgeSurrogate ConvertToSurrogate()
			{
				return new Solid3DOrientedEdgeSurrogate(this);
			}

			/// <summary>
			/// External entry point to retrieve a curve with correct orientation.
			/// </summary>
			public ICurve GetOrientedCurve(Edge[] edges)
			{
				// The clone keeps Reverse from changing the shared edge curve. The curve must be
				// an Entity for the cast to succeed.
				ICurve curve = (ICurve)((Entity)edges[CurveIndex].Curve).Clone();

				if (!Sense)
					curve.Reverse();

				return curve;
			}

			/// <summary>
			/// External entry point to retrieve the start point of an oriented edge.
			/// </summary>
			public Point3D GetStartVertex(IList<Point3D> vertices, IList<Edge> edges)
			{
				// With Sense true the start is the edge's StartPointIndex; with Sense false the
				// edge is walked backwards, so it is the EndPointIndex.
				return vertices[Sense ? edges[CurveIndex].StartPointIndex : edges[CurveIndex].EndPointIndex];
			}

			/// <summary>
			/// External entry point to retrieve the start point of an oriented edge.
			/// </summary>
			public Point3D GetStartPoint(IList<Edge> edges)
			{
				// Reads the endpoint from the curve geometry instead of from a vertex list.
				if (!Sense)
					return edges[CurveIndex].Curve.EndPoint;
				else
					return edges[CurveIndex].Curve.StartPoint;
			}

			/// <summary>
			/// External entry point to retrieve the end point of an oriented edge.
			/// </summary>
			public Point3D GetEndVertex(IList<Point3D> vertices, IList<Edge> edges)
			{
				// This mirrors GetStartVertex: Sense false swaps the edge's end for its start.
				return vertices[Sense ? edges[CurveIndex].EndPointIndex : edges[CurveIndex].StartPointIndex];
			}

			/// <summary>
			/// External entry point to retrieve the end point of an oriented edge.
			/// </summary>
			public Point3D GetEndPoint(IList<Edge> edges)
			{
				if (!Sense)
					return edges[CurveIndex].Curve.StartPoint;
				else
					return edges[CurveIndex].Curve.EndPoint;
			}
		}

		/// <summary>
		/// A tessellation piece that carries the U/V texture offset and scale used by ConvertToMesh
		/// and Compile. Scale defaults to 1 and offset to 0.
		/// </summary>
		public class TessellationMesh : Mesh
		{
			private float offsetU;
			private float offsetV;
			private float scaleU = 1.0f;
			private float scaleV = 1.0f;

			public TessellationMesh(IList<Point3D> vertices, IList<IndexTriangle> triangles)
				: base(vertices, triangles)
			{
			}

			/// <summary>
			/// Copy constructor.
			/// </summary>
			protected TessellationMesh(TessellationMesh another)
				: base(another)
			{
				// The base constructor copies the mesh data; only the four texture values are
				// copied here.
				TextureScaleU = another.TextureScaleU;
				TextureScaleV = another.TextureScaleV;
				TextureOffsetU = another.TextureOffsetU;
				TextureOffsetV = another.TextureOffsetV;
			}

			public float TextureScaleU
			{
				get { return scaleU; }
				set { scaleU = value; }
			}

			public float TextureScaleV
			{
				get { return scaleV; }
				set { scaleV = value; }
			}

			public float TextureOffsetU
			{
				get { return offsetU; }
				set { offsetU = value; }
			}

			public float TextureOffsetV
			{
				get { return offsetV; }
				set { offsetV = value; }
			}

			/// <summary>
			/// Clones this instance.
			/// </summary>
			public override object Clone()
			{
				return new TessellationMesh(this);
			}

			public override EntitySurrogate ConvertToSurrogate()
			{
				return new Solid3DTessellationMeshSurrogate(this);
			}
		}

		/// <summary>
		/// Represents a mesh surface tessellation vertex with additional (in respect with the base class Point3D) informations.
		/// </summary>
		[Serializable()]
		public class Vertex : Point3D
		{
			/// <summary>
			/// Every constructor, including the copy constructor, resets Visited to false, and it
			/// is not serialized.
			/// </summary>
			internal bool Visited = false;

			/// <summary>
			/// Faces adjacent to this vertex.
			/// </summary>
			public int[] Parents;

			/// <summary>
			/// Class constructor.
			/// </summary>
			public Vertex(double x, double y, double z = 0)
				: base(x, y, z)
			{
				Visited = false;
			}

			/// <summary>
			/// Class constructor.
			/// </summary>
			public Vertex(double[] coords)
				: base(coords)
			{
				Visited = false;
			}

			/// <summary>
			/// Copy constructor.
			/// </summary>
			protected Vertex(Vertex another)
				: base(another)
			{
				// The Parents array is copied, so the clone and the source do not share it.
				if (another.Parents != null)
				{
					Parents = new int[another.Parents.Length];
					Array.Copy(another.Parents, Parents, another.Parents.Length);
				}

				Visited = false;
			}

			/// <summary>
			/// Implements the ISerializable interface.
			/// </summary>
			public Vertex(SerializationInfo info, StreamingContext ctxt)
			{
				Parents = (int[])info.GetValue("Parents", typeof(int[]));
			}

			/// <summary>
			/// Clones this instance.
			/// </summary>
			public override object Clone()
			{
				return new Vertex(this);
			}

			/// <summary>
			/// Dumps the informations for debugging timing purposes.
			/// </summary>
			public string Dump()
			{
				StringBuilder sb = new StringBuilder();

				sb.AppendLine("Point: " + ToString());

				if (Parents != null)
				{
					// Several parents are joined with '<' and no line break; a single parent ends
					// with a line break.
					if (Parents.Length > 1)
					{
						sb.Append("Parents: " + Parents[0]);
						for (int i = 1; i < Parents.Length; i++)
							sb.Append("<" + Parents[i]);
					}
					else
						sb.AppendLine("Parents: " + Parents[0]);
				}

				return sb.ToString();
			}

			public override Point2DSurrogate ConvertToSurrogate()
			{
				return new Solid3DVertexSurrogate(this);
			}

			/// <summary>
			/// Implements the ISerializable interface.
			/// </summary>
			public void GetObjectData(SerializationInfo info, StreamingContext ctxt)
			{
				info.AddValue("Parents", Parents);
			}

			public override XElement GetXElement()
			{
				XElement xVertex = new XElement("Vertex", new XAttribute("Parents", Utility.IntArrayToString(Parents)));
				xVertex.Add(base.GetXElement());

				return xVertex;
			}

			/// <summary>
			/// Removes every occurrence of v; for example, [4,7,4] with v = 4 becomes [7].
			/// </summary>
			internal void RemoveParent(int v)
			{
				if (Parents == null || Parents.Length == 0)
					return;

				List<int> newParents = new List<int>(Parents.Length);
				for (int i = 0; i < Parents.Length; i++)
					if (Parents[i] != v)
						newParents.Add(Parents[i]);

				Parents = newParents.ToArray();
			}

			/// <summary>
			/// Edge Index Replacement
			/// </summary>
			internal bool ReplaceParent(int oldEdgeIndex, int newEdgeIndex)
			{
				// Only the first matching entry is replaced.
				if (Parents == null)
					return false;

				for (int i = 0; i < Parents.Length; i++)
					if (Parents[i] == oldEdgeIndex)
					{
						Parents[i] = newEdgeIndex;
						return true;
					}

				return false;
			}

			/// <summary>
			/// A vertex can be merged only when it has exactly two distinct parent edges of the
			/// same curve type whose tangents at this vertex are parallel. It must also not be a
			/// pole of a spherical face on edgeA, and neither curve may lie on a U or V seam of its
			/// faces' first parametric surface. curveIndex is compared with the edges' point
			/// indices, so it is this vertex's index. Parents must not be null.
			/// </summary>
			internal bool IsMergeable(int curveIndex, Edge[] edges, Face[] faces)
			{
				// More than 2 edges per vertex -> return false
				if (Parents.Length != 2)
					return false;

				int parentEdgeA = Parents[0];
				int parentEdgeB = Parents[1];

				if (parentEdgeA == parentEdgeB)
					return false;


				var edgeA = edges[parentEdgeA];
				var edgeB = edges[parentEdgeB];

				// Both faces come from edgeA's two parents.
				var faceA = faces[edgeA.Parents[0]];
				var faceB = faces[edgeA.Parents[1]];

				if (faceA.Surface is SphericalSurf && ((SphericalSurf)faceA.Surface).IsPole(this))
					return false;
				if (faceB.Surface is SphericalSurf && ((SphericalSurf)faceB.Surface).IsPole(this))
					return false;

				var aCurve = edgeA.Curve;
				var bCurve = edgeB.Curve;

				if (aCurve.GetType() != bCurve.GetType())
					return false;

				// The tangent is taken at the end of the edge that touches this vertex:
				// StartTangent if the edge starts here, otherwise EndTangent.
				Vector3D normA = edgeA.StartPointIndex == curveIndex ? aCurve.StartTangent : aCurve.EndTangent;
				Vector3D normB = edgeB.StartPointIndex == curveIndex ? bCurve.StartTangent : bCurve.EndTangent;

				if (Vector3D.AreParallel(normA, normB))
				{
					// not to smooth the joint between plane and cylinder
					// on a chamfer we can find two parallel edges but on different surfaces that should not be smoothed
					if (faces[edgeA.Parents[0]].Parametric != null)
						if (faces[edgeA.Parents[0]].Parametric[0].IsOnSeamU(aCurve, 0) || faces[edgeA.Parents[0]].Parametric[0].IsOnSeamV(aCurve, 0))
							return false;

					if (faces[edgeA.Parents[1]].Parametric != null)
						if (faces[edgeA.Parents[1]].Parametric[0].IsOnSeamU(aCurve, 0) || faces[edgeA.Parents[1]].Parametric[0].IsOnSeamV(aCurve, 0))
							return false;

					if (faces[edgeB.Parents[0]].Parametric != null)
						if (faces[edgeB.Parents[0]].Parametric[0].IsOnSeamU(bCurve, 0) || faces[edgeB.Parents[0]].Parametric[0].IsOnSeamV(bCurve, 0))
							return false;

					if (faces[edgeB.Parents[1]].Parametric != null)
						if (faces[edgeB.Parents[1]].Parametric[0].IsOnSeamU(bCurve, 0) || faces[edgeB.Parents[1]].Parametric[0].IsOnSeamV(bCurve, 0))
							return false;

					return true;
				}

				return false;
			}
		}

		internal enum SplitEdgeStatus
		{
			/// <summary>
			/// NotAssigned is the zero value, so new arrays or fields of this enum start as
			/// NotAssigned.
			/// </summary>
			NotAssigned = 0,
			Included,
			NeedToTrim,
			Discarded,
			StartFromVertex,
			EndToVertex,
			OnBothEdges,
			NewEdge,
			MiddleSubEdge
		}

		public enum booleanOperationType
		{
			Union,
			Intersection,
			Difference
		}

		public enum silhouettesDrawingType
		{
			Standard,
			SkipPlanars,
			SkipInwardPrimitives
		}
	}
}
