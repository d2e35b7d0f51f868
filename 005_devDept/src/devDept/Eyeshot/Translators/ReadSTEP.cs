/*
 * Turns a parsed STEP model into Eyeshot entities, blocks and layers. DoWork_ runs a
 * DrawingImporter, gathers its groups and takes one of three paths: an assembly becomes blocks
 * that reference each other under one top-level reference; a grouped part becomes blocks whose
 * solids are moved straight into the entity list; loose faces become trimmed surfaces built in
 * parallel. Faces (Element2) and curves (Carrier) flow through FetchFace, FetchSolid and the
 * FetchCurve overloads. Blocks, Layers, Units, Entities, errorLog and the simplify flag are the
 * shared state. Failures become errorLog lines and a false Result rather than exceptions.
 */
using System;
using System.IO;
using System.Collections.Generic;
using System.Linq;
using System.Text;
using System.ComponentModel;
using System.Threading.Tasks;
using System.Collections.Concurrent;
using System.Collections;
using devDept.Eyeshot.Entities;
using devDept.Geometry;

namespace devDept.Eyeshot.Translators
{
	/// <summary>
	/// Import class for STEP format.
	/// </summary>
	public partial class ReadSTEP : ReadFileAsyncWithBlocksAndLayers
	{
		/// <summary>
		/// Set only by the constructors. When true, a second pass after the shells converts loose
		/// curve items and places them in the matching block or at top level.
		/// </summary>
		readonly bool includeWires;
		/// <summary>
		/// Read by the curve and surface builders while they run: it turns circular ellipses into
		/// circles and lets NURBS surfaces be promoted to simpler forms.
		/// </summary>
		bool simplify = true;

		#region Constructors

		/// <summary>
		/// Constructor.
		/// </summary>
		/// <param name="stream">Input stream.</param>
		/// <param name="includeWires">True includes wires during the import.</param>
		public ReadSTEP(Stream stream, bool includeWires = false) : base(stream) 
		{
			this.includeWires = includeWires;
		}

		/// <summary>
		/// Constructor.
		/// </summary>
		/// <param name="fileName">Input file name.</param>
		/// <param name="includeWires">True includes wires during the import.</param>
		public ReadSTEP(string fileName, bool includeWires = false) : base(fileName)
		{
			this.includeWires = includeWires;
		}

		#endregion

		#region Properties

		/// <summary>
		/// STEP standard supports all defined units.
		/// </summary>
		public override supportedLinearUnitsType SupportedLinearUnitsType => (supportedLinearUnitsType)254;

		/// <summary>
		/// Optimize entities geometry (i.e. NURBS surfaces promoted to simpler surfaces, circular ellipses => Circle).
		/// Default = true.
		/// </summary>
		public bool Simplify
		{
			get { return simplify; }
			set { simplify = value; }
		}

		#endregion

		#region Methods

		/// <summary>
		/// This method is called automatically when ReadFileAsync()/RecomputeAsync() have been called followed by Regen(seconds).
		/// </summary>
		/// <param name="worker">Worker that executes the reading and produces progress events.</param>
		/// <param name="doWorkEventArgs">Arguments of DoWork method.</param>
		protected internal override void DoWork(BackgroundWorker worker, DoWorkEventArgs doWorkEventArgs)
		{
			UtilityEx.IsDefinedAtRuntime();
			DoWork_(worker, doWorkEventArgs);
		}

		/// <summary>
		/// Result starts false and turns true only when parsing, the shell pass and the final
		/// assignment all succeed. Every exception, including the rethrown parse error, is caught
		/// at the outer level, so callers learn of failure only through Result and errorLog.
		/// </summary>
		private void DoWork_(BackgroundWorker worker, DoWorkEventArgs doWorkEventArgs)
		{
			var result = false;

			try
			{
				// Resets a counter shared by the whole ItemBase type, so the ids made during this
				// import start from zero whatever ran before.
				ItemBase.nextAutoId = 0;
				// Cleared first so that a failed import leaves no units from an earlier run; one
				// of the two branches below sets it again.
				Units = 0;
				var entities = new List<Entity>();
				var readSTEP = new DrawingImporter();

				var parseSucceeded = false;
				try
				{
					// A false return skips every later step, so Result stays false and Entities is
					// not touched.
					parseSucceeded = readSTEP.Import(this, worker, doWorkEventArgs);
				}
				catch (Exception ex)
				{
					// Only the message text survives: the outer catch appends it to errorLog, with
					// the importer's two indexes added to help locate the entity that failed.
					var dgme = new Exception(ex.Message + string.Format("\r\nLast processed entity in parsing:{0},line:{1}", readSTEP.GetFirstIndex(), readSTEP.GetSecondIndex()));
					throw dgme;
				}

				if (parseSucceeded)
				{
					var container = new BlockGroup();
					var groups = new List<BlockGroup>();
					// ResolveGroup reads the list CollectGroups fills, so the two calls must run
					// in this order.
					readSTEP.CollectGroups(ref groups);
					readSTEP.ResolveGroup(ref container, ref groups);

					// The presence of annotations on the container picks the path: three
					// annotations mean the assembly branch, none means the part branch.
					var isAssembly = container.GetAnnotations().Count > 0;
					bool isSuccessful;

					if (isAssembly)
					{
						// An assembly takes its units from the resolved container, while the part
						// branch asks the importer.
						Units = container.LinearUnits;

						var importedBlocks = new ConcurrentDictionary<string, Block>();
						// With isAssembly true, FetchShell names each block after its label alone.
						// TryAdd keeps the first block stored under a name, so groups that share a
						// label end up as one entry.
						isSuccessful = FetchShellsInParallel(readSTEP, groups, importedBlocks, isAssembly, worker, doWorkEventArgs);

						// The container becomes a block too, in the same dictionary. Its label
						// names the top block that the reference added below points to.
						FetchShell(container, readSTEP.GetAngularUnits(), importedBlocks, isAssembly);

						// A plain snapshot is iterated while Blocks is being filled.
						var dictB = importedBlocks.ToDictionary(me => me.Key, me => me.Value);

						// One counter serves every clash, so suffixes keep rising across names:
						// the first clash of any name gets "_1" and the second clash, of whatever
						// name, gets "_2".
						int i = 1;
						var translatedBlockNames = new Dictionary<string, string>();
						foreach (var tempNbe in dictB)
						{
							// When Blocks already holds this name, the imported block is stored
							// under a suffixed key and the pair is recorded. For example, an
							// existing "Bolt" makes the new one "Bolt_1" and maps "Bolt" to
							// "Bolt_1", which FetchBlockReference then uses for references.
							if (Blocks.Contains(tempNbe.Key))
							{
								var key = tempNbe.Key;
								// there is another shell in the block/assembly we are currently importing with same name -> rename it!
								var newKey = key + "_" + (i++);
								Blocks.Add(newKey, tempNbe.Value);
								translatedBlockNames.Add(key, newKey);
							}
							else
							{
								Blocks.Add(tempNbe.Value);
							}
						}

						// Runs only after every block is in Blocks, because each reference is
						// built against that collection and the rename map.
						foreach (var group in groups)
							AddChildrenToCorrectAssemblyInHierarchy(group, Blocks, translatedBlockNames);

						// topmost block i.e. the one that is the parent of all others
						entities.Add(new BlockReference(0, 0, 0, container.GetLabel(), 0));
					}
					else
					{
						// The part branch takes linear units from the importer, not from the
						// container.
						Units = readSTEP.GetLinearUnits();

						// The groups list was created before CollectGroups, so it is null here
						// only if that call replaced it. Without groups, the loose-face path below
						// runs.
						if (groups != null)
						{
							foreach (var group in groups)
							{
								// A group with a description that does not start with "Feature:"
								// gets a layer named after that description, stored in its label.
								// Groups without a description are skipped.
								if ((group.GetDescription() != null) && (!group.GetDescription().StartsWith("Feature:"))) LayerParsing(group);
							}

							var importedBlocks = new ConcurrentDictionary<string, Block>();
							// Without assembly naming, the block keys carry the depth: label
							// "Part" at depth 2 becomes "Part_2". Groups with the same label at
							// different depths therefore get separate blocks.
							var fetched = FetchShellsInParallel(readSTEP, groups, importedBlocks, isAssembly, worker, doWorkEventArgs);
							// Replaces Blocks as a whole, with culture-aware, case-insensitive
							// keys. Any blocks the collection held before are dropped.
							Blocks = new BlockKeyedCollection(importedBlocks.Values.ToList(), StringComparer.CurrentCultureIgnoreCase);

							foreach (var f in groups)
							{
								// Builds the key the same way FetchShell built the block name in
								// part mode.
								var key = $"{f.GetLabel()}_{f.Depth}";
								var ents = Blocks[key].Entities;

								if (ents.Count > 0)
								{
									// Only the first entity's type decides the case. If it is a
									// solid, the block's entities are moved to the top level and
									// the block is removed.
									if (ents[0] is Solid3D)
									{
										// Builds a frame with its origin at the metadata location,
										// X along the reference direction and Y along axis ×
										// reference direction, then aligns world XY to it. Only
										// the first entity is moved, and only when the alignment
										// is not the identity.
										if (f.Metadata != null)
										{
											var o = new Point3D(f.Metadata.Location.GetCoordinates());
											var axis = new Vector3D(f.Metadata.Axis.Ratios);
											var refDirection = new Vector3D(f.Metadata.RefDirection.Ratios);
											var currentDim = new Plane(o, refDirection, Vector3D.Cross(axis, refDirection));
											var t =
												new Align3D(Plane.XY, currentDim);
											if (!t.IsIdentity())
											{
												ents[0].TransformBy(t);
											}
										}
										entities.AddRange(ents);
										// The block is removed because its entities now live
										// directly in the top-level list.
										Blocks.Remove(key);
									}
									else
									{
										// A block of surfaces is renamed from "label_depth" to its
										// plain label, and one reference to it is placed at the
										// origin.
										var b = Blocks[key];
										Blocks.RenameItem(b, f.GetLabel());
										b.Name = f.GetLabel();

										var be = new BlockReference(0, 0, 0, f.GetLabel(), 0);
										entities.Add(be);
									}
								}
							}

							// The success flag is the value returned by the parallel pass.
							isSuccessful = fetched;
						}
						else
						{
							// With no groups, each face becomes its own set of surfaces added
							// straight to the entity list, after each face gets its layer from its
							// owner's handle.
							var shells = new List<Element2>();
							readSTEP.CollectElements(ref shells);
							foreach (var sh in shells)
							{
								LayerParsing(sh);
							}

							isSuccessful = FetchShellsInParallel(shells, entities, readSTEP.GetAngularUnits(), worker, doWorkEventArgs);
						}
					}

					{
						// The wire pass runs whatever the shell pass returned, but its output
						// reaches Entities only when isSuccessful is true.
						if (includeWires)
						{
							var listOfCondVerts = new List<ItemBase>();
							readSTEP.CollectItems(ref listOfCondVerts);

							foreach (var entity in listOfCondVerts)
							{
								if (entity is CompositeSurfaceEntity)
								{
									var composite = (CompositeSurfaceEntity)entity;

									// A composite whose label names an existing block puts its
									// curves into that block. In the part branch the blocks were
									// renamed to plain labels above, which is what makes the names
									// match.
									if (composite.Label != null && Blocks.Contains(composite.Label))
										FetchCurves(composite.Children, Blocks[composite.Label].Entities, readSTEP.GetAngularUnits(), simplify, errorLog);
									else
										FetchCurves(composite.Children, entities, readSTEP.GetAngularUnits(), simplify, errorLog);
								}
								else if (entity is AssemblyRecord)
								{
									var record = (AssemblyRecord)entity;
									// The items of an assembly record always go to the top-level
									// list.
									FetchCurves(record.Items, entities, readSTEP.GetAngularUnits(), simplify, errorLog);
								}
							}
						}

						if (isSuccessful)
						{
							// Called before Entities is assigned. Its return value is not used
							// here.
							readSTEP.GetViewOptions();
							// Assigned only on success, so a cancelled or failed shell pass leaves
							// Entities as it was.
							Entities = entities.ToArray();
							result = true;
						}
					}
				}
			}
			catch (Exception ex)
			{
				// Every failure ends as one line of text. No exception leaves DoWork.
				errorLog.AppendLine(ex.Message);
			}

			// Reached on every path, including after a caught exception, so Result always reflects
			// this run.
			Result = result;
		}

