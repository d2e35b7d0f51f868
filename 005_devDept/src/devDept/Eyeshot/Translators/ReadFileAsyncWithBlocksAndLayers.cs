/*
 * Adds the layers imported from a file to the block-aware translator and copies them into a
 * ViewportLayout before the model is placed in the scene. Every AddToScene and
 * AddToSceneAsSingleObject override calls FillLayers first and then the matching override in
 * ReadFileAsyncWithBlocks, which copies Blocks before continuing to ReadFileAsync. As a result,
 * the order is always layers, then blocks, then the base insertion of entities.
 */
using System.Drawing;
using System.IO;
using devDept.Geometry;
using devDept.Graphics;

namespace devDept.Eyeshot.Translators
{
    /// <summary>
    /// Translator with support for both Layers and Blocks.
    /// </summary>
    public abstract class ReadFileAsyncWithBlocksAndLayers : ReadFileAsyncWithBlocks
    {
        #region Constructors
        public ReadFileAsyncWithBlocksAndLayers(Stream stream) : base(stream)
        {
        }

        protected ReadFileAsyncWithBlocksAndLayers(string fileName) : base(fileName)
        {
        }

        #endregion

        #region Public Properties

        #region Layers

        /// <summary>
        /// Gets the collection of layers imported from the translated file.
        /// </summary>
        public LayerKeyedCollection Layers = new LayerKeyedCollection();

        #endregion

        #endregion

        #region Public Methods

        #region FillLayers

        /// <summary>
        /// Copies each imported layer into the viewport unless the viewport already has one with
        /// the same name. May be called on its own, and every AddToScene overload here calls it.
        /// </summary>
        public void FillLayers(ViewportLayout viewportLayout)
        {
            // The match is by name only, so an existing viewport layer with that name is kept with
            // its own properties and the imported one is dropped.
            foreach (Layer l in Layers)
                if (!viewportLayout.Layers.Contains(l.Name))
                    ((EyeshotKeyedCollection<Layer>)viewportLayout.Layers).Add(l);
        }

        #endregion

        #region AddToScene

        /// <summary>
        /// Layers are filled before the base call, so they are already in the viewport when blocks
        /// are copied and entities are added.
        /// </summary>
        public override void AddToScene(ViewportLayout viewportLayout, RegenOptions ro = null, bool removeJittering = false, string blockName = null)
        {
            FillLayers(viewportLayout);
            base.AddToScene(viewportLayout, ro, removeJittering, blockName);
        }

        public override void AddToSceneAsSingleObject(ViewportLayout viewportLayout, string blockName, int layerIndex)
        {
            FillLayers(viewportLayout);
            base.AddToSceneAsSingleObject(viewportLayout, blockName, layerIndex);
        }

        public override void AddToSceneAsSingleObject(ViewportLayout viewportLayout, string blockName, int layerIndex, Color color)
        {
            FillLayers(viewportLayout);
            base.AddToSceneAsSingleObject(viewportLayout, blockName, layerIndex, color);
        }

        public override void AddToSceneAsSingleObject(ViewportLayout viewportLayout, string blockName, string layerName)
        {
            FillLayers(viewportLayout);
            base.AddToSceneAsSingleObject(viewportLayout, blockName, layerName);
        }

        public override void AddToSceneAsSingleObject(ViewportLayout viewportLayout, string blockName, string layerName, Color color)
        {
            FillLayers(viewportLayout);
            base.AddToSceneAsSingleObject(viewportLayout, blockName, layerName, color);
        }

        public override void AddToScene(ViewportLayout viewportLayout, int layerIndex)
        {
            FillLayers(viewportLayout);
            base.AddToScene(viewportLayout, layerIndex);
        }

        public override void AddToScene(ViewportLayout viewportLayout, int layerIndex, Color color)
        {
            FillLayers(viewportLayout);
            base.AddToScene(viewportLayout, layerIndex, color);
        }

        public override void AddToScene(ViewportLayout viewportLayout, string layerName)
        {
            FillLayers(viewportLayout);
            base.AddToScene(viewportLayout, layerName);
        }

        public override void AddToScene(ViewportLayout viewportLayout, string layerName, Color color)
        {
            FillLayers(viewportLayout);
            base.AddToScene(viewportLayout, layerName, color);
        }

        public override void AddToScene(ViewportLayout viewportLayout, Color color)
        {
            FillLayers(viewportLayout);
            base.AddToScene(viewportLayout, color);
        }

        #endregion



        #endregion
    }
}
