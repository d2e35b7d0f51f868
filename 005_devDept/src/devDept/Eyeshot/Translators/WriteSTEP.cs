using devDept.Eyeshot.Entities;
using devDept.Geometry;
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.IO;
using System.Text;

namespace devDept.Eyeshot.Translators
{
	/// <summary>
	/// Class used to write .stp file
	/// </summary>
	public class WriteSTEP : WriteFileAsyncWithUnits
	{
		/// <summary>
		/// Constructs a WriteSTEP.
		/// </summary>
		/// <param name="viewportLayout">Parameter used as Model to construct the WriteParamsWithUnits.</param>
		/// <param name="fileName">Name of the STEP file to write.</param>
		/// <param name="selectedOnly">If true only selected entities are exported. If false all visible entities are exported.</param>
		[Obsolete("Use the constructor that accepts the WriteParams instead.")]
		public WriteSTEP(ViewportLayout viewportLayout, string fileName, bool selectedOnly = false) : base(viewportLayout, fileName, selectedOnly) { }

		/// <summary>
		/// Constructs a WriteSTEP.
		/// </summary>
		/// <param name="viewportLayout">Parameter used as Model to construct the WriteParamsWithUnits.</param>
		/// <param name="stream">Stream where to write the STEP file.</param>
		/// <param name="selectedOnly">If true only selected entities are exported. If false all visible entities are exported.</param>
		[Obsolete("Use the constructor that accepts the WriteParams instead.")]
		public WriteSTEP(ViewportLayout viewportLayout, Stream stream, bool selectedOnly = false) : base(viewportLayout, stream, selectedOnly) { }

		/// <summary>
		/// Constructs a WriteSTEP.
		/// </summary>
		/// <param name="viewportLayout">Parameter used as Model to construct the WriteParamsWithUnits.</param>
		/// <param name="fileName">Name of the STEP file to write.</param>
		/// <param name="author">Name of the individual responsible for writing the .stp file.</param>
		/// <param name="organization">Identification of an organization associated with the author writing the .stp file.</param>
		/// <param name="originatingSystem">The originating system which will be put in the .stp file header.</param>
		/// <param name="selectedOnly">If true only selected entities are exported. If false all visible entities are exported.</param>
		[Obsolete("Use the constructor that accepts the WriteParams instead.")]
		public WriteSTEP(ViewportLayout viewportLayout, string fileName, string author, string organization, string originatingSystem, bool selectedOnly = false) : base(viewportLayout, fileName, selectedOnly)
		{
			// These protected fields belong to the base writer and feed the STEP header. This only
			// works with the obsolete viewport path.
			this.author = author;
			this.organization = organization;
			this.originatingSystem = originatingSystem;
		}

		/// <summary>
		/// Constructs a WriteSTEP.
		/// </summary>
		/// <param name="viewportLayout">Parameter used as Model to construct the WriteParamsWithUnits.</param>
		/// <param name="stream">Stream where to write the STEP file.</param>
		/// <param name="author">Name of the individual responsible for writing the .stp file.</param>
		/// <param name="organization">Identification of an organization associated with the author writing the .stp file.</param>
		/// <param name="originatingSystem">The originating system which will be put in the .stp file header.</param>
		/// <param name="selectedOnly">If true only selected entities are exported. If false all visible entities are exported.</param>
		[Obsolete("Use the constructor that accepts the WriteParams instead.")]
		public WriteSTEP(ViewportLayout viewportLayout, Stream stream, string author, string organization, string originatingSystem, bool selectedOnly = false) : base(viewportLayout, stream, selectedOnly)
		{
			this.author = author;
			this.organization = organization;
			this.originatingSystem = originatingSystem;
		}

		/// <summary>
		/// Constructs a WriteSTEP
		/// </summary>
		/// <param name="writeParams">WriteParamsWithUnits containing the data to write in the .stp export.</param>
		/// <param name="fileName">Name of the STEP file to write.</param>
		/// <remarks>Entities in entity list will be organized in a tree structure following the parent-child relationship info contained in blocks and layers.</remarks>
		public WriteSTEP(WriteParamsWithUnits writeParams, string fileName) : base(writeParams, fileName){ }