		/// <summary>
		/// Converts the items in order and appends each result to entities. Items that produce no
		/// entity add nothing.
		/// </summary>
		private void FetchCurves(List<ItemBase> items, List<Entity> entities, angularUnitsType angularUnits, bool simplifyCurves, StringBuilder log)
		{
			foreach (ItemBase item in items)
			{
				FetchCurve(item, angularUnits, simplifyCurves, log, entities);
			}
		}

		/// <summary>
		/// Chooses a conversion by runtime type: coordinate vectors become points, bounded curves
		/// go through the trimming overload, composite curve records are assembled from their
		/// nodes, and anything else goes through the basic overload. A colour vector on the item
		/// sets the colour by entity, and a handle sets the layer.
		/// </summary>
		private void FetchCurve(ItemBase item, angularUnitsType angularUnits, bool simplifyCurves, StringBuilder log, List<Entity> entities)
		{
			Entity e = null;
			double[] colorFromEntity = null;

			if (item is CoordinateVector) 
			{
				var f = (CoordinateVector)item;
				e = new Point(f.GetCoordinates()[0], f.GetCoordinates()[1], f.GetCoordinates()[2], 4f);
				if (f.vector != null)
				{
					colorFromEntity = f.vector;
				}
			}
			else if (item is BoundedCurve) 
			{
				var g = (BoundedCurve)item;
				// The angular-units overload handles trims, so bounded curves come back already
				// cut to their end points or parameters.
				e = (Entity)FetchCurve(new Carrier(g), angularUnits, simplifyCurves, log);

				if (e != null && g.vector != null)
				{
					colorFromEntity = g.vector;
				}
			}
			else if (item is CompositeCurveRecord) 
			{
				var h = (CompositeCurveRecord)item;
				var curves = new List<ICurve>();
				ICurve curveToAdd;
				bool test;

				// Each node's parent curve is converted on its own. Nodes whose curve fails are
				// left out, and the remaining pieces are still joined.
				foreach (ParentLinkedNode cvo in h.Nodes)
				{
					var ecv2 = new Carrier(cvo.Parent);
					// The carrier takes the parent's id, which the curve builders copy into
					// EntityData.
					ecv2.SetId(cvo.Parent.id);

					curveToAdd = FetchCurve(ecv2, angularUnits, simplifyCurves, log);
					if (curveToAdd != null)
					{
						test = true;
						// test starts true and, for a bounded parent, takes that curve's flipped
						// flag. The curve is reversed when "_NOT_" is present and test is true, or
						// absent and test is false. A non-bounded parent named with "_NOT_" is
						// reversed. A bounded parent with flipped false and no "_NOT_" is also
						// reversed.
						if (cvo.Parent is BoundedCurve) test = ((BoundedCurve)cvo.Parent).flipped;
						if (!(cvo.targetName.Contains("_NOT_") ^ test)) curveToAdd.Reverse();
						curves.Add(curveToAdd);
					}
				}

				if (curves.Count > 0)
				{
					if (h.vector != null)
					{
						colorFromEntity = h.vector;
					}
					// Built only when at least one piece converted; otherwise e stays null and the
					// item adds nothing.
					e = new CompositeCurve(curves, false);
				}
			}
			else
			{
				// Items outside the three types above go through the overload without angular
				// units, which builds untrimmed circles, ellipses, lines, polylines and B-splines.
				e = (Entity)FetchCurve(new Carrier(item), simplifyCurves, log);

				if (e != null && item.vector != null)
				{
					colorFromEntity = item.vector;
				}
			}

			if (e != null)
			{
				if (colorFromEntity != null)
				{
					e.ColorMethod = colorMethodType.byEntity;
					e.Color = Utility.DoubleArrayToColor(colorFromEntity);
				}

				// LayerParsing creates the layer from the handle's label when needed. The entity
				// then takes item.label, which stays unchanged when the handle has no label.
				if (item.handle != null)
				{
					LayerParsing(item);
					e.LayerName = item.label;
				}
				entities.Add(e);
			}
		}

		/// <summary>
		/// Builds the blocks one at a time and reports progress after each. On cancellation it
		/// returns false at once, keeping the blocks built so far in importedBlocks.
		/// </summary>
		private bool FetchShells(DrawingImporter readSTEP, IList<BlockGroup> groups, ConcurrentDictionary<string, Block> importedBlocks, bool isAssembly, BackgroundWorker worker, DoWorkEventArgs doWorkEventArgs)
		{
			for (int count = groups.Count, i = 0; i < count; i++)
			{
				var shell = groups[i];

				FetchShell(shell, readSTEP.GetAngularUnits(), importedBlocks, isAssembly);

				// A false return stops the loop with no 100% update.
				if (!UpdateProgressAndCheckCancelled(i, count, ParsingText, worker, doWorkEventArgs, false))
				{
					return false;
				}
			}

			UpdateProgressTo100(ParsingText, worker);
			return true;
		}

		/// <summary>
		/// Builds one block from three sources in turn: the group's loose faces, profile faces
		/// (each set of faces coloured by its profile's own vector), and closed contours made into
		/// solids. The block goes into the dictionary with TryAdd, so a name already present keeps
		/// its first block.
		/// </summary>
		private void FetchShell(BlockGroup group, angularUnitsType angularUnits, ConcurrentDictionary<string, Block> importedBlocks, bool isAssembly)
		{
			var blockName = group.GetLabel();
			// In part mode, "Housing" at depth 1 becomes "Housing_1". In assembly mode it stays
			// "Housing", which is the name references use.
			if (!isAssembly) blockName += "_" + group.Depth;

			var block = new Block(blockName);
			block.Units = group.LinearUnits;

			// Computed once and handed to every surface and solid of the group. A profile or
			// contour colour set later overrides it per entity.
			var color = GetColor(group);

			if (group.GetElements().Count > 0)
			{
				var entities = new List<Entity>();
				FetchNonClosedShell(group.GetElements(), entities, angularUnits, color);
				block.Entities.AddRange(entities);
			}

			if (group.Profiles.Count > 0)
			{
				foreach (CurveTarget ost in group.Profiles)
				{
					var entities = new List<Entity>();
					FetchNonClosedShell(ost.Faces, entities, angularUnits, color);
					// Called after the faces are built, so the profile's colour replaces the group
					// colour on each of them.
					foreach (var nbe in entities) Transform(nbe, ost.vector);
					block.Entities.AddRange(entities);
				}
			}

			if (group.Contours.Count > 0)
			{
				foreach (Contour contour in group.Contours)
				{
					// Contours with no vertices are skipped. A null from FetchSolid, which happens
					// when an edge curve fails, is skipped too, so a part can lose single solids
					// without an error line.
					if (contour.GetVertices().Count > 0)
					{
						var solid = FetchSolid(group, angularUnits, contour);
						if (solid != null)
						{
							solid.ColorMethod = colorMethodType.byEntity;
							solid.Color = color;
							// The contour's own colour, when set, replaces the group colour
							// assigned just above.
							Transform(solid, contour.vector);
							if (group.label != null) solid.LayerName = group.label;
							// Tags the solid with the group label.
							solid.EntityData = group.GetLabel();
							block.Entities.Add(solid);
						}
					}
				}
			}

			importedBlocks.TryAdd(blockName, block);
		}

		/// <summary>
		/// Sets only Color. ColorMethod is left alone, so callers set colour by entity themselves
		/// where it is needed.
		/// </summary>
		private static void Transform(Entity entity, double[] color)
		{
			if (color != null && color[0] != -1)
			{
				// Colour components are fractions scaled to 0-255. A first component of -1 means
				// no colour. Components are clamped, as in GetColor.
				int red = (int)(color[0] * 255);
				int green = (int)(color[1] * 255);
				int blue = (int)(color[2] * 255);
				// For {0.5, 1.2, -0.1}: 127.5 truncates to 127, 306 clamps to 255, and -25 clamps
				// to 0.
				Utility.LimitRange(0, ref red, 255);
				Utility.LimitRange(0, ref green, 255);
				Utility.LimitRange(0, ref blue, 255);
				entity.Color = System.Drawing.Color.FromArgb(red, green, blue);
			}
		}

		/// <summary>
		/// Looks up the block by the group's plain label and adds one block reference per
		/// annotation to its entities, which makes the assembly tree out of references nested in
		/// blocks.
		/// </summary>
		private void AddChildrenToCorrectAssemblyInHierarchy(BlockGroup group, BlockKeyedCollection blocks, Dictionary<string, string> translatedBlockNames)
		{
			Block block = blocks[group.GetLabel()];

			if (group.Annotations.Count > 0)
			{
				foreach (ObjectInfo info in group.Annotations)
				{
					FetchBlockReference(info, block.Entities, block.Units, blocks, translatedBlockNames);
				}
			}
		}

		/// <summary>
		/// Scales and clamps the group's vector the same way Transform does. Beige is the fallback
		/// when the first component is -1.
		/// </summary>
		private static System.Drawing.Color GetColor(BlockGroup group)
		{
			System.Drawing.Color color = System.Drawing.Color.Beige;

			if (group.vector[0] != -1)
			{
				int red = (int)(group.vector[0] * 255);
				int green = (int)(group.vector[1] * 255);
				int blue = (int)(group.vector[2] * 255);
				Utility.LimitRange(0, ref red, 255);
				Utility.LimitRange(0, ref green, 255);
				Utility.LimitRange(0, ref blue, 255);
				color = System.Drawing.Color.FromArgb(red, green, blue);
			}

			return color;
		}

