using devDept.Eyeshot.Entities;
using devDept.Geometry;
using System.Collections.Generic;
using System.Linq;

namespace devDept.Eyeshot.Translators
{
	/// <summary>
	/// Basic parameters for Write translators.
	/// </summary>
	public class WriteParams {

		#region Constructors

		/// <summary>
		/// Creates a structure of parameters for writing translators.
		/// </summary>
		/// <param name="vp"><see cref="ViewportLayout"/> containing the data to be exported.</param>
		/// <param name="selectedOnly"><see cref="Entity.Selected"/> entities only.</param>
		public WriteParams(ViewportLayout vp, bool selectedOnly=false) : this (vp.Entities.ToList(), vp.Layers, vp.Blocks, selectedOnly) { }

		/// <summary>
		/// Creates a structure of parameters for writing translators.
		/// </summary>
		/// <param name="entities"><see cref="Entity"/>(s) to be exported.</param>
		/// <param name="layers"><see cref="Layer"/>(s) to be exported.</param>
		/// <param name="blocks"><see cref="Block"/>(s) to be exported.</param>
		/// <param name="selectedOnly"><see cref="Entity.Selected"/> entities only.</param>
		public WriteParams(IList<Entity> entities=null, LayerKeyedCollection layers=null, BlockKeyedCollection blocks=null, bool selectedOnly=false) {
			// Null arguments keep the empty default collections, so properties are never null
			// unless set to null afterwards.
			if (entities!=null)
				Entities=entities;

			if (blocks!=null)
				Blocks=blocks;

			if (layers!=null)
				Layers=layers;

			SelectedOnly=selectedOnly;
		}

		#endregion

		#region Properties

		/// <summary>
		/// Empty by default, so writers can iterate without a null check.
		/// </summary>
		IList<Entity> entities=new List<Entity>();

		/// <summary>
		/// <see cref="Entity"/>(s) to be exported.
		/// </summary>
		public IList<Entity> Entities {
			get { return entities; }
			set { entities=value; }
		}

		/// <summary>
		/// Writers look up block names in this collection; a reference to a name missing here
		/// throws during export.
		/// </summary>
		BlockKeyedCollection blocks=new BlockKeyedCollection();

		/// <summary>
		/// <see cref="Block"/>(s) to be exported.
		/// </summary>
		public BlockKeyedCollection Blocks {
			get {return blocks;}
			set {blocks=value;}
		}

		/// <summary>
		/// An empty collection makes the IGES and OBJ writers emit no entities at all, since both
		/// skip entity output when Layers is empty.
		/// </summary>
		LayerKeyedCollection layers=new LayerKeyedCollection();

		/// <summary>
		/// <see cref="Layer"/>(s) to be exported.
		/// </summary>
		public LayerKeyedCollection Layers {
			get {return layers;}
			set {layers=value;}
		}
		
		/// <summary>
		/// When true, only entities with Selected set are written; visibility and layer rules still
		/// apply.
		/// </summary>
		bool selectedOnly;

		/// <summary>
		/// <see cref="Entity.Selected"/> entities only.
		/// </summary>
		public bool SelectedOnly {
			get {return selectedOnly;}
			set {selectedOnly=value;}
		}
		
		#endregion

	}
}
