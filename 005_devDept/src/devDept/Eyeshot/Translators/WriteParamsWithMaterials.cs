using devDept.Eyeshot.Entities;
using devDept.Geometry;
using System.Collections.Generic;
using System.Linq;

namespace devDept.Eyeshot.Translators
{
	/// <summary>
	/// Basic parameters for Write translators that need materials support.
	/// </summary>
	public class WriteParamsWithMaterials : WriteParamsWithUnits {

		#region Constructors

		/// <summary>
		/// Creates a structure of parameters for writing translators.
		/// </summary>
		/// <param name="vp"><see cref="ViewportLayout"/> containing the data to be exported.</param>
		/// <param name="selectedOnly"><see cref="Entity.Selected"/> entities only.</param>
		public WriteParamsWithMaterials(ViewportLayout vp, bool selectedOnly=false) : this(vp.Entities.ToList(), vp.Layers, vp.Blocks, vp.Materials, vp.Units, selectedOnly) { }

		/// <summary>
		/// Creates a structure of parameters for writing translators.
		/// </summary>
		/// <param name="entities"><see cref="Entity"/>(s) to be exported.</param>
		/// <param name="layers"><see cref="Layer"/>(s) to be exported.</param>
		/// <param name="blocks"><see cref="Block"/>(s) to be exported.</param>
		/// <param name="materials"><see cref="Material"/>(s) to be written.</param>
		/// <param name="units">Required <see cref="linearUnitsType"/> of the drawing.</param>
		/// <param name="selectedOnly"><see cref="Entity.Selected"/> entities only.</param>
		public WriteParamsWithMaterials(IList<Entity> entities=null, LayerKeyedCollection layers=null, BlockKeyedCollection blocks=null, MaterialKeyedCollection materials=null, linearUnitsType units=linearUnitsType.Meters, bool selectedOnly=false) : base(entities, layers, blocks, units, selectedOnly) { 

			// Null keeps the empty default so WriteOBJ always gets a collection to iterate.
			if (materials!=null)
				Materials=materials;
		}

		#endregion

		#region Properties

		/// <summary>
		/// Shared by reference with the writer, which may add further materials to this same
		/// instance.
		/// </summary>
		MaterialKeyedCollection materials=new MaterialKeyedCollection();

		/// <summary>
		/// Materials to be written.
		/// </summary>
		public MaterialKeyedCollection Materials {
			get { return materials; }
			set { materials=value; }
		}

		#endregion

	}
}