		/// <summary>
		/// Builds faces with raw edge ids, converts the edges in ascending id order, remaps face
		/// segments from ids to array positions, assigns surfaces, drops edges no loop uses, builds
		/// the vertices and remaps edge ends to them, orients the edges, then creates and repairs
		/// the solid. The shell index and face index kept on each edge come from this pass.
		/// </summary>
		private Solid3D FetchSolid(BlockGroup group, angularUnitsType angularUnits, Contour contour)
		{
			List<Element2> outerElements;
			// Outer shell faces are preferred, then the contour's own faces. When both are empty,
			// the group's loose elements are used.
			if (contour.Outer.GetFaces().Count > 0 || contour.GetFaces().Count > 0)
			{
				outerElements = contour.Outer.GetFaces().Count > 0 ? contour.Outer.GetFaces() : contour.GetFaces();
			}
			else
			{
				outerElements = group.GetElements();
			}

			// BuildFaces removes ownerless elements from outerElements itself, so the list stays
			// in step with the faces when AssignFaceSurfaces pairs them by position.
			Solid3D.Face[] faces = BuildFaces(outerElements);

			var inners = new Solid3D.Face[contour.Voids.Count][];
			for (int n = 0; n < contour.Voids.Count; n++)
			{
				EdgeSet voidSet = contour.Voids[n];
				inners[n] = BuildFaces(voidSet.GetFaces());
			}

			var edges = new Solid3D.Edge[contour.GetEdges().Count];
			int index = 0;
			// Sorting by id makes the edge order depend only on the ids, not on how the hashtable
			// enumerates. A key or value of any other type fails the casts below.
			var sortedEdges = new SortedDictionary<int, Carrier>();
			foreach (DictionaryEntry entry in contour.GetEdges())
			{
				sortedEdges.Add((int)entry.Key, (Carrier)entry.Value);
			}

			var indexMap = new Dictionary<int, int>();
			foreach (KeyValuePair<int, Carrier> pair in sortedEdges)
			{
				// One edge curve that fails to convert abandons the whole solid.
				ICurve curve = FetchCurve(pair.Value, angularUnits, simplify, errorLog);
				if (curve == null)
				{
					return null;
				}
				// The vertex ids are still raw here; they are remapped to vertex positions once
				// the vertices are built.
				edges[index] = new Solid3D.Edge(curve, pair.Value.VertexIds[0], pair.Value.VertexIds[1]);
				// Maps edge id to array position. Ids 12, 40 and 7 sort to 7, 12, 40 and map to 0,
				// 1 and 2, so a segment that referred to 40 now refers to 2.
				indexMap.Add(pair.Key, index);
				index++;
			}

			// Must run before AssignFaceSurfaces, which indexes edges by segment CurveIndex.
			RemapEdgeIndices(faces, indexMap);
			foreach (Solid3D.Face[] innerFaces in inners)
			{
				RemapEdgeIndices(innerFaces, indexMap);
			}

			// The outer shell is index 0 and void m is index m + 1. Each edge keeps the index of
			// the shell it was seen in.
			AssignFaceSurfaces(0, outerElements, faces, angularUnits, edges);
			for (int m = 0; m < inners.Length; m++)
			{
				AssignFaceSurfaces(m + 1, contour.Voids[m].GetFaces(), inners[m], angularUnits, edges);
			}

			// Comes after surface assignment because compaction moves edges to new positions.
			RemoveUnusedEdges(faces, inners, ref edges);

			var vertices = new Point3D[contour.GetVertices().Count];
			index = 0;
			var sortedVertices = new SortedDictionary<int, PlaneEquation2>();
			foreach (DictionaryEntry entry in contour.GetVertices())
			{
				sortedVertices.Add((int)entry.Key, (PlaneEquation2)entry.Value);
			}

			// The map is reused for vertex id to position.
			indexMap.Clear();
			// Starting from the extreme values lets the first vertex set both corners of the
			// bounding box.
			Point3D min = Point3D.MaxValue;
			Point3D max = Point3D.MinValue;
			foreach (KeyValuePair<int, PlaneEquation2> pair in sortedVertices)
			{
				var vertex = new Solid3D.Vertex(pair.Value.GetValues());
				if (vertex.X < min.X) min.X = vertex.X;
				if (vertex.Y < min.Y) min.Y = vertex.Y;
				if (vertex.Z < min.Z) min.Z = vertex.Z;
				if (vertex.X > max.X) max.X = vertex.X;
				if (vertex.Y > max.Y) max.Y = vertex.Y;
				if (vertex.Z > max.Z) max.Z = vertex.Z;
				vertices[index] = vertex;
				indexMap.Add(pair.Key, index);
				index++;
			}

			foreach (Solid3D.Edge edge in edges)
			{
				// A vertex id missing from the contour's vertices makes the dictionary throw
				// KeyNotFoundException.
				edge.StartPointIndex = indexMap[edge.StartPointIndex];
				edge.EndPointIndex = indexMap[edge.EndPointIndex];
			}

			// Needs positions, not ids, because it indexes the vertex array directly.
			OrientEdges(vertices, edges);

			var solid = new Solid3D(vertices, edges, faces, false) { Inners = inners };
			UtilityEx.RepairSolid(solid);
			// The tolerance is 0.1% of the bounding-box diagonal: a diagonal of 200 gives 0.2.
			UtilityEx.NormalizeSolidPlanarFaces(solid, new Size3D(min, max).Diagonal * 0.001);
			UtilityEx.SplitSeamEdges(solid);
			return solid;
		}

		/// <summary>
		/// Compacts the edge array to the edges some loop uses, keeping their relative order. With
		/// used = [true, false, true], the new indices are [0, -1, 1] and the array shrinks to two
		/// edges.
		/// </summary>
		private static void RemoveUnusedEdges(Solid3D.Face[] faces, Solid3D.Face[][] inners, ref Solid3D.Edge[] edges)
		{
			int count = edges.Length;
			int usedCount = 0;
			var used = new bool[count];

			MarkUsedEdges(faces, used, ref usedCount);
			foreach (Solid3D.Face[] innerFaces in inners)
			{
				MarkUsedEdges(innerFaces, used, ref usedCount);
			}

			var newIndices = new int[count];
			int index = 0;
			for (int i = 0; i < count; i++)
			{
				if (used[i])
				{
					newIndices[i] = index;
					index++;
				}
				else
				{
					newIndices[i] = -1;
				}
			}

			var usedEdges = new Solid3D.Edge[usedCount];
			// Segments point only at used edges, so the -1 entries are never written into a loop.
			RemapEdgeIndices(faces, newIndices);
			foreach (Solid3D.Face[] innerFaces in inners)
			{
				RemapEdgeIndices(innerFaces, newIndices);
			}

			index = 0;
			for (int i = 0; i < count; i++)
			{
				if (used[i])
				{
					usedEdges[index] = edges[i];
					index++;
				}
			}

			edges = usedEdges;
		}

		/// <summary>
		/// Each edge is counted once, even when two faces or several loops share it, so usedCount
		/// equals the length of the compacted array.
		/// </summary>
		private static void MarkUsedEdges(Solid3D.Face[] faces, bool[] used, ref int usedCount)
		{
			foreach (Solid3D.Face face in faces)
			{
				foreach (Solid3D.Loop loop in face.Loops)
				{
					for (int i = 0; i < loop.Segments.Length; i++)
					{
						int curveIndex = loop.Segments[i].CurveIndex;
						if (!used[curveIndex])
						{
							used[curveIndex] = true;
							usedCount = usedCount + 1;
						}
					}
				}
			}
		}

		/// <summary>
		/// The array overload serves compaction: it looks up the old position to get the new one.
		/// </summary>
		private static void RemapEdgeIndices(Solid3D.Face[] faces, int[] newIndices)
		{
			foreach (Solid3D.Face face in faces)
			{
				foreach (Solid3D.Loop loop in face.Loops)
				{
					for (int i = 0; i < loop.Segments.Length; i++)
					{
						loop.Segments[i].CurveIndex = newIndices[loop.Segments[i].CurveIndex];
					}
				}
			}
		}

		/// <summary>
		/// The dictionary overload maps raw edge ids to positions and throws on an id the map
		/// lacks.
		/// </summary>
		private static void RemapEdgeIndices(Solid3D.Face[] faces, Dictionary<int, int> indexMap)
		{
			foreach (Solid3D.Face face in faces)
			{
				foreach (Solid3D.Loop loop in face.Loops)
				{
					for (int i = 0; i < loop.Segments.Length; i++)
					{
						loop.Segments[i].CurveIndex = indexMap[loop.Segments[i].CurveIndex];
					}
				}
			}
		}

		/// <summary>
		/// Makes one Solid3D face per element that has an owner, taking colour, sense and loops
		/// from the element. Segments carry raw edge ids, remapped later by the caller. Ownerless
		/// elements are removed from the caller's list.
		/// </summary>
		private static Solid3D.Face[] BuildFaces(List<Element2> elements)
		{
			int count = elements.Count;
			var faces = new List<Solid3D.Face>(count);

			for (int i = 0; i < count; i++)
			{
				Element2 element = elements[i];

				if (element.Owner == null)
				{
					// Removal shifts the later elements down, so i and count both drop to revisit
					// the same slot.
					elements.RemoveAt(i);
					i--;
					count--;
				}
				else
				{
					var face = new Solid3D.Face();

					// A first component of -1 means the face keeps no colour of its own.
					if (element.vector[0] != -1)
					{
						face.Color = Utility.DoubleArrayToColor(element.vector);
					}

					face.Sense = element.GetSense();

					var loops = new List<List<Carrier>>();
					// GetLoops fills the loops and returns the index of the outer one.
					int outerIndex = element.GetLoops(ref loops);
					int rawOuterIndex = outerIndex;
					int loopCount = loops.Count;
					var faceLoops = new List<Solid3D.Loop>(loopCount);

					for (int j = 0; j < loopCount; j++)
					{
						if (loops[j].Count == 0)
						{
							// Empty loops add no Solid3D.Loop, so each one before the outer loop
							// lowers outerIndex by one. This lets outerIndex point into faceLoops,
							// which holds no empty loops.
							if (j < rawOuterIndex) outerIndex--;
						}
						else
						{
							var segments = new Solid3D.OrientedEdge[loops[j].Count];
							for (int k = 0; k < loops[j].Count; k++)
							{
								segments[k] = new Solid3D.OrientedEdge(loops[j][k].GetId(), element.EdgeSenses[j][k]);
							}

							faceLoops.Add(new Solid3D.Loop(segments, element.LoopSenses[j]));
						}
					}

					// Puts the outer loop first. For loops [hole, empty, outer] with a raw outer
					// index of 2, the empty loop brings outerIndex to 1, faceLoops is [hole,
					// outer], and the swap gives [outer, hole].
					if (outerIndex > 0)
					{
						Solid3D.Loop first = faceLoops[0];
						faceLoops[0] = faceLoops[outerIndex];
						faceLoops[outerIndex] = first;
					}

					face.Loops = faceLoops.ToArray();
					faces.Add(face);
				}
			}

			return faces.ToArray();
		}

		/// <summary>
		/// For each edge, swaps its vertex indices when the curve runs from the end vertex to the
		/// start vertex. It then records the edge index in both end vertices' Parents, without
		/// duplicates.
		/// </summary>
		private static void OrientEdges(Point3D[] vertices, Solid3D.Edge[] edges)
		{
			for (int i = 0; i < edges.Length; i++)
			{
				Solid3D.Edge edge = edges[i];

				double startToStart = Point3D.DistanceSquared(edge.Curve.StartPoint, vertices[edge.StartPointIndex]);
				double endToEnd = Point3D.DistanceSquared(edge.Curve.EndPoint, vertices[edge.EndPointIndex]);
				double endToStart = Point3D.DistanceSquared(edge.Curve.EndPoint, vertices[edge.StartPointIndex]);
				double startToEnd = Point3D.DistanceSquared(edge.Curve.StartPoint, vertices[edge.EndPointIndex]);

				// Compares the total squared distance of matching ends against crossed ends. A
				// curve starting at vertex B and ending at A gives a large matching sum and a
				// crossed sum near zero, so the indices are swapped.
				if (startToStart + endToEnd > endToStart + startToEnd)
				{
					Utility.Swap(ref edge.StartPointIndex, ref edge.EndPointIndex);
				}

				// The cast works because FetchSolid fills the array with Solid3D.Vertex objects; a
				// plain Point3D would fail here.
				var startVertex = (Solid3D.Vertex)vertices[edge.StartPointIndex];
				int[] parents = startVertex.Parents;
				if (parents == null)
				{
					startVertex.Parents = new int[] { i };
				}
				else if (!parents.Contains(i))
				{
					int length = parents.Length;
					// Resizes the field in place, growing the array by one slot for each new
					// parent edge.
					Array.Resize(ref startVertex.Parents, length + 1);
					startVertex.Parents[length] = i;
				}

				var endVertex = (Solid3D.Vertex)vertices[edge.EndPointIndex];
				parents = endVertex.Parents;
				if (parents == null)
				{
					endVertex.Parents = new int[] { i };
				}
				else if (!parents.Contains(i))
				{
					int length = parents.Length;
					Array.Resize(ref endVertex.Parents, length + 1);
					endVertex.Parents[length] = i;
				}
			}
		}

		/// <summary>
		/// Builds each element through FetchFace into a one-slot result, keeping non-null surfaces
		/// in element order with the given colour.
		/// </summary>
		private void FetchNonClosedShell(IList<Element2> elements, List<Entity> entities, angularUnitsType angularUnits, System.Drawing.Color color)
		{
			int count = elements.Count;

			for (int i = 0; i < count; i++)
			{
				Element2 element = elements[i];
				var results = new Entity[1][];

				FetchFace(results, 0, angularUnits, element, color);

				// The slot stays null when the element's kind is None, and the empty fallback
				// covers that.
				foreach (Entity entity in results[0] ?? new Entity[0])
				{
					if (entity != null)
					{
						entities.Add(entity);
					}
				}
			}
		}

