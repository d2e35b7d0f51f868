using System.Drawing;
using System.IO;
using devDept.Geometry;
using devDept.Graphics;

namespace devDept.Eyeshot.Translators
{
    /// <summary>
    /// Base for importers whose files carry block definitions. Derived readers fill Blocks and
    /// Units. The AddToScene overloads here copy those blocks into the viewport just before the
    /// model itself is added, so the viewport is not changed until then.
    /// </summary>
    public abstract class ReadFileAsyncWithBlocks : ReadFileAsync
    {
        #region Constructors

        /// <summary>
        /// The comparer makes block names that differ only in letter case the same key. Case is
        /// compared under the culture that is current when the reader is constructed.
        /// </summary>
        public ReadFileAsyncWithBlocks(Stream stream) : base(stream)
        {
            #region Blocks

            Blocks = new BlockKeyedCollection(System.StringComparer.CurrentCultureIgnoreCase);

            #endregion
        }

        /// <summary>
        /// Only derived classes can use this file-name constructor; the stream constructor is
        /// public.
        /// </summary>
        protected ReadFileAsyncWithBlocks(string fileName) : base(fileName)
        {
            #region Blocks

            // Uses the same comparer as the stream constructor. Keep the two in step, or name
            // lookups would depend on which constructor built the reader.
            Blocks = new BlockKeyedCollection(System.StringComparer.CurrentCultureIgnoreCase);

            #endregion
        }

        #endregion

        #region Public Properties

        #region Blocks

        /// <summary>
        /// Gets the collection of blocks imported from the translated file.
        /// </summary>
        public BlockKeyedCollection Blocks { get; protected set; }

        /// <summary>
        /// Gets or sets the ParsingBlocksText string. Default is "Parsing blocks".
        /// </summary>
        public string ParsingBlocksText { get; set; } = "Parsing blocks";

        #endregion

        #region Units

        /// <summary>
        /// Gets the units of linear measurement of the translated file.
        /// </summary>
        public linearUnitsType Units { get; protected set; }
        #endregion


        #endregion
        #region Public Methods

        #region FillBlocks

        /// <summary>
        /// Copies every imported block into viewportLayout.Blocks and skips any the viewport
        /// already contains. A block already there is kept as it is, not replaced. Calling this
        /// twice adds nothing new, and an empty Blocks leaves the viewport unchanged.
        /// </summary>
        public void FillBlocks(ViewportLayout viewportLayout)
        {
            foreach (Block b in Blocks)
                if (!viewportLayout.Blocks.Contains(b))
                    viewportLayout.Blocks.Add(b);
        }

        #endregion

        #region AddToScene

        /// <summary>
        /// Adds a translated model to a ViewportLayout.
        /// </summary>
        /// <param name="viewportLayout"></param>
        /// <param name="ro">Optional regeneration options.</param>
        /// <param name="removeJittering">True to remove entity jittering.</param>
        /// <param name="blockName">Optional block name. When set the translated entities will be added to this new block.</param>
        public override void AddToScene(ViewportLayout viewportLayout, RegenOptions ro = null, bool removeJittering = false, string blockName = null)
        {
            // Blocks are copied before the base call adds the translated entities, so they are
            // already in the viewport when the entities arrive. Every override below keeps this
            // order.
            FillBlocks(viewportLayout);
            base.AddToScene(viewportLayout, ro, removeJittering, blockName);
        }

        /// <summary>
        /// Import a model and adds it to Viewport.Blocks.
        /// </summary>
        /// <param name="viewportLayout"></param>
        /// <param name="blockName">A name to be assigned to Viewport.Blocks collection. When omitted the imported model is added to the root of the scene.</param>
        /// <param name="layerIndex"></param>
        public override void AddToSceneAsSingleObject(ViewportLayout viewportLayout, string blockName, int layerIndex)
        {
            // The single-object overloads also copy the blocks before the base call builds the
            // named block from the model.
            FillBlocks(viewportLayout);
            base.AddToSceneAsSingleObject(viewportLayout, blockName, layerIndex);
        }