		/// <summary>
		/// Constructs a WriteSTEP
		/// </summary>
		/// <param name="writeParams">WriteParamsWithUnits containing the data to write in the .stp export.</param>
		/// <param name="stream">Stream where to write the STEP file.</param>
		/// <remarks>Entities in entity list will be organized in a tree structure following the parent-child relationship info contained in blocks and layers.</remarks>
		public WriteSTEP(WriteParamsWithUnits writeParams, Stream stream) : base(writeParams, stream){ }

		/// <summary>
        /// Constructs a <see cref="WriteSTEP"/>.
		/// </summary>
		/// <param name="entList">List with the entities that must be converted to solid.</param>
		/// <param name="layerList">List with the layers. Entities can be grouped in different layers.</param>
		/// <param name="blockDict">Dictionary that contains block names and blocks references.</param>
		/// <param name="fileName">Name of the file where to write the solid.</param>
		/// <param name="units">Indicates the linear unit type of the entities in the entity list. If units value is not specified when constructing the object or if specified units value is "none" then units are taken from Model.Units member.</param>
		/// <param name="selectedOnly">True to export selected entities only.</param>
		[Obsolete("Use the constructor that accepts the WriteParams instead.")]
		public WriteSTEP(IList<Entity> entList, IEnumerable<Layer> layerList, IDictionary<string, Block> blockDict, string fileName, linearUnitsType units, bool selectedOnly = false) : base(entList, layerList, blockDict, fileName, units) { this.selectedOnly = selectedOnly; }

		/// <summary>
        /// Constructs a <see cref="WriteSTEP"/>.
		/// </summary>
		/// <param name="entList">List with the entities that must be converted to solid.</param>
		/// <param name="layerList">List with the layers. Entities can be grouped in different layers.</param>
		/// <param name="blockDict">Dictionary that contains block names and blocks references.</param>
		/// <param name="stream">Stream where to write the solid.</param>
		/// <param name="units">Indicates the linear unit type of the entities in the entity list. If units value is not specified when constructing the object or if specified units value is "none" then units are taken from Model.Units member.</param>
		/// <param name="selectedOnly">True to export selected entities only.</param>
		[Obsolete("Use the constructor that accepts the WriteParams instead.")]
		public WriteSTEP(IList<Entity> entList, IEnumerable<Layer> layerList, IDictionary<string, Block> blockDict, Stream stream, linearUnitsType units, bool selectedOnly = false) : base(entList, layerList, blockDict, stream, units) { this.selectedOnly = selectedOnly; }

		/// <summary>
        /// Constructs a WriteSTEP.
		/// </summary>
		/// <param name="entList">List with the entities that must be converted to solid.</param>
		/// <param name="layerList">List with the layers. Entities can be grouped in different layers.</param>
		/// <param name="blockDict">Dictionary that contains block names and blocks references.</param>
		/// <param name="fileName">Name of the file where to write the .stp file.</param>
		/// <param name="units">Indicates the linear unit type of the entities in the entity list. If units value is not specified when constructing the object or if specified units value is "none" then units are taken from Model.Units member.</param>
		/// <param name="author">Name of the individual responsible for writing the .stp file.</param>
		/// <param name="organization">Identification of an organization associated with the author writing the .stp file.</param>
		/// <param name="originatingSystem">The originating system which will be put in the .stp file header.</param>
		/// <param name="selectedOnly">True to export selected entities only.</param>
		[Obsolete("Use the constructor that accepts the document and header as parameters instead.")]
		public WriteSTEP(IList<Entity> entList, IEnumerable<Layer> layerList, IDictionary<string, Block> blockDict, string fileName, linearUnitsType units, string author, string organization, string originatingSystem, bool selectedOnly = false) : base(entList,layerList,blockDict,fileName,units)
		{
			// selectedOnly is set here because this base constructor overload does not take it.
			this.selectedOnly = selectedOnly;
			this.author=author;
			this.organization = organization;
			this.originatingSystem = originatingSystem;
		}