		/// <summary>
		/// Pairs face i with element i. For each face, it tags every loop edge with the shell index
		/// and the face position, then builds one boundary curve per loop and asks for the analytic
		/// surface. An edge shared by two faces ends with both positions, first seen first.
		/// </summary>
		private void AssignFaceSurfaces(int shellIndex, IList<Element2> elements, IList<Solid3D.Face> faces, angularUnitsType angularUnits, Solid3D.Edge[] edges)
		{
			int count = elements.Count;

			for (int i = 0; i < count; i++)
			{
				Element2 element = elements[i];
				Solid3D.Face face = faces[i];
				var loopCurves = new List<ICurve>();

				for (int j = 0; j < face.Loops.Length; j++)
				{
					Solid3D.Loop loop = face.Loops[j];
					var curves = new ICurve[loop.Segments.Length];

					for (int k = 0; k < loop.Segments.Length; k++)
					{
						Solid3D.OrientedEdge segment = loop.Segments[k];
						Solid3D.Edge edge = edges[segment.CurveIndex];
						edge.ShellIndex = shellIndex;
						curves[k] = edge.Curve;

						if (edge.Parents == null)
						{
							edge.Parents = new int[] { i };
						}
						else
						{
							Array.Resize(ref edge.Parents, 2);
							edge.Parents[1] = i;
						}
					}

					// A loop with no segments adds no boundary. A single segment is used as it is,
					// and several are joined into one composite.
					if (loop.Segments.Length > 1)
					{
						loopCurves.Add(new CompositeCurve(curves, false));
					}
					else if (loop.Segments.Length == 1)
					{
						loopCurves.Add(curves[0]);
					}
				}

				AnalyticSurf surface = FetchAnalyticSurface(angularUnits, element, loopCurves.ToArray());
				// When no surface is built, the face keeps whatever Surface it already had.
				if (surface != null)
				{
					face.Surface = surface;
				}
			}
		}

		/// <summary>
		/// The sequential path for loose faces: everything is coloured Beige, and a false return on
		/// cancellation stops the loop with the entities added so far kept.
		/// </summary>
		private bool FetchShells(IList<Element2> elements, List<Entity> entities, angularUnitsType angularUnits, BackgroundWorker worker, DoWorkEventArgs doWorkEventArgs)
		{
			int count = elements.Count;

			for (int i = 0; i < count; i++)
			{
				Element2 element = elements[i];
				var results = new Entity[1][];

				FetchFace(results, 0, angularUnits, element, System.Drawing.Color.Beige);

				foreach (Entity entity in results[0] ?? new Entity[0])
				{
					if (entity != null)
					{
						entities.Add(entity);
					}
				}

				if (!UpdateProgressAndCheckCancelled(i, count, ParsingText, worker, doWorkEventArgs, false))
				{
					return false;
				}
			}

			UpdateProgressTo100(ParsingText, worker);
			return true;
		}

		/// <summary>
		/// Packs the shared state into a context and splits the groups into chunks. Parallel.For
		/// then runs context.ProcessChunk once per chunk index. An empty list returns true at once,
		/// with no progress update.
		/// </summary>
		private bool FetchShellsInParallel(DrawingImporter readSTEP, IList<BlockGroup> groups, ConcurrentDictionary<string, Block> importedBlocks, bool isAssembly, BackgroundWorker worker, DoWorkEventArgs doWorkEventArgs)
		{
			var context = new BlockBuildContext();
			context.Blocks = groups;
			context.Owner = this;
			context.Reader = readSTEP;
			context.Result = importedBlocks;
			context.UniqueNames = isAssembly;
			context.Worker = worker;
			context.WorkArgs = doWorkEventArgs;
			context.Succeeded = true;
			context.BlockCount = context.Blocks.Count;

			if (context.BlockCount == 0)
			{
				return true;
			}

			// Returns the number of chunks and, through the out arguments, each chunk's start
			// index and size.
			context.ChunkCount = UtilityEx.GetCpuCount(context.BlockCount, out context.ChunkStarts, out context.ChunkSizes);
			context.ChunkResults = new int[context.ChunkCount];

			Parallel.For(0, context.ChunkCount, new Action<int, ParallelLoopState>(context.ProcessChunk));

			// Progress is pushed to 100% only when the parallel pass succeeded.
			if (context.Succeeded)
			{
				UpdateProgressTo100(ParsingText, context.Worker);
			}

			return context.Succeeded;
		}

		/// <summary>
		/// Each face has its own result slot. After the parallel pass the slots are appended in
		/// face order, so the output order matches the input order whatever the scheduling.
		/// </summary>
		private bool FetchShellsInParallel(IList<Element2> elements, List<Entity> entities, angularUnitsType angularUnits, BackgroundWorker worker, DoWorkEventArgs doWorkEventArgs)
		{
			var context = new FaceBuildContext();
			context.Faces = elements;
			context.Owner = this;
			context.AngularUnits = angularUnits;
			context.Worker = worker;
			context.WorkArgs = doWorkEventArgs;
			context.Succeeded = true;
			context.FaceCount = context.Faces.Count;

			if (context.FaceCount == 0)
			{
				return true;
			}

			context.ChunkTotal = UtilityEx.GetCpuCount(context.FaceCount, out context.ChunkStarts, out context.ChunkSizes);
			context.ChunkCounts = new int[context.ChunkTotal];
			context.EntityResults = new Entity[context.FaceCount][];

			Parallel.For(0, context.ChunkTotal, new Action<int, ParallelLoopState>(context.ProcessChunk));

			// Null slots, such as faces of kind None, add nothing.
			for (int i = 0; i < context.FaceCount; i++)
			{
				if (context.EntityResults[i] != null)
					entities.AddRange(context.EntityResults[i]);
			}

			if (context.Succeeded)
			{
				UpdateProgressTo100(ParsingText, context.Worker);
			}

			return context.Succeeded;
		}

		/// <summary>
		/// Builds the boundaries from the element's loops, reversing a loop whose sense is false
		/// and moving the outer one first. It then builds surfaces by kind, colours them, and
		/// stores them at results[index]. Kind None leaves the slot null; an unsupported kind or a
		/// null from a builder leaves an empty array.
		/// </summary>
		private void FetchFace(Entity[][] results, int index, angularUnitsType angularUnits, Element2 element, System.Drawing.Color color)
		{
			if (element.GetKind() != EntityKind.None)
			{
				Surface[] surfaces = null;
				var loops = new List<List<Carrier>>();
				int outerIndex = element.GetLoops(ref loops);
				var boundaries = new List<ICurve>(loops.Count);

				for (int i = 0; i < loops.Count; i++)
				{
					// Each loop yields one joined curve. Loops that yield none are left out, which
					// shifts the positions of the later loops.
					ICurve boundary = FetchBoundaries(loops[i], angularUnits, element.EdgeSenses[i]);
					if (boundary != null)
					{
						// A null LoopSenses means no loop is reversed.
						if (element.LoopSenses != null && !element.LoopSenses[i])
						{
							boundary.Reverse();
						}
						boundaries.Add(boundary);
					}
				}

				// An outerIndex of -1, or one past the surviving boundaries, leaves the order as
				// it is.
				if (outerIndex > -1 && outerIndex < boundaries.Count)
				{
					SwapFirst(boundaries, outerIndex);
				}

				switch (element.GetKind())
				{
					case EntityKind.BSplineSurface:
						surfaces = BSplineAsSurface(element, boundaries.ToArray());
						break;
					case EntityKind.RationalBSplineSurface:
						surfaces = RationalBSplineAsSurface(element, boundaries.ToArray());
						break;
					case EntityKind.UniformBSplineSurface:
						surfaces = UniformBSplineAsSurface(element, boundaries.ToArray());
						break;
					case EntityKind.Plane:
						surfaces = PlaneAsSurface(element, boundaries.ToArray());
						break;
					case EntityKind.Cylinder:
						surfaces = CylinderAsSurface(element, boundaries.ToArray());
						break;
					case EntityKind.Cone:
						surfaces = ConeAsSurface(element, boundaries.ToArray(), angularUnits);
						break;
					case EntityKind.Torus:
						surfaces = TorusAsSurface(element, boundaries.ToArray());
						break;
					case EntityKind.DegenerateTorus:
						surfaces = DegenerateTorusAsSurface(element, boundaries.ToArray());
						break;
					case EntityKind.Sphere:
						surfaces = SphereAsSurface(element, boundaries.ToArray());
						break;
					case EntityKind.Revolution:
						surfaces = RevolvedAsSurface(element, boundaries.ToArray(), angularUnits);
						break;
					case EntityKind.Extrusion:
						surfaces = ExtrusionAsSurface(element, boundaries.ToArray(), angularUnits);
						break;
					case EntityKind.OffsetSurface:
						surfaces = OffsetAsSurface(element, boundaries.ToArray(), angularUnits);
						break;
					default:
						errorLog.AppendLine("Unsupported surface: " + element.GetIndex());
						surfaces = null;
						break;
				}

				if (surfaces != null)
				{
					foreach (Surface surface in surfaces)
					{
						if (surface != null)
						{
							surface.EntityData = element.GetIndex();
							surface.ColorMethod = colorMethodType.byEntity;
							surface.Color = color;
							// The element's colour vector, when set, overrides the group colour
							// assigned just before.
							Transform(surface, element.vector);
							surface.EntityData = element.GetIndex();
							surface.LayerName = element.label;
							surface.FreeCache();
						}
					}

					// Null surfaces are copied into the slot as well; consumers skip them.
					results[index] = new Entity[surfaces.Length];
					for (int k = 0; k < surfaces.Length; k++)
					{
						results[index][k] = surfaces[k];
					}
					return;
				}

				results[index] = new Entity[0];
			}
		}

		/// <summary>
		/// An index of 0 swaps the first curve with itself.
		/// </summary>
		private static void SwapFirst(List<ICurve> curves, int index)
		{
			if (curves.Count > 0)
			{
				ICurve first = curves[0];
				curves[0] = curves[index];
				curves[index] = first;
			}
		}

		/// <summary>
		/// Sets the item's label to the handle's label and creates that layer if needed. Without a
		/// handle or label, item.label is left as it is.
		/// </summary>
		private void LayerParsing(ItemBase item)
		{
			if (item.handle != null && item.handle.label != null) 
			{
				item.label = SetupLayer(item.handle.label);
			}
		}

		/// <summary>
		/// A group's layer comes from its description, not from a handle.
		/// </summary>
		private void LayerParsing(BlockGroup group)
		{
			if (group.GetDescription() == null) return;
			group.label = SetupLayer(group.GetDescription());
		}

		/// <summary>
		/// Reads Owner without a null check, so the element must have an owner. A missing handle
		/// leaves the label unchanged.
		/// </summary>
		private void LayerParsing(Element2 element)
		{
			if (element.Owner.handle == null) return;
			element.label = SetupLayer(element.Owner.handle.label);
		}

		/// <summary>
		/// Adds the layer only once and returns the name unchanged, so the callers can assign it in
		/// one step.
		/// </summary>
		private string SetupLayer(string name)
		{
			if (!Layers.Contains(name))
			{
				Layer lay = new Layer(name);
				Layers.Add(lay);
			}
			return name;
		}

		/// <summary>
		/// Gives the untrimmed surface description used by Solid3D faces, with one case for each
		/// kind FetchFace handles. An unsupported kind logs a line and returns null. The B-spline
		/// case ignores the boundaries.
		/// </summary>
		private AnalyticSurf FetchAnalyticSurface(angularUnitsType angularUnits, Element2 element, ICurve[] boundaries)
		{
			AnalyticSurf entity = null;
			switch (element.GetKind())
			{
				case EntityKind.BSplineSurface:
					entity = BSplineFactory(element);
					break;
				case EntityKind.RationalBSplineSurface:
					entity = RationalBSplineFactory(element, boundaries);
					break;
				case EntityKind.UniformBSplineSurface:
					entity = UniformBSplineFactory(element, boundaries);
					break;
				case EntityKind.Plane:
					entity = PlaneFactory(element, boundaries);
					break;
				case EntityKind.Cylinder:
					entity = CylinderFactory(element, boundaries);
					break;
				case EntityKind.Cone:
					entity = ConeFactory(element, boundaries, angularUnits);
					break;
				case EntityKind.Torus:
					entity = TorusFactory(element, boundaries);
					break;
				case EntityKind.DegenerateTorus:
					entity = DegenerateTorusFactory(element, boundaries);
					break;
				case EntityKind.Sphere:
					entity = SphereFactory(element, boundaries);
					break;
				case EntityKind.Revolution:
					entity = RevolvedSurfaceFactory(element, angularUnits, boundaries);
					break;
				case EntityKind.Extrusion:
					entity = ExtrusionFactory(element, boundaries, angularUnits);
					break;
				case EntityKind.OffsetSurface:
					entity = OffsetFactory(element, boundaries, angularUnits);
					break;
				default:
					errorLog.AppendLine("Unsupported parametric surface: " + element.GetIndex());
					break;
			}

			return entity;
		}

