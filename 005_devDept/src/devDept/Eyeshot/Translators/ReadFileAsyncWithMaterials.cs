/*
 * Gives a file reader a collection of imported materials and copies them into a ViewportLayout
 * before the model is placed in the scene. Both constructors create the empty collection through
 * one shared initializer. Each override shown calls FillMaterials first and then the ReadFileAsync
 * overload with the same arguments. Overloads not overridden here, such as those taking a layer
 * index, reach ReadFileAsync directly without filling materials.
 */
using System.Drawing;
using System.IO;
using devDept.Geometry;
using devDept.Graphics;

namespace devDept.Eyeshot.Translators
{
    public class ReadFileAsyncWithMaterials : ReadFileAsync
    {
        /// <summary>
        /// Created in the constructor and exposed read-only through Materials, while derived
        /// readers fill it through this field.
        /// </summary>
        protected MaterialKeyedCollection materials;

        #region Constructor

        public ReadFileAsyncWithMaterials(string fileName) : base(fileName)
        {
            InitializeReadFileAsyncWithMaterials();
        }

        public ReadFileAsyncWithMaterials(Stream stream) : base(stream)
        {
            InitializeReadFileAsyncWithMaterials();
        }

        #endregion

        #region Public Properties

        public MaterialKeyedCollection Materials => materials;

        /// <summary>
        /// Reports that more than one linear unit type is supported.
        /// </summary>
        public override supportedLinearUnitsType SupportedLinearUnitsType => supportedLinearUnitsType.Multiple;

        #endregion

        #region Public Methods

        /// <summary>
        /// Unlike FillLayers, the check passes the Material object itself rather than its name to
        /// Contains.
        /// </summary>
        public void FillMaterials(ViewportLayout viewportLayout)
        {
            foreach (Material m in Materials)
                if (!viewportLayout.Materials.Contains(m))
                    viewportLayout.Materials.Add(m);
        }

        private void InitializeReadFileAsyncWithMaterials()
        {
            #region Materials

            materials = new MaterialKeyedCollection();

            #endregion
        }

        #region AddToScene

        /// <summary>
        /// Materials are copied before the base call, so they are already in the viewport when the
        /// entities are added.
        /// </summary>
        public override void AddToScene(ViewportLayout viewportLayout, RegenOptions ro = null, bool removeJittering = false, string blockName = null)
        {
            FillMaterials(viewportLayout);
            base.AddToScene(viewportLayout, ro, removeJittering, blockName);
        }

        public override void AddToScene(ViewportLayout viewportLayout, string layerName)
        {
            FillMaterials(viewportLayout);
            base.AddToScene(viewportLayout, layerName);
        }

        public override void AddToScene(ViewportLayout viewportLayout, string layerName, Color color)
        {
            FillMaterials(viewportLayout);
            base.AddToScene(viewportLayout, layerName, color);
        }

        public override void AddToScene(ViewportLayout viewportLayout, Color color)
        {
            FillMaterials(viewportLayout);
            base.AddToScene(viewportLayout, color);
        }

        public override void AddToSceneAsSingleObject(ViewportLayout viewportLayout, string blockName, string layerName)
        {
            FillMaterials(viewportLayout);
            base.AddToSceneAsSingleObject(viewportLayout, blockName, layerName);
        }

        public override void AddToSceneAsSingleObject(ViewportLayout viewportLayout, string blockName, string layerName, Color color)
        {
            FillMaterials(viewportLayout);
            base.AddToSceneAsSingleObject(viewportLayout, blockName, layerName, color);
        }

        public override void AddToSceneAsSingleObject(ViewportLayout viewportLayout, string blockName, Color color)
        {
            FillMaterials(viewportLayout);
            base.AddToSceneAsSingleObject(viewportLayout, blockName, color);
        }



        #endregion


        #endregion
    }
}