        /// <summary>
        /// Import a model and adds it to Viewport.Blocks.
        /// </summary>
        /// <param name="viewportLayout"></param>
        /// <param name="blockName">A name to be assigned to Viewport.Blocks collection. When omitted the imported model is added to the root of the scene.</param>
        /// <param name="layerIndex"></param>
        /// <param name="color"></param>
        public override void AddToSceneAsSingleObject(ViewportLayout viewportLayout, string blockName, int layerIndex, Color color)
        {
            FillBlocks(viewportLayout);
            base.AddToSceneAsSingleObject(viewportLayout, blockName, layerIndex, color);
        }

        /// <summary>
        /// Import a model and adds it to Viewport.Blocks.
        /// </summary>
        /// <param name="viewportLayout"></param>
        /// <param name="blockName">A name to be assigned to Viewport.Blocks collection. When omitted the imported model is added to the root of the scene.</param>
        /// <param name="layerName"></param>
        public override void AddToSceneAsSingleObject(ViewportLayout viewportLayout, string blockName, string layerName)
        {
            FillBlocks(viewportLayout);
            base.AddToSceneAsSingleObject(viewportLayout, blockName, layerName);
        }

        /// <summary>
        /// Import a model and adds it to Viewport.Blocks.
        /// </summary>
        /// <param name="viewportLayout"></param>
        /// <param name="blockName">A name to be assigned to Viewport.Blocks collection. When omitted the imported model is added to the root of the scene.</param>
        /// <param name="layerName"></param>
        /// <param name="color"></param>
        public override void AddToSceneAsSingleObject(ViewportLayout viewportLayout, string blockName, string layerName, Color color)
        {
            FillBlocks(viewportLayout);
            base.AddToSceneAsSingleObject(viewportLayout, blockName, layerName, color);
        }

        /// <summary>
        /// Adds a translated model to a ViewportLayout.
        /// </summary>
        /// <param name="viewportLayout"></param>
        /// <param name="layerIndex">The <see cref = "Entity.LayerIndex"/> of the entities imported from this file.</param>
        public override void AddToScene(ViewportLayout viewportLayout, int layerIndex)
        {
            FillBlocks(viewportLayout);
            base.AddToScene(viewportLayout, layerIndex);
        }

        /// <summary>
        /// Adds a translated model to a ViewportLayout.
        /// </summary>
        /// <param name="viewportLayout"></param>
        /// <param name="layerIndex">The <see cref = "Entity.LayerIndex"/> of the entities imported from this file.</param>
        /// <param name="color">The <see cref = "Entity.ColorMethod"/> property will be set to ColorMethodType.byEntity and <see cref = "Entity.Color"/> property will be set to passed color.</param>
        public override void AddToScene(ViewportLayout viewportLayout, int layerIndex, Color color)
        {
            FillBlocks(viewportLayout);
            base.AddToScene(viewportLayout, layerIndex, color);
        }

        /// <summary>
        /// Adds a translated model to a ViewportLayout.
        /// </summary>
        /// <param name="viewportLayout"></param>
        /// <param name="layerName">The name of the target layer. When already existing the layer properties will be left unchanged otherwise a new layer with the specified name will be created.</param>
        public override void AddToScene(ViewportLayout viewportLayout, string layerName)
        {
            FillBlocks(viewportLayout);
            base.AddToScene(viewportLayout, layerName);
        }

        /// <summary>
        /// Adds a translated model to a ViewportLayout.
        /// </summary>
        /// <param name="viewportLayout"></param>
        /// <param name="layerName">The name of the target layer. When already existing the layer properties will be left unchanged otherwise a new layer with the specified name will be created.</param>
        /// <param name="color">The <see cref = "Color"/> of the target layer. A new random <see cref = "Color"/> is used by default.</param>
        public override void AddToScene(ViewportLayout viewportLayout, string layerName, Color color)
        {
            FillBlocks(viewportLayout);
            base.AddToScene(viewportLayout, layerName, color);
        }

        /// <summary>
        /// Adds a translated model to a ViewportLayout.
        /// </summary>
        /// <param name="viewportLayout"></param>
        /// <param name="color">The <see cref = "Entity.ColorMethod"/> property will be set to ColorMethodType.byEntity and <see cref = "Entity.Color"/> property will be set to passed color.</param>
        public override void AddToScene(ViewportLayout viewportLayout, Color color)
        {
            FillBlocks(viewportLayout);
            base.AddToScene(viewportLayout, color);
        }

        #endregion


        #endregion
    }
}