		private Surface[] SphereAsSurface(Element2 element, ICurve[] boundaries)
		{
			double[] origin = new double[3];
			double[] axis = new double[3];
			double[] refDirection = new double[3];
			double radius = 0;

			// The arrays are pre-sized to three and filled in place by the element.
			element.GetSphere(ref origin, ref radius, ref axis, ref refDirection);

			// The sense is passed inverted, so a false sense asks GetSurface for the flipped
			// orientation.
			return new SphericalSurf(new Point3D(origin), new Vector3D(axis), new Vector3D(refDirection), radius, element.GetIndex()).GetSurface(boundaries, !element.GetSense());
		}

		private SphericalSurf SphereFactory(Element2 element, ICurve[] boundaries)
		{
			double[] origin = new double[3];
			double[] axis = new double[3];
			double[] refDirection = new double[3];
			double radius = 0;

			element.GetSphere(ref origin, ref radius, ref axis, ref refDirection);

			return new SphericalSurf(new Point3D(origin), new Vector3D(axis), new Vector3D(refDirection), radius, element.GetIndex());
		}

		private Surface[] TorusAsSurface(Element2 element, ICurve[] boundaries)
		{
			double[] fg = new double[3];
			double[] ft = new double[3];
			double[] xA = new double[3];
			double hg = 0;
			double ht = 0;

			element.GetTorus(ref fg, ref hg, ref ht, ref ft, ref xA);

			return new ToroidalSurf(new Point3D(fg), new Vector3D(ft), new Vector3D(xA), hg, ht, element.GetIndex()).GetSurface(boundaries, !element.GetSense());
		}

		/// <summary>
		/// Searches the first loop for a planar curve whose plane contains the axis. It returns a
		/// rotation about rotationAxis by the angle between the axis and the direction from the
		/// axis to that curve's start, or null if no curve fits.
		/// </summary>
		private static Rotation RotationForRevolvedSurface(ICurve[] curves, Point3D center, Vector3D axis, Vector3D rotationAxis)
		{
			if (curves.Length > 0)
			{
				ICurve[] loop = curves[0].GetIndividualCurves();

				var len = Surface.GetBoundingBox(loop).Diagonal;
				// The tolerance is a millionth of the loop's box diagonal, so a diagonal of 50
				// gives 5e-5. The axis segment is as long as the diagonal, so it spans the part.
				var tol = len * 1E-6;

				foreach (ICurve nb in loop)
				{
					if (nb.IsPlanar(tol, out Plane p))
					{
						var t1b = new Segment3D(center, center + (axis * len));

						if (t1b.IsInPlane(p, tol))
						{
							var vecAA = new Vector3D(nb.StartPoint.ProjectTo(t1b), nb.StartPoint);
							// A curve whose start lies on the axis gives a zero vector and is
							// passed over for the next curve.
							if (!vecAA.IsZero)
							{
								vecAA.Normalize();

								var rotaRev = new Rotation(Vector3D.AngleBetween(axis, vecAA), rotationAxis, center);
								return rotaRev;
							}
						}
					}
				}
			}

			return null;
		}

		private ToroidalSurf TorusFactory(Element2 element, ICurve[] boundaries)
		{
			double[] fg = new double[3];
			double[] ft = new double[3];
			double[] xA = new double[3];
			double hg = 0;
			double ht = 0;

			element.GetTorus(ref fg, ref hg, ref ht, ref ft, ref xA);

			return new ToroidalSurf(new Point3D(fg), new Vector3D(ft), new Vector3D(xA), hg, ht, element.GetIndex());
		}

		private Surface[] DegenerateTorusAsSurface(Element2 element, ICurve[] boundaries)
		{
			double[] fg = new double[3];
			double[] ft = new double[3];
			double[] xA = new double[3];
			double k = 0;
			bool t = false;
			double hg = 0;

			element.GetDegenerateTorus(ref fg, ref k, ref hg, ref ft, ref xA, ref t);

			// The flag picks the sign of k: with k = 5, a true flag passes 5 and a false one
			// passes -5.
			return new ToroidalSurf(new Point3D(fg), new Vector3D(ft), new Vector3D(xA), t ? k : -k, hg, element.GetIndex()).GetSurface(boundaries, !element.GetSense());
		}

		private ToroidalSurf DegenerateTorusFactory(Element2 element, ICurve[] boundaries)
		{
			double[] fg = new double[3];
			double[] ft = new double[3];
			double[] xA = new double[3];
			double k = 0;
			bool t = false;
			double hg = 0;

			element.GetDegenerateTorus(ref fg, ref k, ref hg, ref ft, ref xA, ref t);

			return new ToroidalSurf(new Point3D(fg), new Vector3D(ft), new Vector3D(xA), t ? k : -k, hg, element.GetIndex());
		}

		private Surface[] CylinderAsSurface(Element2 element, ICurve[] boundaries)
		{
			double[] fg = new double[3];
			double[] ft = new double[3];
			double[] xA = new double[3];
			double hg = 0;

			element.GetCylinder(ref fg, ref hg, ref ft, ref xA);

			Vector3D aAx = new Vector3D(ft);

			// The second vector passed is axis × reference direction, worked out from the
			// element's two direction vectors.
			var ync = new CylindricalSurf(new Point3D(fg), Vector3D.Cross(aAx, new Vector3D(xA)), aAx, hg, element.GetIndex());
			return ync.GetSurface(boundaries, !element.GetSense());
		}

		private CylindricalSurf CylinderFactory(Element2 element, ICurve[] boundaries)
		{
			double[] fg = new double[3];
			double[] ft = new double[3];
			double[] xA = new double[3];
			double hg = 0;

			element.GetCylinder(ref fg, ref hg, ref ft, ref xA);

			Vector3D aAx = new Vector3D(ft);

			var ync = new CylindricalSurf(new Point3D(fg), Vector3D.Cross(aAx, new Vector3D(xA)), aAx, hg, element.GetIndex());
			return ync;
		}

		private Surface[] ConeAsSurface(Element2 element, ICurve[] boundaries, angularUnitsType angularUnits)
		{
			double[] fg = new double[3];
			double[] ft = new double[3];
			double[] xA = new double[3];
			double hg = 0;
			double angle = 0;

			element.GetCone(ref fg, ref hg, ref ft, ref xA, ref angle);

			Vector3D aAx = new Vector3D(ft);

			// The angle is converted only for degree files: 30 becomes about 0.5236. Radian values
			// pass through unchanged.
			var ync = new ConicalSurf(new Point3D(fg), Vector3D.Cross(aAx, new Vector3D(xA)), aAx, hg, angularUnits == angularUnitsType.Degrees ? Utility.DegToRad(angle) : angle, element.GetIndex());
			return ync.GetSurface(boundaries, !element.GetSense());
		}

		private ConicalSurf ConeFactory(Element2 element, ICurve[] boundaries, angularUnitsType angularUnits)
		{
			double[] fg = new double[3];
			double[] ft = new double[3];
			double[] xA = new double[3];
			double hg = 0;
			double angle = 0;

			element.GetCone(ref fg, ref hg, ref ft, ref xA, ref angle);

			Vector3D aAx = new Vector3D(ft);

			var ynk = new ConicalSurf(new Point3D(fg), Vector3D.Cross(aAx, new Vector3D(xA)), aAx, hg, angularUnits == angularUnitsType.Degrees ? Utility.DegToRad(angle) : angle, element.GetIndex());
			return ynk;
		}

		private Surface[] PlaneAsSurface(Element2 element, ICurve[] boundaries)
		{
			double[] origin = new double[3];
			double[] axis = new double[3];
			double[] refDirection = new double[3];

			element.GetPlane(ref origin, ref axis, ref refDirection);

			var loops = new List<ICurve>();

			// Poly loops take priority over edge boundaries when the first one has points. Each is
			// closed by repeating its first point, so four points make a five-point path.
			if (element.PolyLoops != null && element.PolyLoops.Count > 0 && element.PolyLoops[0].Count > 0)
			{
				for (int i = 0; i < element.PolyLoops.Count; i++)
				{
					int count = element.PolyLoops[i].Count;
					var points = new Point3D[count + 1];

					for (int j = 0; j < count; j++)
					{
						points[j] = new Point3D(element.PolyLoops[i][j].GetCoordinates());
					}

					// A clone, so the closing point is a separate object from the first one.
					points[count] = (Point3D)points[0].Clone();
					var path = new LinearPath(points);
					loops.Add(path);
				}
			}
			else
			{
				loops.AddRange(boundaries);
			}

			return new PlanarSurf(new Point3D(origin), new Vector3D(refDirection), new Vector3D(axis), element.GetIndex()).GetSurface(loops.ToArray(), !element.GetSense());
		}

		private PlanarSurf PlaneFactory(Element2 element, ICurve[] boundaries)
		{
			double[] origin = new double[3];
			double[] axis = new double[3];
			double[] refDirection = new double[3];

			element.GetPlane(ref origin, ref axis, ref refDirection);

			return new PlanarSurf(new Point3D(origin), new Vector3D(refDirection), new Vector3D(axis), element.GetIndex());
		}

		/// <summary>
		/// Extrudes the basis curve across the span the boundaries cover along the direction, pads
		/// it by a margin, and then trims it with the boundaries. When GetExtrusionRange fails, the
		/// face gets no surface.
		/// </summary>
		private Surface[] ExtrusionAsSurface(Element2 element, ICurve[] boundaries, angularUnitsType angularUnits)
		{
			Carrier directrix = null;
			double[] direction = new double[3];
			double length = -1;

			element.GetExtrusion(ref directrix, ref length, ref direction);

			ICurve curve = FetchBasisCurve(directrix, angularUnits);
			Surface[] surfaces = null;

			if (curve != null)
			{
				var extrusionDirection = new Vector3D(direction);
				Interval range;
				Vector3D normal;
				double margin;

				if (!PlanarSurf.GetExtrusionRange(boundaries, curve.GetNurbsForm(), extrusionDirection, out range, out normal, out margin))
				{
					return null;
				}

				// With t0 = 2, a range length of 10 and a margin of 0.1, the extrusion is 11 long
				// and is shifted by 1.5, so it spans 1.5 to 12.5, half a unit past each end of [2,
				// 12].
				Surface surface = curve.ExtrudeAsSurface((1 + margin) * extrusionDirection * range.Length)[0];
				surface.Translate(extrusionDirection * (range.t0 - margin * range.Length / 2));
				surfaces = Surface.DropLoops(surface, boundaries);
			}

			return surfaces;
		}

		/// <summary>
		/// Bounded targets go through the trimming overload; any other target gets the plain curve.
		/// </summary>
		private ICurve FetchBasisCurve(Carrier carrier, angularUnitsType angularUnits)
		{
			ICurve curve;

			if (carrier.Target is BoundedCurve)
			{
				curve = FetchCurve(carrier, angularUnits, simplify, errorLog);
			}
			else
			{
				curve = FetchCurve(carrier, simplify, errorLog);
			}

			return curve;
		}

		private AnalyticSurf ExtrusionFactory(Element2 element, ICurve[] boundaries, angularUnitsType angularUnits)
		{
			Carrier directrix = null;
			double[] direction = new double[3];
			double length = -1;

			element.GetExtrusion(ref directrix, ref length, ref direction);

			ICurve curve = FetchBasisCurve(directrix, angularUnits);

			if (curve != null)
			{
				return new TabulatedSurf(curve, new Vector3D(direction), element.GetIndex());
			}

			return null;
		}

