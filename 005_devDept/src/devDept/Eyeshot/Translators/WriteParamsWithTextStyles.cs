using devDept.Eyeshot.Entities;
using devDept.Geometry;
using System.Collections.Generic;

namespace devDept.Eyeshot.Translators
{
	/// <summary>
	/// Class that stores the text data structures and other parameters needed to write a .stp file
	/// </summary>
	public class WriteParamsWithTextStyles : WriteParamsWithMaterials
	{
		/// <summary>
		/// Starts as an empty collection, so a caller that passes no line types still gets a
		/// usable, non-null collection.
		/// </summary>
		private LineTypeKeyedCollection lineTypes=new LineTypeKeyedCollection();
		/// <summary>
		/// Gets or sets line style definitions to be used to write a .stp file. 
		/// </summary>
		public LineTypeKeyedCollection LineTypes { get { return lineTypes; } set { lineTypes = value; } }

		/// <summary>
		/// Starts as an empty collection, so a caller that passes no text styles still gets a
		/// usable, non-null collection.
		/// </summary>
		private TextStyleKeyedCollection textStyles=new TextStyleKeyedCollection();
		/// <summary>
		/// Gets or sets text style definitions to be used to write a .stp file. 
		/// </summary>
		public TextStyleKeyedCollection TextStyles { get { return textStyles; } set { textStyles = value; } }

		/// <summary>
        /// Constructs a WriteParamsWithTextStyles.
		/// </summary>
		/// <param name="vp">ViewportLayout from which all the relevant data structures are taken. </param>
		/// <param name="selectedOnly">If true only selected entities are exported. If false all visible entities are exported.</param>
		/// <remarks>If the first parameter has Units property set to Inches, all entities that will be written to .stp are updated to Inches as well (if needed).</remarks>
		public WriteParamsWithTextStyles(ViewportLayout vp, bool selectedOnly = false) : base(vp,selectedOnly)
		{
			// A null collection on the viewport keeps the empty default instead of replacing it
			// with null.
			if (vp.LineTypes!=null)
				LineTypes=vp.LineTypes;

			// The same null guard applies here, so TextStyles stays non-null after construction
			// from a viewport.
			if (vp.TextStyles!=null)
				TextStyles=vp.TextStyles;
		}

		/// <summary>
		/// Constructs a WriteParamsWithTextStyles.
		/// </summary>
        /// <param name="entities">List of entities that must be written to file.</param>
        /// <param name="layers">Layers to organize entities in groups.</param>
		/// <param name="blocks">Block definitions referenced by entities in entity list.</param>
		/// <param name="materials">Materials to Assign to solids.</param>
		/// <param name="textStyles">Text styles of entities in entity list.</param>
		/// <param name="lineTypes">Line style definitions of entities in entity list.</param>
		/// <param name="units">Indicates the linear unit type of the entities in the entity list. If units value is not specified when constructing the object or if specified units value is "none" then units are taken from Model.Units member.</param>
		/// <param name="selectedOnly">If true only selected entities are exported. If false all visible entities are exported.</param>
		public WriteParamsWithTextStyles(IList<Entity> entities = null, LayerKeyedCollection layers = null, BlockKeyedCollection blocks = null, MaterialKeyedCollection materials = null, TextStyleKeyedCollection textStyles = null, LineTypeKeyedCollection lineTypes = null, linearUnitsType units = linearUnitsType.Meters, bool selectedOnly = false)
			: base(entities, layers, blocks, materials, units, selectedOnly)
		{
			// Null arguments keep the empty defaults, so both collections are always non-null
			// after this constructor.
			if (lineTypes != null)
				LineTypes = lineTypes;

			if (textStyles != null)
				TextStyles = textStyles;
		}
	}
}