		/// <summary>
        /// Constructs a WriteSTEP.
		/// </summary>
		/// <param name="entList">List with the entities that must be converted to solid.</param>
		/// <param name="layerList">List with the layers. Entities can be grouped in different layers.</param>
		/// <param name="blockDict">Dictionary that contains block names and blocks references.</param>
		/// <param name="stream">Stream where to write the .stp file.</param>
		/// <param name="units">Indicates the linear unit type of the entities in the entity list. If units value is not specified when constructing the object or if specified units value is "none" then units are taken from Model.Units member.</param>
		/// <param name="author">Name of the individual responsible for writing the .stp file.</param>
		/// <param name="organization">Identification of an organization associated with the author writing the .stp file.</param>
		/// <param name="originatingSystem">The originating system which will be put in the .stp file header.</param>
	    /// <param name="selectedOnly">True to export selected entities only.</param>
		[Obsolete("Use the constructor that accepts the document and header as parameters instead.")]
		public WriteSTEP(IList<Entity> entList, IEnumerable<Layer> layerList, IDictionary<string, Block> blockDict, Stream stream, linearUnitsType units, string author, string organization, string originatingSystem, bool selectedOnly = false) : base(entList, layerList, blockDict, stream, units)
		{
			this.selectedOnly = selectedOnly;
			this.author = author;
			this.organization = organization;
			this.originatingSystem = originatingSystem;
		}

		/// <summary>
		/// Supported unit type.
		/// </summary>
		public override supportedLinearUnitsType SupportedLinearUnitsType { get { return supportedLinearUnitsType.All; } }


		#region Internal

		#region Methods



		/// <summary>
		/// Does the work
		/// </summary>
		/// <param name="worker"></param>
		/// <param name="doWorkEventArgs"></param>
		protected internal override void DoWork(BackgroundWorker worker, DoWorkEventArgs doWorkEventArgs)
		{
			// Runs before any output is produced, so a failing runtime check aborts before the
			// file is touched.
			UtilityEx.IsDefinedAtRuntime();

			// Rejects units this writer cannot express. STEP reports All, so in practice only an
			// unmapped units value fails here.
			if (!SupportedLinearUnitsType.HasFlag(Utility.GetSupportedLinearUnits(units)))
				throw new EyeshotException(StepRes.UnitNotSupported + units);

			Write(worker, doWorkEventArgs);
		}