		private Surface[] RevolvedAsSurface(Element2 element, ICurve[] boundaries, angularUnitsType angularUnits)
		{
			Carrier profile = null;
			double[] origin = new double[3];
			double[] axis = new double[3];

			element.GetRevolution(ref profile, ref origin, ref axis);

			ICurve curve = FetchBasisCurve(profile, angularUnits);
			Surface[] surfaces = null;

			if (curve != null)
			{
				// A full turn is built and then trimmed by the boundaries, so the trims decide the
				// angular extent.
				Surface surface = curve.RevolveAsSurface(0, 2 * Math.PI, new Vector3D(axis), new Point3D(origin))[0];
				surface.EntityData = element.GetIndex();

				if (!element.GetSense())
				{
					surface.ReverseU();
				}

				surfaces = Surface.DropLoops(surface, boundaries);
			}

			return surfaces;
		}

		/// <summary>
		/// Builds the reference frame from the axis and the radial direction to the profile's
		/// start; a start on the axis falls back to a plane normal to the axis. A straight profile
		/// parallel to the axis is replaced by a line that spans the boundaries' range along the
		/// axis plus 10% at each end.
		/// </summary>
		private RevolvedSurf RevolvedSurfaceFactory(Element2 element, angularUnitsType angularUnits, ICurve[] boundaries)
		{
			Carrier profile = null;
			double[] origin = new double[3];
			double[] axis = new double[3];

			element.GetRevolution(ref profile, ref origin, ref axis);

			ICurve curve = FetchBasisCurve(profile, angularUnits);

			if (curve != null)
			{
				var center = new Point3D(origin);
				var direction = new Vector3D(axis);
				Point3D start = curve.StartPoint;
				var axisSegment = new Segment3D(center, center + direction);
				var radial = new Vector3D(start.ProjectTo(axisSegment), start);
				// The clone keeps the original profile for projection once curve is replaced.
				var original = (ICurve)((Entity)curve).Clone();
				Plane plane;

				if (radial.IsZero)
				{
					plane = new Plane(center, direction);
				}
				else
				{
					plane = new Plane(center, radial, Vector3D.Cross(direction, radial));
				}

				if (UtilityEx.IsLine(curve))
				{
					var zAxis = new Segment3D(plane.Origin, plane.Origin + plane.AxisZ);

					if (Vector3D.AreParallel(curve.StartTangent, plane.AxisZ))
					{
						Interval range;
						PlanarSurf.GetAxisRange(plane, boundaries, out range);
						// For a range of [0, 20], the margin is 2, so the new line runs from axis
						// parameter -2 to 22, projected onto the original profile.
						double margin = range.Length * 0.1;
						Point3D first = zAxis.PointAt(range.t0 - margin);
						Point3D last = zAxis.PointAt(range.t1 + margin);

						double t0;
						original.Project(first, out t0);
						double t1;
						original.Project(last, out t1);

						curve = new Line(original.PointAt(t0), original.PointAt(t1));

						// Keeps the original profile's direction on the new line.
						if (Vector3D.AreOpposite(original.StartTangent, curve.StartTangent))
						{
							curve.Reverse();
						}
					}
				}

				return new RevolvedSurf(center, direction, radial, curve, 0) { Index = element.GetIndex() };
			}

			return null;
		}

		/// <summary>
		/// Fills the control grid as [u, v] and copies all four values as they are. The surface is
		/// promoted when simplify is on, then reversed in U for a false sense, then trimmed by the
		/// boundaries. Promotion runs before the reversal, so a promoted surface is reversed as
		/// well.
		/// </summary>
		private Surface[] BSplineAsSurface(Element2 element, ICurve[] boundaries)
		{
			int degreeU = 0;
			int degreeV = 0;
			var knotsU = new List<double>();
			var knotsV = new List<double>();
			var controlPoints = new List<List<PlaneEquation2>>();

			element.GetNurbs(ref degreeU, ref degreeV, ref knotsU, ref knotsV, ref controlPoints);

			// The grid has one row per U index and one column per V index, with sizes taken from
			// the first row.
			var grid = new Point4D[controlPoints.Count, controlPoints[0].Count];
			for (int j = 0; j < grid.GetLength(1); j++)
			{
				for (int i = 0; i < grid.GetLength(0); i++)
				{
					PlaneEquation2 point = controlPoints[i][j];
					grid[i, j] = new Point4D(point.GetValues()[0], point.GetValues()[1], point.GetValues()[2], point.GetValues()[3]);
				}
			}

			var surface = new Surface(degreeU, knotsU.ToArray(), degreeV, knotsV.ToArray(), grid);

			if (simplify)
			{
				Surface promoted = surface.Promote();
				if (promoted != null)
				{
					surface = promoted;
				}
			}

			if (!element.GetSense())
			{
				surface.ReverseU();
			}

			return Surface.DropLoops(surface, boundaries);
		}

		/// <summary>
		/// The Surface is built only to get its normalized degrees, knots and control points for
		/// the NurbsSurf. Index is set after promotion, so a promoted surface keeps the element
		/// index.
		/// </summary>
		private AnalyticSurf BSplineFactory(Element2 element)
		{
			int degreeU = 0;
			int degreeV = 0;
			var knotsU = new List<double>();
			var knotsV = new List<double>();
			var controlPoints = new List<List<PlaneEquation2>>();

			element.GetNurbs(ref degreeU, ref degreeV, ref knotsU, ref knotsV, ref controlPoints);

			var grid = new Point4D[controlPoints.Count, controlPoints[0].Count];
			for (int j = 0; j < grid.GetLength(1); j++)
			{
				for (int i = 0; i < grid.GetLength(0); i++)
				{
					PlaneEquation2 point = controlPoints[i][j];
					grid[i, j] = new Point4D(point.GetValues()[0], point.GetValues()[1], point.GetValues()[2], point.GetValues()[3]);
				}
			}

			var surface = new Surface(degreeU, knotsU.ToArray(), degreeV, knotsV.ToArray(), grid);
			AnalyticSurf analytic = new NurbsSurf(surface.DegreeU, surface.KnotVectorU, surface.DegreeV, surface.KnotVectorV, surface.ControlPoints, 0);

			if (simplify)
			{
				Surface promoted = analytic.GetUntrimmed(null, true, false).Promote();
				if (promoted != null)
				{
					analytic = promoted.ToAnalyticSurf();
				}
			}

			analytic.Index = element.GetIndex();
			return analytic;
		}

		private Surface[] UniformBSplineAsSurface(Element2 element, ICurve[] boundaries)
		{
			int degreeU = 0;
			int degreeV = 0;
			var controlPoints = new List<List<PlaneEquation2>>();

			element.GetUniformNurbs(ref degreeU, ref degreeV, ref controlPoints);

			var grid = new Point4D[controlPoints.Count, controlPoints[0].Count];
			for (int j = 0; j < grid.GetLength(1); j++)
			{
				for (int i = 0; i < grid.GetLength(0); i++)
				{
					PlaneEquation2 point = controlPoints[i][j];
					grid[i, j] = new Point4D(point.GetValues()[0], point.GetValues()[1], point.GetValues()[2], point.GetValues()[3]);
				}
			}

			// Without knots in the data, uniform knot vectors are made from each degree and
			// control-point count.
			var surface = new Surface(degreeU, NurbsBase.UniformKnotVector(degreeU, grid.GetLength(0)), degreeV, NurbsBase.UniformKnotVector(degreeV, grid.GetLength(1)), grid);

			if (simplify)
			{
				Surface promoted = surface.Promote();
				if (promoted != null)
				{
					surface = promoted;
				}
			}

			if (!element.GetSense())
			{
				surface.ReverseU();
			}

			return Surface.DropLoops(surface, boundaries);
		}

		private AnalyticSurf UniformBSplineFactory(Element2 element, ICurve[] boundaries)
		{
			int degreeU = 0;
			int degreeV = 0;
			var controlPoints = new List<List<PlaneEquation2>>();

			element.GetUniformNurbs(ref degreeU, ref degreeV, ref controlPoints);

			var grid = new Point4D[controlPoints.Count, controlPoints[0].Count];
			for (int j = 0; j < grid.GetLength(1); j++)
			{
				for (int i = 0; i < grid.GetLength(0); i++)
				{
					PlaneEquation2 point = controlPoints[i][j];
					grid[i, j] = new Point4D(point.GetValues()[0], point.GetValues()[1], point.GetValues()[2], point.GetValues()[3]);
				}
			}

			AnalyticSurf analytic = new NurbsSurf(degreeU, NurbsBase.UniformKnotVector(degreeU, grid.GetLength(0)), degreeV, NurbsBase.UniformKnotVector(degreeV, grid.GetLength(1)), grid, 0);

			if (simplify)
			{
				Surface promoted = analytic.GetUntrimmed(null, true, false).Promote();
				if (promoted != null)
				{
					analytic = promoted.ToAnalyticSurf();
				}
			}

			analytic.Index = element.GetIndex();
			return analytic;
		}

		private Surface[] RationalBSplineAsSurface(Element2 element, ICurve[] boundaries)
		{
			int degreeU = 0;
			int degreeV = 0;
			var knotsU = new List<double>();
			var knotsV = new List<double>();
			var controlPoints = new List<List<PlaneEquation2>>();

			element.GetNurbs(ref degreeU, ref degreeV, ref knotsU, ref knotsV, ref controlPoints);

			var grid = new Point4D[controlPoints.Count, controlPoints[0].Count];
			int countU = grid.GetLength(0);
			int countV = grid.GetLength(1);

			for (int j = 0; j < countV; j++)
			{
				for (int i = 0; i < countU; i++)
				{
					PlaneEquation2 point = controlPoints[i][j];
					double weight = point.GetValues()[3];
					// Rational points are stored weighted: (2, 4, 6) with weight 0.5 becomes (1,
					// 2, 3, 0.5).
					grid[i, j] = new Point4D(point.GetValues()[0] * weight, point.GetValues()[1] * weight, point.GetValues()[2] * weight, weight);
				}
			}

			Surface surface;
			// Empty U knots mean both directions get uniform knot vectors; only knotsU is checked.
			if (knotsU.Count == 0)
			{
				surface = new Surface(degreeU, NurbsBase.UniformKnotVector(degreeU, countU), degreeV, NurbsBase.UniformKnotVector(degreeV, countV), grid);
			}
			else
			{
				surface = new Surface(degreeU, knotsU.ToArray(), degreeV, knotsV.ToArray(), grid);
			}

			if (simplify)
			{
				Surface promoted = surface.Promote();
				if (promoted != null)
				{
					surface = promoted;
				}
			}

			if (!element.GetSense())
			{
				surface.ReverseU();
			}

			return Surface.DropLoops(surface, boundaries);
		}

		private AnalyticSurf RationalBSplineFactory(Element2 element, ICurve[] boundaries)
		{
			int degreeU = 0;
			int degreeV = 0;
			var knotsU = new List<double>();
			var knotsV = new List<double>();
			var controlPoints = new List<List<PlaneEquation2>>();

			element.GetNurbs(ref degreeU, ref degreeV, ref knotsU, ref knotsV, ref controlPoints);

			var grid = new Point4D[controlPoints.Count, controlPoints[0].Count];
			int countU = grid.GetLength(0);
			int countV = grid.GetLength(1);

			for (int j = 0; j < countV; j++)
			{
				for (int i = 0; i < countU; i++)
				{
					PlaneEquation2 point = controlPoints[i][j];
					double weight = point.GetValues()[3];
					grid[i, j] = new Point4D(point.GetValues()[0] * weight, point.GetValues()[1] * weight, point.GetValues()[2] * weight, weight);
				}
			}

			AnalyticSurf analytic;
			if (knotsU.Count == 0)
			{
				analytic = new NurbsSurf(degreeU, NurbsBase.UniformKnotVector(degreeU, countU), degreeV, NurbsBase.UniformKnotVector(degreeV, countV), grid, 0);
			}
			else
			{
				var surface = new Surface(degreeU, knotsU.ToArray(), degreeV, knotsV.ToArray(), grid);
				analytic = new NurbsSurf(surface.DegreeU, surface.KnotVectorU, surface.DegreeV, surface.KnotVectorV, surface.ControlPoints, 0);
			}

			if (simplify)
			{
				Surface promoted = analytic.GetUntrimmed(null, true, false).Promote();
				if (promoted != null)
				{
					analytic = promoted.ToAnalyticSurf();
				}
			}

			analytic.Index = element.GetIndex();
			return analytic;
		}

