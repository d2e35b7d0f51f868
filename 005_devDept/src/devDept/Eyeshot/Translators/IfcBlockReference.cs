/*
 * Extends a block reference with IFC entity data: a GUID, a parent id, identification, material
 * and property dictionaries, axis curves, and local and global transformations. The public
 * constructors create empty dictionaries. The serialization constructor and GetObjectData read and
 * write the same named keys. Clone goes through the copy constructor. Dump appends this data to
 * the base class's text dump.
 */
using System;
using System.Collections.Generic;
using devDept.Eyeshot.Entities;
using devDept.Geometry;
using devDept.Serialization;

namespace devDept.Eyeshot.Translators
{
	[Serializable]
	public class IfcBlockReference : BlockReference, IIfcEntity
	{

		#region Constructors

		public IfcBlockReference(string blockName) : base(blockName)
		{
			// Creates only the three dictionaries, which Dump enumerates; Axes and both
			// transformations are left null.
			InitializeIfcBlockReference();
		}

		public IfcBlockReference(Transformation t, string blockName) : base(t, blockName)
		{
			InitializeIfcBlockReference();
		}

		/// <summary>
		/// Each key read here must match a key written in GetObjectData, because SerializationInfo
		/// throws when a requested key is absent.
		/// </summary>
		public IfcBlockReference(System.Runtime.Serialization.SerializationInfo info, System.Runtime.Serialization.StreamingContext ctxt) : base(info, ctxt)
		{
			GUID = info.GetString("GUID");
			Parent = info.GetString("Parent");
			Identification = (Dictionary<string, string>)info.GetValue("Identification", typeof(Dictionary<string, string>));
			Materials = (Dictionary<string, double>) info.GetValue("Materials", typeof(Dictionary<string, double>));
			Properties = (Dictionary<string, Dictionary<string, object>>) info.GetValue("Properties", typeof(Dictionary<string, Dictionary<string, object>>));
			Axes = (List<ICurve>)info.GetValue("Axes", typeof(List<ICurve>));
			GlobalTransformation = (Transformation)info.GetValue("GlobalTransformation", typeof(Transformation));
			LocalTransformation = (Transformation)info.GetValue("LocalTransformation", typeof(Transformation));
		}

		protected IfcBlockReference(IfcBlockReference another) : base(another)
		{
			GUID = another.GUID;
			Parent = another.Parent;
			// Assigns the same Dictionary and List instances, so a clone and its source share
			// Identification, Materials, Properties and Axes, and edits to one show in the other.
			Identification = another.Identification;
			Materials = another.Materials;
			Properties = another.Properties;
			Axes = another.Axes;
			GlobalTransformation = another.GlobalTransformation;
			LocalTransformation = another.LocalTransformation;
		}

		#endregion

		#region Properties
		public string GUID { get; set; }
		public string Parent { get; set; }

		void InitializeIfcBlockReference()
		{
			Identification = new Dictionary<string, string>();
			Materials = new Dictionary<string, double>();
			Properties = new Dictionary<string, Dictionary<string, object>>();
		}

		public Dictionary<string, string> Identification { get ; set ; }
		public Dictionary<string, double> Materials { get ; set ; }
		public Transformation LocalTransformation { get ; set; }
		public Transformation GlobalTransformation { get; set; }
		public Dictionary<string, Dictionary<string, object>> Properties { get ; set ; }
		public List<ICurve> Axes { get ; set ; }
		#endregion

		public override EntitySurrogate ConvertToSurrogate()
		{
			return new IfcBlockReferenceSurrogate(this);
		}
		
		#region ISerializable
		public override void GetObjectData(System.Runtime.Serialization.SerializationInfo info, System.Runtime.Serialization.StreamingContext ctxt)
		{
			// Writes the base entity data first, then the IFC fields under the keys the
			// serialization constructor expects.
			base.GetObjectData(info, ctxt);
			info.AddValue("GUID", GUID);
			info.AddValue("Parent", Parent);
			info.AddValue("Identification", Identification);
			info.AddValue("Materials", Materials);
			info.AddValue("Properties", Properties);
			info.AddValue("Axes", Axes);
			info.AddValue("GlobalTransformation", GlobalTransformation);
			info.AddValue("LocalTransformation", LocalTransformation);
		}
		#endregion

		public override object Clone()
		{
			// Uses the copy constructor so the clone keeps the IfcBlockReference type and its IFC
			// fields.
			return new IfcBlockReference(this);
		}

		public override string Dump()
		{
			string result = base.Dump();
			result += "+-------------------------\r\n";
			result += "+-------Material----------\r\n";

			result += "SetIIfcEntity" + ": " + GUID + "\r\n";
			// Dump dereferences Identification, Materials and Properties without null checks, so
			// any of them set to null makes it throw.
			foreach (string dunit in Identification.Keys)
			{
				string identUnit;
				Identification.TryGetValue(dunit, out identUnit);
				result += "\t\t" + dunit + ": " + identUnit + "\r\n";
			}
			result += "+-------Material----------\r\n";
			foreach (string dunit in Materials.Keys)
			{
				double materialUnit;
				Materials.TryGetValue(dunit, out materialUnit);
				result += "\t\t" + dunit + ": " + materialUnit + "\r\n";
			}
			
			// Prints each property set's name on its own line, followed by its entries indented
			// with two tabs.
			foreach (KeyValuePair<string, Dictionary<string, object>> pairedData in Properties)
			{
				result +=  "\r\n" + pairedData.Key + "\r\n";
				Dictionary<string, object> theRest = pairedData.Value;
				string unitValue;
				foreach (KeyValuePair<string, object> dunit in theRest)
				{
					// A null property value prints as empty text rather than throwing on ToString.
					if (dunit.Value != null)
						unitValue = dunit.Value.ToString();
					else
						unitValue = string.Empty;

					result += "\t\t" + dunit.Key + ": " + unitValue + "\r\n";
				}
			}
			
			return result;
		}
	}
}
