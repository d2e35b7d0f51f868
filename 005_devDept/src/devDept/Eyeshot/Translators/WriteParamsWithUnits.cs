using devDept.Eyeshot.Entities;
using devDept.Geometry;
using System;
using System.Collections.Generic;

namespace devDept.Eyeshot.Translators
{
	/// <summary>
	/// Class that stores the data structures and other parameters needed to write a file
	/// </summary>
	public class WriteParamsWithUnits : WriteParams
	{
		/// <summary>
		/// This defaults to the enum's zero value until a constructor assigns it. Both constructors
		/// shown here always assign it.
		/// </summary>
		private linearUnitsType units;
		/// <summary>
		/// Gets or sets the linearUnitsType of entities contained in DxfDoc. In WriteParamsWithUnits's constructor if linear units value is not specifiedor if linear units value is none then linear units are taken from Model.Units member.
		/// </summary>
		public linearUnitsType Units { get { return units; } set { units = value; } }

		/// <summary>
		/// Header fields start as empty strings rather than null, so the writer gets text even when
		/// no author details are set.
		/// </summary>
		private string author = String.Empty;
		private string organization = String.Empty;
		private string originatingSystem = String.Empty;

		/// <summary>
		/// Gets or sets the name of the individual responsible for a write the .stp file. 
		/// </summary>
		public string Author { get { return author; } set { author = value; } }
		/// <summary>
		/// Gets or sets the organization associated with the author of the .stp file. 
		/// </summary>
		public string Organization { get { return organization; } set { organization = value; } }
		/// <summary>
		/// Gets or sets the identification of the system or application that created the .stp file. 
		/// </summary>
		public string OriginatingSystem { get { return originatingSystem; } set { originatingSystem = value; } }

		/// <summary>
		/// Constructs a WriteParamsWithUnits.
		/// </summary>
		/// <param name="vp">ViewportLayout from which all the relevant data structures are taken. </param>
		/// <param name="selectedOnly">If true only selected entities are exported. If false all visible entities are exported.</param>
		/// <remarks>If the first parameter has Units property set to Inches, all entities that will be written to .stp are updated to Inches as well (if needed).</remarks>
		public WriteParamsWithUnits(ViewportLayout vp, bool selectedOnly = false)
			: base(vp, selectedOnly)
		{
			// Units always come from the viewport here. This assignment runs after the base
			// constructor has taken the entities.
			Units = vp.Units;
		}

		/// <summary>
        /// Constructs a WriteParamsWithUnits.
		/// </summary>
        /// <param name="entities">List of entities that must be written to file.</param>
        /// <param name="layers">Layers to organize entities in groups.</param>
		/// <param name="blocks">Block definitions referenced by entities in entity list.</param>
		/// <param name="units">Indicates the linear unit type of the entities in the entity list. If units value is not specified when constructing the object or if specified units value is "none" then units are taken from Model.Units member.</param>
		/// <param name="selectedOnly">If true only selected entities are exported. If false all visible entities are exported.</param>
		public WriteParamsWithUnits(IList<Entity> entities = null, LayerKeyedCollection layers = null, BlockKeyedCollection blocks = null, linearUnitsType units = linearUnitsType.Meters, bool selectedOnly = false)
			: base(entities, layers, blocks, selectedOnly)
		{
			// The value is stored as given, so passing None keeps None. Default parameters give
			// Meters when units is omitted.
			Units = units;
		}
	}
}