		/// <summary>
		/// Builds the basis face through FetchFace and offsets its first surface by the distance,
		/// signed by the sense. The tolerance is 0.1% of its control box diagonal. The offset
		/// surface is reversed for a false sense and trimmed by the boundaries.
		/// </summary>
		private Surface[] OffsetAsSurface(Element2 element, ICurve[] boundaries, angularUnitsType angularUnits)
		{
			var basis = new Element2();
			double distance = 0.0;

			element.GetOffset(ref basis, ref distance);

			var results = new Entity[1][];

			FetchFace(results, 0, angularUnits, basis, System.Drawing.Color.Beige);
			var inner = (Surface)results[0][0];
			double tolerance = inner.ControlBoundingBox().Diagonal * 1E-3;
			Surface followMe;
			inner.Offset(element.GetSense() ? distance : -distance, tolerance, out followMe);
			if (!element.GetSense()) followMe.ReverseU();
			return Surface.DropLoops(followMe, boundaries);
		}

		private NurbsSurf OffsetFactory(Element2 element, ICurve[] boundaries, angularUnitsType angularUnits)
		{
			var basis = new Element2();
			double distance = 0.0;

			element.GetOffset(ref basis, ref distance);

			// The basis analytic surface is untrimmed with these boundaries, with distance > 0 as
			// the second argument, then offset by the absolute distance.
			var inner = FetchAnalyticSurface(angularUnits, basis, boundaries).GetUntrimmed(boundaries, distance > 0, false);
			var tolerance = inner.ControlBoundingBox().Diagonal * 0.001;
			var followMe = inner.ApproximateOffset(Math.Abs(distance), tolerance);
			return new NurbsSurf(followMe.DegreeU, followMe.KnotVectorU, followMe.DegreeV, followMe.KnotVectorV, followMe.ControlPoints, 0)
			{
				Index = element.GetIndex()
			};
		}

		/// <summary>
		/// Converts each edge, reverses those whose sense is false and joins the results with
		/// SmartAdd. Edges that fail are left out, so senses must line up with edges by index.
		/// </summary>
		private ICurve FetchBoundaries(List<Carrier> edges, angularUnitsType angularUnits, IList<bool> senses)
		{
			List<ICurve> curves = new List<ICurve>();

			for (int i = 0; i < edges.Count; i++)
			{
				ICurve curve = FetchCurve(edges[i], angularUnits, simplify, errorLog);
				if (curve != null)
				{
					if (!senses[i])
					{
						curve.Reverse();
					}
					curves.Add(curve);
				}
			}

			return UtilityEx.SmartAdd(curves, false);
		}

		/// <summary>
		/// Extends the basic overload with trimming and references. Trimmed curves are cut by
		/// points or by parameters, B-splines and surface curves by their end points, and
		/// references and pcurves are followed to their basis. Other kinds get the basic curve,
		/// with circles and ellipses cut to arcs when end points are given.
		/// </summary>
		private static ICurve FetchCurve(Carrier carrier, angularUnitsType angularUnits, bool simplifyCurve, StringBuilder log)
		{
			ICurve e0 = null;
			ICurve c2;
			Point3D startPoint;
			Point3D endPoint;

			switch (carrier.GetCurveType())
			{
				case CurveType.Trimmed:
				{
					bool isClosed = false;
					double start0 = 0, end0 = 0;
					var basis = new Carrier();
					// For lines, both points are projected and the line is rebuilt between them
					// with its EntityData kept. Other curves use SubCurve, and a failed SubCurve
					// keeps the full basis.
					if (carrier.IsTrimmedByPoints())
					{
						double[] kn = new double[3];
						double[] ln = new double[3];

						carrier.GetTrimmedByPoints(ref basis, ref kn, ref ln, ref isClosed);
						e0 = FetchCurve(basis, simplifyCurve, log);

						var first = new Point3D(kn);
						var second = new Point3D(ln);
						if (e0 is Line)
						{
							e0.Project(first, out start0);
							e0.Project(second, out end0);
							var data = ((Entity) e0).EntityData;
							e0 = new Line(e0.PointAt(start0), e0.PointAt(end0));
							((Entity) e0).EntityData = data;
						}
						else
						{
							if (e0.SubCurve(first, second, out c2))
							{
								((Entity) c2).EntityData = ((Entity) e0).EntityData;
								e0 = c2;
							}
						}
					}
					else
					{
						carrier.GetTrimmedByParameters(ref basis, ref start0, ref end0, ref isClosed);
						e0 = FetchCurve(basis, simplifyCurve, log);

						// A basis whose target is an ArcTarget yields null, so callers drop this
						// curve.
						if (basis.Target is ArcTarget) return null;
						var isConic = e0 is Circle || e0 is Ellipse;
						// Conic parameters in degrees become radians, and an end of 0 becomes a
						// full turn: 90..0 degrees gives π/2..2π. Lines and polylines scale by
						// length: 0.25..0.75 on a length of 40 gives 10..30. NURBS parameters are
						// used as they are.
						if (isConic && angularUnits == angularUnitsType.Degrees)
						{
							start0 = Utility.DegToRad(start0);
							end0 = Utility.DegToRad(end0);
							if (Math.Abs(end0) < 1e-9) end0 = 2 * Math.PI;
						}
						else if (!isConic && !(e0 is Curve))
						{
							start0 *= e0.Length();
							end0 *= e0.Length();
						}

						// A closed trim keeps the whole basis curve.
						if (!isClosed)
						{
							if (e0 is Ellipse)
							{
								var ell = (Ellipse)e0;
								e0 = new EllipticalArc(ell.Plane, ell.Plane.Origin, ell.RadiusX, ell.RadiusY, start0, end0, true)
								{
									EntityData = ell.EntityData
								};
							}
							else if (e0 is Circle)
							{
								var circle = (Circle)e0;
								var axisZ = circle.Plane.AxisZ;
								// For a trim that wraps past zero, such as 3π/2 to π/2, beta is
								// π/2: the arc spans 0..π and is rotated by -π/2, so it runs from
								// 3π/2 through 0 to π/2.
								if (start0 > end0)
								{
									var beta = (2 * Math.PI) - start0;
									Arc arc = new Arc(circle.Plane, Point2D.Origin, circle.Radius, 0, end0 + beta);
									arc.Rotate(-beta, axisZ, circle.Center);
									arc.EntityData = circle.EntityData;
									e0 = arc;
								}
								else
								{
									if (e0.SubCurve(start0, end0, out c2))
									{
										((Entity) c2).EntityData = ((Entity) e0).EntityData;
										e0 = c2;
									}
								}
							}
							else
							{
								if (e0.SubCurve(start0, end0, out c2))
								{
									((Entity) c2).EntityData = ((Entity) e0).EntityData;
									e0 = c2;
								}
							}
						}
					}
					break;
				}
				case CurveType.RationalBSpline:
					e0 = FetchCurve(carrier, simplifyCurve, log);
					// The end points, swapped for an opposite sense, cut the spline with SubCurve;
					// on failure the whole spline is kept.
					if (carrier.GetStart() != null)
					{
						GetEndPoints(carrier, out startPoint, out endPoint);
						if (e0.SubCurve(startPoint, endPoint, out c2))
						{
							((Entity) c2).EntityData = ((Entity) e0).EntityData;
							e0 = c2;
						}
					}
					break;
				case CurveType.BSpline:
					e0 = FetchCurve(carrier, simplifyCurve, log);
					if (carrier.GetStart() != null)
					{
						GetEndPoints(carrier, out startPoint, out endPoint);
						if (e0.SubCurve(startPoint, endPoint, out c2))
						{
							((Entity) c2).EntityData = ((Entity) e0).EntityData;
							e0 = c2;
						}
					}
					break;
				case CurveType.Reference:
				{
					var referenced = new Carrier();

					carrier.FillBasis(referenced);
					e0 = FetchCurve(referenced, simplifyCurve, log);
					break;
				}
				case CurveType.SurfaceCurve:
				{
					var basis = new Carrier();
					var items = new List<ItemBase>();

					carrier.GetSurfaceCurve(ref basis, ref items);
					e0 = FetchCurve(basis, simplifyCurve, log);
					if (carrier.GetStart() != null)
					{
						GetEndPoints(carrier, out startPoint, out endPoint);
						// Ellipses go through IsArcOfEllipse, which handles end points whose
						// parameters decrease.
						if (e0 is Ellipse)
						{
							if (IsArcOfEllipse((Ellipse) e0, startPoint, endPoint, out c2))
							{
								((Entity) c2).EntityData = ((Entity) e0).EntityData;
								e0 = c2;
							}
						}
						else
						{
							if (e0.SubCurve(startPoint, endPoint, out c2))
							{
								((Entity) c2).EntityData = ((Entity) e0).EntityData;
								e0 = c2;
							}
						}
					}
					break;
				}
				case CurveType.PCurve:
				{
					var items = new List<ItemBase>();

					// The carrier parameter is replaced by the pcurve's carrier, and conversion
					// goes on with it.
					carrier.GetPCurve(ref carrier, ref items);
					e0 = FetchCurve(carrier, simplifyCurve, log);
					break;
				}
				case CurveType.Unknown:
					// An unknown curve type that targets a coordinate vector becomes a point;
					// anything else is logged.
					if (carrier.Target is CoordinateVector) e0 = new Point(new Point3D(((CoordinateVector)carrier.Target).GetCoordinates())); 
					else
					{
						log.AppendLine("Unsupported curve type: " + carrier.GetId());
					}
					break;
				default:
					e0 = FetchCurve(carrier, simplifyCurve, log);
					if (e0 != null && carrier.GetStart() != null)
					{
						// When the end points' parameters span less than a full turn, the circle
						// becomes an Arc. Otherwise a full circle is rotated so that it starts at
						// chi. Either way EntityData takes the carrier id.
						if (e0 is Circle)
						{
							GetEndPoints(carrier, out startPoint, out endPoint);
							var circle = (Circle) e0;
							GetParameters(e0, startPoint, endPoint, out double chi, out double psi);
							if (!Utility.AreEqual(chi, psi, 2 * Math.PI) && !Utility.AreEqual(chi + 2 * Math.PI, psi, 2 * Math.PI))
							{
								e0 = new Arc(circle.Plane, circle.Center, circle.Radius, chi, psi)
								{
									EntityData = carrier.GetId()
								};
							}
							else
							{
								var arc = new Circle(circle.Plane, circle.Center, circle.Radius);
								arc.Rotate(chi, arc.Plane.AxisZ, arc.Plane.Origin);
								arc.EntityData = carrier.GetId();
								e0 = arc;
							}
						}
						else if (e0 is Ellipse)
						{
							GetEndPoints(carrier, out startPoint, out endPoint);
							var ellipse0 = (Ellipse) e0;
							GetParameters(e0, startPoint, endPoint, out double sect, out double may);
							if (!Utility.AreEqual(sect, may, 2 * Math.PI) && !Utility.AreEqual(sect + 2 * Math.PI, may, 2 * Math.PI))
							{
								e0 = new EllipticalArc(ellipse0.Plane, ellipse0.Center, ellipse0.RadiusX, ellipse0.RadiusY, sect, may)
								{
									EntityData = carrier.GetId()
								};
							}
						}
					}
					break;
			}

			return e0;
		}