		/// <summary>
		/// Builds either a block-based part and assembly tree or a flat per-layer set of faces,
		/// then writes the header and body once.
		/// </summary>
		private void Write(BackgroundWorker worker, DoWorkEventArgs doWorkEventArgs)
		{
			List<BlockGroup> productDefinitions = new List<BlockGroup>();

			BlockGroup pdChild;
			BlockGroup pdParent;
			Entity ent;

			FileExporter writeStep = new FileExporter(this);

			#region Work on structured part

			// Only blocks reachable from the exported entities become parts. Unreferenced block
			// definitions are not written.
			var entitiesReferencedBlocks = UtilityEx.GetReferencedBlocksNames(entities, blocks.ToBlockInfos(), null);
			bool referencedBlocks = entitiesReferencedBlocks.Count > 0;

			// Counts how many times each block name is instanced. Names that never appear here are
			// later flagged as roots.
			var blockOccurences = new Dictionary<string, int>();

			if (referencedBlocks)
			{
				#region Parts

				foreach (Block block in blocks)
				{
					if (entitiesReferencedBlocks.Contains(block.Name))
					{
						pdChild = new BlockGroup();
						pdChild.SetLabel(block.Name);
						// Blocks with units None inherit the model units. For example, a None
						// block in a Millimeters model is written as Millimeters.
						pdChild.LinearUnits = block.Units == linearUnitsType.None ? units : block.Units; //if block units are not specified take model units
						pdChild.SetIsFlagged(true);
						// Takes its color from the first block entity. An empty block keeps the
						// default color.
						if (block.Entities.Count > 0)
							pdChild.vector = Utility.ColorToDoubleArray(block.Entities[0].Color);
						WriteProductDefinition(pdChild, block.Entities, layers, units, blocks, errorLog, blockOccurences);
						productDefinitions.Add(pdChild);
					}
				}

				#endregion

				#region Assembly

				#region Add pdAssembly

				// The name is inverted: this stays true only when every part has no annotations,
				// meaning no part nests a block reference.
				bool noEmptyParts = true;
				foreach (BlockGroup pd in productDefinitions)
				{
					if (pd.Annotations.Count > 0)
					{
						noEmptyParts = false;
						break;
					}
				}

				bool noPartTransformation = true;
				foreach (Entity e in entities)
				{
					if (e is BlockReference && !((BlockReference)e).Transformation.IsIdentity())
					{
						noPartTransformation = false;
						break;
					}
				}

				// Adds a top-level assembly when the parts are flat, or when some top-level
				// reference is moved away from the identity transform.
				if (noEmptyParts || !noPartTransformation)
				{
					pdParent = new BlockGroup();
					// A GUID label keeps this assembly from colliding with any block name used as
					// a part label.
					pdParent.SetLabel(Guid.NewGuid().ToString());
					pdParent.LinearUnits = units;

					WriteProductDefinition(pdParent, entities, layers, units, blocks, errorLog, blockOccurences);


					// Links each child part whose label matches an instanced block name. A name
					// that is instanced twice adds the child twice.
					foreach (ObjectInfo asm in pdParent.Annotations)
					{
						foreach (BlockGroup c2 in productDefinitions)
						{
							if (c2.GetLabel() == asm.Text)
								pdParent.GetChildren().Add(c2);
						}
					}

					productDefinitions.Add(pdParent);
					// Gives the new assembly a count so the root pass below keeps it flagged. Add
					// throws if the label already exists, which the GUID prevents.
					blockOccurences.Add(pdParent.GetLabel(), 1);
				}

				#endregion

				#region Add Root _pdAssemblies

				// Parts with no recorded instance are unflagged. Parts start flagged at creation.
				foreach (BlockGroup c in productDefinitions)
				{
					if (!blockOccurences.ContainsKey(c.GetLabel()))
						c.SetIsFlagged(false);
				}

				writeStep.SetBlocks(productDefinitions);

				#endregion

				#endregion

			}

			#endregion

			#region Work on non structured part

			else
			{
				// Layer names are matched case-insensitively, so layers that differ only by case
				// make Add throw.
				Dictionary<string, List<ItemBase>> layersGroupedFaces = new Dictionary<string, List<ItemBase>>(StringComparer.OrdinalIgnoreCase);
				foreach (Layer layer in layers)
				{
					layersGroupedFaces.Add(layer.Name, new List<ItemBase>());
				}

				// With no layers nothing can pass the layer check, so no faces are collected.
				if (layers.Count > 0)
				{
					for (int i = 0; i < entities.Count; ++i)
					{
						ent = entities[i];
						// An entity is exported only when it is visible, selected when
						// selectedOnly is set, and on an existing visible layer.
						if (ent.Visible && (!selectedOnly || ent.Selected))
						{
							if (layers.TryGetValue(ent.LayerName, out Layer lay) && lay.Visible)
							{
								ent.GetPlanarPolygons(ViewportLayout.GetEntityColor(ent, null, layers), layersGroupedFaces, units);
							}
						}
					}
				}
				// An empty list is passed so that no part structure is written in flat mode.
				writeStep.SetBlocks(productDefinitions);

				List<DrawingItem> frames = new List<DrawingItem>();
				foreach (KeyValuePair<string, List<ItemBase>> facesByLayer in layersGroupedFaces)
				{
					// Layers that received no faces produce no drawing item.
					if (facesByLayer.Value.Count > 0)
					{
						frames.Add(new DrawingItem(facesByLayer.Value, facesByLayer.Key, string.Empty));
					}
				}

				writeStep.SetDrawingItems(frames);
			}

			#endregion

			// Angles are always written in radians, whatever the model uses.
			writeStep.Write(author, organization, originatingSystem, units, angularUnitsType.Radians, this, worker, doWorkEventArgs);
		}

