/*
 * Regenerates a set of entities as a background work unit and then compiles them for display once
 * the work completes. DoWork gathers the entities that need regeneration, both those passed in and
 * those inside referenced blocks, calls Regen on each, reports progress and stops early if
 * cancelled. WorkCompleted then regenerates text and block references, compiles every entity still
 * flagged, frees picture textures when the render context runs out of memory, and finally adds the
 * entities to the target list. The RegenMode flag set in DoWork is how the two phases share state:
 * CompileOnly marks an entity as already regenerated but not yet compiled.
 */
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Linq;
using devDept.Eyeshot.Entities;
using devDept.Geometry;

namespace devDept.Eyeshot
{
	public class Regeneration : WorkUnit
	{
		/// <summary>
		/// Short form: empty progress text, no silhouette preprocessing and CollectionChange.NoAdd,
		/// so WorkCompleted appends nothing to any list.
		/// </summary>
		internal Regeneration(IEnumerable<Entity> ents, BlockKeyedCollection<Block> elements, BlockKeyedCollection<Block> blocks, RegenParams regenParams, bool async)
			: this(ents, elements, blocks, regenParams, string.Empty, false, async)
		{ }

		internal Regeneration(IEnumerable<Entity> ents, BlockKeyedCollection<Block> elements, BlockKeyedCollection<Block> blocks, RegenParams regenParams, string progressBarText, bool preProcessSilhouettes, bool async, CollectionChange regenAddType = CollectionChange.NoAdd, int insertAt = 0, List<Entity> addedTo = null )
		{
			// Copied into a new list so that later changes to the caller's sequence do not change
			// which entities this unit processes.
			this.entities = new List<Entity>(ents);
			this.regenParams = regenParams;
			this.blocks = blocks;
            this.elements = elements;
			this.regenAddType = regenAddType;
			this.preProcessSilhouettes = preProcessSilhouettes;
			this.async = async;
			this.insertAt = insertAt;
			this.progressBarText = progressBarText;
			this.addedTo = addedTo;
		}

		readonly List<Entity> entities;
        readonly RegenParams regenParams;
        int count;
		readonly CollectionChange regenAddType;
        readonly bool async;
        readonly BlockKeyedCollection<Block> blocks;
        readonly BlockKeyedCollection<Block> elements;
        readonly bool preProcessSilhouettes;
        readonly int insertAt;
        readonly string progressBarText;
        /// <summary>
        /// Target list for AddedToLogic; when null, WorkCompleted adds nothing.
        /// </summary>
        List<Entity> addedTo;

		/// <summary>
		/// Gets the entities affected by the Regen(ent) call.
		/// </summary>
		public List<Entity> Entities { get { return entities; } }

		/// <summary>
		/// Gets the parameters used in the Regeneration instance.
		/// </summary>
		public RegenParams RegenParams { get { return regenParams; } }

		/// <summary>
		/// Gets the number of entities regenerated.
		/// </summary>
		public int Count { get { return count; } }

		protected internal override void DoWork(System.ComponentModel.BackgroundWorker worker, System.ComponentModel.DoWorkEventArgs doWorkEventArgs)
		{
			List<Entity> entitiesAndBlockToRegen = new List<Entity>();

            #region Add entities defined inside the referenced blocks
            // Block contents are scanned only when an element collection was given, and only
            // blocks whose names are in refNames are included.
            if (elements != null)
            {
                HashSet<string> refNames = UtilityEx.GetReferencedBlocksNames(this.Entities, elements.AsDictionary(), blocks.AsDictionary());

                // add to the list entities defined inside a block
                foreach (Block block in elements)
                {
                    if (refNames.Contains(block.Name))
                    {
                        for (int i = 0; i < block.Entities.Count; i++)
                        {
                            Entity ent = block.Entities[i];

                            // Text and block references are left out here and handled on the UI
                            // side in WorkCompleted.
                            if (ent is Text || ent is BlockReference) continue;

                            // Entities are taken if explicitly flagged, or, in async mode, if
                            // IsComplexEntity matches, so heavy curves and solids are tessellated
                            // off the UI thread.
                            if (ent.RegenMode == regenType.RegenAndCompile || (async && Regeneration.IsComplexEntity(ent)))
                                entitiesAndBlockToRegen.Add(ent);
                        }
                    }
                }
            }
            #endregion

			// add to the list entities defined directly into viewport
			foreach (Entity ent in this.Entities)
			{
				if (ent is Text || ent is BlockReference) continue;

				if (ent.RegenMode == regenType.RegenAndCompile || (async && Regeneration.IsComplexEntity(ent)))
                    entitiesAndBlockToRegen.Add(ent);
			}

			int j, jMaxAct = entitiesAndBlockToRegen.Count;
			Entity entToRegen;
			for (j = 0; j < jMaxAct; j++)
			{
				entToRegen = entitiesAndBlockToRegen[j];

				// With a worker present the flag is forced to RegenAndCompile, which also covers
				// complex entities picked up only because of async mode.
				if (worker != null)
					entToRegen.RegenMode = regenType.RegenAndCompile;

				entToRegen.Regen(this.RegenParams);
				// CompileOnly makes the compile loop in WorkCompleted pick the entity up, since
				// that loop compiles anything not NotNeeded.
				entToRegen.RegenMode = regenType.CompileOnly; // Important to mark already regenerated entities.

                if (preProcessSilhouettes)
                    entToRegen.intersectionsAndSilhouettes = entToRegen.PreProcessSilhouettes(new PreProcessSilhouettesParams());

                count++;

				// Returns early on cancellation, so count then holds only the entities finished so
				// far and 100% is never reported.
				if (!UpdateProgressAndCheckCancelled(j, jMaxAct, progressBarText, worker, doWorkEventArgs, false))
					return;
			}

			UpdateProgressTo100(progressBarText, worker);
		}