		/// <summary>
		/// Returns true in every case, with the arc in the out argument. When both parameters are
		/// interior and start is past end, it works on a copy rotated by π: start 5 and end 1
		/// become about 1.86 and 4.14, so SubCurve gets increasing parameters.
		/// </summary>
		private static bool IsArcOfEllipse(Ellipse ellipse, Point3D startPoint, Point3D endPoint, out ICurve arc)
		{
			ellipse.ClosestPointTo(startPoint, out double parameter0);
			ellipse.ClosestPointTo(endPoint, out double parameter1);

			if (Utility.Compare(parameter0, 0) != 0 && Utility.Compare(parameter0, 2 * Math.PI) != 0 &&
				Utility.Compare(parameter1, 0) != 0 && Utility.Compare(parameter1, 2 * Math.PI) != 0 &&
				parameter0 > parameter1)
			{
				Ellipse ced = (Ellipse) ellipse.Clone();
				ced.Rotate(Math.PI, ellipse.Plane.AxisZ, ellipse.Plane.Origin);
				ced.ClosestPointTo(startPoint, out parameter0);
				ced.ClosestPointTo(endPoint, out parameter1);
				ced.SubCurve(parameter0, parameter1, out arc);
			}
			else
			{
				ellipse.SubCurve(parameter0, parameter1, out arc);
			}

			return true;
		}

		/// <summary>
		/// An opposite sense swaps the end points, so start and end follow the curve's own
		/// direction.
		/// </summary>
		private static void GetEndPoints(Carrier carrier, out Point3D startPoint, out Point3D endPoint)
		{
			if (carrier.SameSense)
			{
				startPoint = new Point3D(carrier.GetStart().GetValues());
				endPoint = new Point3D(carrier.GetEnd().GetValues());
			}
			else
			{
				endPoint = new Point3D(carrier.GetStart().GetValues());
				startPoint = new Point3D(carrier.GetEnd().GetValues());
			}
		}

		/// <summary>
		/// Builds untrimmed geometry from the carrier's data and sets EntityData to its id. Kinds
		/// without a case leave null.
		/// </summary>
		private static ICurve FetchCurve(Carrier carrier, bool simplifyCurve, StringBuilder log)
		{
			ICurve e0 = null;
			var center = new double[3];
			double radius = 0;
			double radius2 = 0;
			var xDirection = new double[3];
			var yDirection = new double[3];
			var zDirection = new double[3];
			int degree = 0;
			var knots = new List<double>();
			var controlPoints = new List<PlaneEquation2>();
			Point4D[] g;

			switch (carrier.GetCurveType())
			{
				case CurveType.Circle:
				{
					carrier.GetCircle(ref center, ref radius, ref xDirection, ref yDirection, ref zDirection);
					var e32 = new Point3D(center);
					e0 = new Circle(FetchTargetPlane(e32, xDirection, yDirection, zDirection), e32, radius);
					break;
				}
				case CurveType.Ellipse:
				{
					carrier.GetEllipse(ref center, ref radius, ref radius2, ref xDirection, ref yDirection, ref zDirection);
					var e33 = new Point3D(center);
					var ellipse = new Ellipse(FetchTargetPlane(e33, xDirection, yDirection, zDirection), e33, radius, radius2);
					e0 = ellipse;
					// A circular ellipse becomes a circle in the same plane. Point2D.Origin places
					// it at the plane's origin, which is the ellipse centre.
					if (simplifyCurve && ellipse.IsCircle)
					{
						e0 = new Circle(ellipse.Plane, Point2D.Origin, ellipse.RadiusX);
					}
					break;
				}
				case CurveType.Line:
				{
					var d3qp2 = new double[3];
					Line line;

					if (carrier.GetStart() != null && carrier.GetEnd() != null)
					{
						double[] d42 = new double[3];

						carrier.GetLinePoints(ref d3qp2, ref d42);
						line = new Line(new Point3D(d3qp2), new Point3D(d42));
					}
					else
					{
						var length = 0.0;
						double[] d43 = new double[3];

						carrier.GetLineByDirection(ref d3qp2, ref length, ref d43);
						var e35 = new Point3D(d3qp2);
						// A line by direction ends at origin + direction × length: (1,0,0) with
						// (0,1,0) and a length of 5 ends at (1,5,0).
						line = new Line(e35, e35 + (new Vector3D(d43) * length));
					}
					e0 = line;
					break;
				}
				case CurveType.Polyline:
				{
					var points = new List<CoordinateVector>();
					carrier.GetPolyline(ref points);
					var floats = new Point3D[points.Count];
					for (int i = 0; i < points.Count; i++) floats[i] = new Point3D(points[i].GetCoordinates());
					e0 = new LinearPath(floats);
					break;
				}
				case CurveType.BSpline:
					carrier.GetBSpline(ref degree, ref knots, ref controlPoints);
					g = new Point4D[controlPoints.Count];
					for (int i = 0; i < controlPoints.Count; i++) g[i] = new Point4D(controlPoints[i].GetValues()[0], controlPoints[i].GetValues()[1], controlPoints[i].GetValues()[2], controlPoints[i].GetValues()[3]);
					// With exactly 2 × (degree + 1) knots and knot degree + 1 equal to the first,
					// a uniform knot vector is generated in place of the given knots: for degree
					// 2, six knots whose fourth equals the first.
					if (knots.Count == (2 * (degree + 1)) && knots[degree + 1] == knots[0])
						e0 = new Curve(degree, NurbsBase.UniformKnotVector(degree, controlPoints.Count), g, true);
					else
						e0 = new Curve(degree, knots.ToArray(), g, true);
					break;
				case CurveType.RationalBSpline:
					carrier.GetBSpline(ref degree, ref knots, ref controlPoints);
					g = new Point4D[controlPoints.Count];
					for (int i = 0; i < controlPoints.Count; i++)
					{
						double d1 = controlPoints[i].GetValues()[3];
						// Rational control points are stored weighted, as in the surface builders.
						g[i] = new Point4D(controlPoints[i].GetValues()[0] * d1, controlPoints[i].GetValues()[1] * d1, controlPoints[i].GetValues()[2] * d1, d1);
					}
					// Empty knot data falls back to a uniform knot vector.
					if (knots.Count > 0)
						e0 = new Curve(degree, knots.ToArray(), g, true);
					else
						e0 = new Curve(degree, NurbsBase.UniformKnotVector(degree, controlPoints.Count), g, true);
					break;
				case CurveType.UniformBSpline:
					carrier.GetUniformBSpline(ref degree, ref controlPoints);
					g = new Point4D[controlPoints.Count];
					for (int i = 0; i < controlPoints.Count; i++) g[i] = new Point4D(controlPoints[i].GetValues()[0], controlPoints[i].GetValues()[1], controlPoints[i].GetValues()[2]);
					e0 = new Curve(degree, NurbsBase.UniformKnotVector(degree, controlPoints.Count), g, true);
					break;
				case CurveType.Parabola:
				{
					double focalDistance = 0;
					carrier.GetAuxData(ref center, ref xDirection, ref yDirection, ref focalDistance);
					break;
				}
				case CurveType.Hyperbola:
				{
					double semiAxis = 0;
					double semiImagAxis = 0;
					carrier.GetAuxData(ref center, ref xDirection, ref yDirection, ref semiAxis, ref semiImagAxis);
					break;
				}
				case CurveType.Unknown:
					log.AppendLine("Unsupported curve type: " + carrier.GetId());
					break;
			}

			if (e0 != null)
			{
				((Entity)e0).EntityData = carrier.GetId();
			}

			return e0;
		}

		/// <summary>
		/// Takes the curve parameters of both points. A start equal to 2π is moved to 0 and an end
		/// equal to 0 is moved to 2π. If the start is still past the end, a full turn is added to
		/// the end, so start 5 and end 1 become 5 and about 7.28.
		/// </summary>
		private static void GetParameters(ICurve curve, Point3D startPoint, Point3D endPoint, out double start, out double end)
		{
			curve.ClosestPointTo(startPoint, out start);
			curve.ClosestPointTo(endPoint, out end);
			if (Utility.AreEqual(start, 2 * Math.PI, 2 * Math.PI)) start = 0;
			if (Utility.AreEqual(end, 0, 2 * Math.PI)) end = 2 * Math.PI;
			if (start > end) end += 2 * Math.PI;
		}

		/// <summary>
		/// A zero X direction builds the plane from the Z direction alone; otherwise the plane is
		/// built from the X and Y directions.
		/// </summary>
		private static Plane FetchTargetPlane(Point3D origin, double[] xDirection, double[] yDirection, double[] zDirection)
		{
			var igesXDir = new Vector3D(xDirection);
			Plane pl;
			if (igesXDir.IsZero)
			{
				var igesZDir = new Vector3D(zDirection);
				pl = new Plane(origin, igesZDir);
			}
			else
			{
				var igesYDir = new Vector3D(yDirection);
				pl = new Plane(origin, igesXDir, igesYDir);
			}

			return pl;
		}

		/// <summary>
		/// Reads a name and two frames from the annotation, builds a transformation from the source
		/// frame to the target frame, and adds a reference to the named block. A renamed block is
		/// found through translatedBlockNames, and an empty description becomes null EntityData.
		/// </summary>
		private void FetchBlockReference(ObjectInfo info, IList<Entity> entities, linearUnitsType units, BlockKeyedCollection blocks, Dictionary<string, string> translatedBlockNames)
		{
			string name = null;
			var fromOrigin = new double[3];
			var fromX = new double[3];
			var fromY = new double[3];
			var toOrigin = new double[3];
			var toX = new double[3];
			var toY = new double[3];
			info.GetCoordinates(ref name, ref toOrigin, ref toX, ref toY, ref fromOrigin, ref fromX, ref fromY);

			Transformation destinationCS = new Identity();
			// The array is created non-null above, so the identity remains only when
			// GetCoordinates sets it to null.
			if (fromOrigin != null)
			{
				Point3D sourceOrigin = new Point3D(fromOrigin);
				Vector3D givenX = new Vector3D(fromX);
				Vector3D givenY = new Vector3D(fromY);
				Point3D targetOrigin = new Point3D(toOrigin);
				Vector3D targetX = new Vector3D(toX);
				// Only the target axes are normalized; the source axes are used as read.
				targetX.Normalize();
				Vector3D targetY = new Vector3D(toY);
				targetY.Normalize();

				destinationCS = new Transformation();
				// Each frame is given as its Y axis, X × Y and X axis, in the same order for
				// source and target.
				destinationCS.Rotation(sourceOrigin, givenY, Vector3D.Cross(givenX, givenY), givenX, targetOrigin, targetY, Vector3D.Cross(targetX, targetY), targetX);
			}

			var blockName = info.Text;
			if (translatedBlockNames.ContainsKey(info.Text))
			{
				blockName = translatedBlockNames[info.Text];
			}

			var br = new BlockReference(destinationCS, blockName, units, blocks)
			{
				EntityData = info.GetDescription() != string.Empty ? info.GetDescription() : null
			};

			entities.Add(br);
		}

		#endregion

		private sealed partial class BlockBuildContext
		{
			/// <summary>
			/// Holds the state shared by the chunks of the parallel block build: the group list,
			/// the output dictionary, the chunk layout from GetCpuCount, the worker for progress,
			/// and a success flag that is set true before the pass and read after it.
			/// </summary>
			public int[] ChunkResults;
			public int[] ChunkStarts;
			public IList<BlockGroup> Blocks;
			public ReadSTEP Owner;
			public DrawingImporter Reader;
			public ConcurrentDictionary<string, Block> Result;
			public bool UniqueNames;
			public int ChunkCount;
			public int BlockCount;
			public BackgroundWorker Worker;
			public DoWorkEventArgs WorkArgs;
			public bool Succeeded;
			public int[] ChunkSizes;
		}

		private sealed partial class FaceBuildContext
		{
			/// <summary>
			/// The same layout for the parallel face build, with EntityResults holding one slot per
			/// face, so the results can be joined in input order afterwards.
			/// </summary>
			public int[] ChunkCounts;
			public int[] ChunkStarts;
			public IList<Element2> Faces;
			public ReadSTEP Owner;
			public Entity[][] EntityResults;
			public angularUnitsType AngularUnits;
			public int ChunkTotal;
			public int FaceCount;
			public BackgroundWorker Worker;
			public DoWorkEventArgs WorkArgs;
			public bool Succeeded;
			public int[] ChunkSizes;
		}
	}
}
