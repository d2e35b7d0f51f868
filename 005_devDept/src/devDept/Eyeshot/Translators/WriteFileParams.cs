using devDept.Eyeshot.Entities;
using devDept.Geometry;
using devDept.Serialization;
using System.Collections.Generic;


namespace devDept.Eyeshot.Translators {
	/// <summary>
	/// Parameters for WriteFile constructors.
	/// </summary>
	public class WriteFileParams:WriteParamsWithTextStyles {
    /// <summary>
    /// Creates a new structure of parameters for a WriteFile constructor.
    /// </summary>
    /// <param name="vp"><see cref="ViewportLayout"/> containing the data to be saved.</param>
    /// <param name="contentType"><see cref="contentType"/>. To be set properly if a file with tessellation is wanted.</param>
    /// <param name="serializationType"><see cref="serializationType"/>. To be set properly if a text or json mode of serialization is required.</param>
    /// <param name="selectedOnly">True if only selected entities should be saved.</param>
		public WriteFileParams(ViewportLayout vp, contentType contentType=contentType.GeometryAndTessellation, serializationType serializationType=serializationType.Binary, bool selectedOnly=false):base(vp, selectedOnly) {
			// Base stores the entities, layers, blocks and units from the viewport; only the
			// serializer options are set here, overriding the field defaults.
			this.Content = contentType;
			this.SerializationMode = serializationType;
		}
		/// <summary>
		/// Creates a new structure of parameters for a WriteFile constructor.
		/// </summary>
		/// <param name="entities"><see cref="Entity"/>(s) to be saved.</param>
		/// <param name="layers"><see cref="Layer"/>(s) to be saved.</param>
		/// <param name="blocks"><see cref="Block"/>(s) to be saved.</param>
		/// <param name="materials"><see cref="Material"/>(s) to be saved.</param>
		/// <param name="textStyles"><see cref="TextStyle"/>(s) to be saved.</param>
		/// <param name="lineTypes"><see cref="LineType"/>(s) to be saved.</param>
    /// <param name="contentType"><see cref="contentType"/>. To be set properly if a file with tessellation is wanted.</param>
    /// <param name="serializationType"><see cref="serializationType"/>. To be set properly if a text or json mode of serialization is required.</param>
    /// <param name="units">Required <see cref="linearUnitsType"/> of the drawing.</param>
    /// <param name="selectedOnly"><see cref="Entity.Selected"/> entities only.</param>
		public WriteFileParams(IList<Entity> entities=null, LayerKeyedCollection layers=null, BlockKeyedCollection blocks=null, MaterialKeyedCollection materials=null, TextStyleKeyedCollection textStyles=null, LineTypeKeyedCollection lineTypes=null, contentType contentType=contentType.GeometryAndTessellation, serializationType serializationType=serializationType.Binary,linearUnitsType units=linearUnitsType.Meters, bool selectedOnly=false):base(entities, layers, blocks, materials, textStyles, lineTypes, units, selectedOnly) {
			// Null collections are left to the base, which keeps its own empty defaults, so an
			// all-default call yields an empty but usable parameter set.
			this.Content = contentType;
			this.SerializationMode = serializationType;
		}

    #region Properties

    /// <summary>
    /// Taken once at construction and read-only, so a parameter object always reports the
    /// serializer version current when it was built.
    /// </summary>
    readonly int version = Serializer.LastVersion;
    /// <summary>
    /// Serializer version.
    /// </summary>
    public int Version { get { return version; } }
    serializationType serializationMode;
    /// <summary>
    /// Type of serialization <see cref="serializationType"/>, Binary, active document or text string.
    /// </summary>
    public serializationType SerializationMode { get { return serializationMode; } set { serializationMode = value; } }
		/// <summary>
		/// Same default as both constructors, so Content stays consistent even if a derived type
		/// skips them.
		/// </summary>
		contentType content = contentType.GeometryAndTessellation;
    /// <summary>
    /// Serializer <see cref="contentType"/>.
    /// </summary>
    public contentType Content { get { return content; } set { content = value; } }
    /// <summary>
    /// Null unless set by the caller.
    /// </summary>
    string tag;
    /// <summary>
    /// Serializer tag to be used to load file with WhichAmINPluginTag.
    /// </summary>
    public string Tag { get { return tag; } set { tag = value; } }
		/// <summary>
		/// False by default: nothing is removed before saving unless asked.
		/// </summary>
		bool purge;
    /// <summary>
    /// True if unused entities should be deleted before saving.
    /// </summary>
    public bool Purge { get { return purge; } set { purge = value; } }

    #endregion

  }
}