        protected internal override void WorkCompleted(ViewportLayout viewportLayout)
        {
            ViewportLayout.CursorContainer cursorContainer = viewportLayout.SetWaitCursor();

            foreach (Entity ent in this.Entities)
			{
                // By operator precedence this reads as (RegenAndCompile and Text) or
                // BlockReference: block references are always regenerated, text only when flagged.
                if (ent.RegenMode == regenType.RegenAndCompile && ent is Text || ent is BlockReference)
                    ent.Regen(this.RegenParams);
			}

            if (viewportLayout.HasRenderContext())
            {
                CompileParams compileParams = new CompileParams(viewportLayout);

                // Only this unit's own entities are compiled here; block contents regenerated in
                // DoWork are not compiled by this loop.
                foreach (Entity ent in this.Entities)
                    if (ent.RegenMode != regenType.NotNeeded || ent is BlockReference)
                    {
                        compileParams.UpdatePattern(ent);
                        ent.Compile(compileParams);
                        // Resetting to NotNeeded keeps a later pass from compiling the entity
                        // again.
                        ent.RegenMode = regenType.NotNeeded;
                    }


                #region Memory management

                Memory(viewportLayout);
                #endregion
            }

            viewportLayout.RestoreCursor(cursorContainer);
            viewportLayout.Entities.sortingNeeded = true;
            if (addedTo != null)
                AddedToLogic(addedTo);
        }

        private void Memory(ViewportLayout vport)
        {
            // Textures are dropped only when the render context reports running out of memory,
            // both for the entities here and for pictures inside every block.
            if (vport.renderContext.CheckOutOfMemory())
            {
                foreach (Entity ent in Entities)
                    if (ent is Picture)
                    {
                        ((Picture)ent).DisposeTexture();
                    }

                foreach (Block block in vport.GetAllBlocks())
                {
                    foreach (Entity ent in block.Entities)
                    {
                        if (ent is Picture)
                        {
                            ((Picture)ent).DisposeTexture();
                        }
                    }
                }
            }
        }

        private void AddedToLogic(List<Entity> entitiesAsList)
        {
            // Any other value, including the default NoAdd, leaves the list unchanged.
            switch (regenAddType)
            {
                case CollectionChange.AddToEnd:
                    entitiesAsList.AddRange(this.Entities);
                    break;

                case CollectionChange.AddToPosition:
                    // List.InsertRange throws ArgumentOutOfRangeException if insertAt is negative
                    // or greater than the list's count.
                    entitiesAsList.InsertRange(insertAt, this.Entities);
                    break;
            }
        }

        internal static bool IsComplexEntity(Entity ent)
        {
            // Type test against nine entity kinds; in async mode any match is regenerated in the
            // background even without a RegenAndCompile flag.
            return (ent is FemMesh || ent is Curve || ent is Surface || ent is Solid3D || ent is Circle || ent is Ellipse || ent is CompositeCurve || ent is AngularDim || ent is Region);
        }
    }

    [Serializable]
    internal sealed class Region3D
    {
        public Point3D min;
        public Point3D max;

        public Region3D()
        {
            min = new Point3D();
            max = new Point3D();
        }

        /// <summary>
        /// a becomes min and b becomes max without comparing them, and both are copied into new
        /// points so later changes to a or b do not affect the region.
        /// </summary>
        public Region3D(Point3D a, Point3D b)
        {
            min = new Point3D(a.X, a.Y, a.Z);
            max = new Point3D(b.X, b.Y, b.Z);
        }
    }
}