		//Blocks and Blockreferences form a definition tree structures that can be referenced multiple times. When translated to STEP, occurences of a block instance are related with a ManifoldSolidBrep structure. Possible transfomation orientation are stored in this structure.
		private static void WriteProductDefinition(BlockReference blockReference, BlockGroup parent, Dictionary<string, int> blockOccurences, BlockKeyedCollection blocks, linearUnitsType assemblyUnits, StringBuilder errorLog, LayerKeyedCollection layerList)
		{
			// Explodes the reference into plain entities so its geometry is inlined into the
			// parent rather than written as a separate instance.
			Entity[] resultArray = blockReference.Explode(blocks, true, false, null);
			WriteProductDefinition(parent, resultArray, layerList, assemblyUnits, blocks, errorLog, blockOccurences);
		}

		/// <summary>
		/// Adds block instances as annotations on parent and converts other entities to STEP
		/// shapes. Problems are logged to errorLog instead of thrown.
		/// </summary>
		private static void WriteProductDefinition(BlockGroup parent, IEnumerable<Entity> ents, LayerKeyedCollection layerList, linearUnitsType assemblyUnits, BlockKeyedCollection blocks, StringBuilder errorLog, Dictionary<string, int> blockOccurences)
		{
			foreach (Entity ent in ents)
			{
				if (ent is BlockReference)
				{
					var blockRef = (BlockReference)ent;
					// A negative conversion factor makes the reference get exploded into the
					// parent instead of referenced.
					if (Utility.GetLinearUnitsConversionFactor(parent.LinearUnits, blocks[blockRef.BlockName].Units) < 0)
					{
						WriteProductDefinition(blockRef, parent, blockOccurences, blocks, assemblyUnits, errorLog, layerList);
						continue;
					}

					// checks if the block has any mesh, solid, surface or block reference entity.
					bool ok = true;
					// An empty block counts as valid. A non-empty block needs at least one mesh,
					// solid, surface or nested reference to be instanced.
					if (blocks[blockRef.BlockName].Entities.Count > 0)
					{
						ok = false;
						foreach (Entity e in blocks[blockRef.BlockName].Entities)
						{
							if (e is Mesh || e is Solid || e is Surface || e is Solid3D || e is BlockReference)
							{
								ok = true;
								break;
							}
						}
					}

					if (ok)
					{
						ObjectInfo shape = blockRef.ToStep(blocks, null, true);
						// Keeps the block's own units on the instance, even when they are None.
						shape.LinearUnits = blocks[blockRef.BlockName].Units;
						parent.GetAnnotations().Add(shape);

						if (blockOccurences.ContainsKey(blockRef.BlockName))
							blockOccurences[blockRef.BlockName]++;
						else
							blockOccurences.Add(blockRef.BlockName, 1);
					}
				}
				else
				{
					// This only logs a message. The entity is still converted below.
					if (ent.ColorMethod != colorMethodType.byLayer && ent.ColorMethod != colorMethodType.byEntity)
						errorLog.AppendLine("can only translate color byEntity for non structured entity, which is not block reference.");

					if (ent is Solid3D)
					{
						parent.Contours.Add(((Solid3D)ent).ToStep(ent.Color));
					}
					else if (ent is Mesh)
					{
						// Only the first element returned by GetPlanarPolygons is kept, and it is
						// cast to CurveTarget.
						parent.Profiles.Add((CurveTarget)((Mesh)ent).GetPlanarPolygons(ent.Color, null, assemblyUnits)[0]);
					}
					else if (ent is Surface)
					{
						// A surface is first turned into a Solid3D and then written as a contour.
						Solid3D solid = ((Surface)ent).ConvertToSolid3D(0);
						parent.Contours.Add(solid.ToStep(ent.Color));
					}
					else if (ent is Solid)
					{
						parent.Profiles.Add((CurveTarget)((Solid)ent).GetPlanarPolygons(ent.Color, null, assemblyUnits)[0]);
					}
					else
					{
						errorLog.AppendLine("Entity type " + ent.GetType() + " cannonot be converted to Solid directly. Please trace New Entity Type first and convert to solid as done in WriteSTEP");
					}
				}
			}
		}

		#endregion

		#endregion

	}
}
