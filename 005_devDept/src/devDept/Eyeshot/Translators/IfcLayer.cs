/*
 * Extends a Layer with two strings, Description and Identifier, and carries them through every
 * copy path. Runtime serialization writes and reads them under matching keys. Clone goes through
 * the protected copy constructor, and surrogate conversion hands the layer to IfcLayerSurrogate.
 */
using System;
using System.Runtime.Serialization;
using System.ComponentModel;

using devDept.Serialization;
using devDept.Geometry;
using System.Xml.Serialization;

namespace devDept.Eyeshot.Translators
{
	[Serializable]
	public class IfcLayer : Layer
    {
        #region Constructors

        public IfcLayer(string name) : base(name) {
        }

        /// <summary>
		/// Constructor for deserialization.
		/// </summary>
		public IfcLayer(SerializationInfo info, StreamingContext context) : base(info, context) {
		    
			// The key names read here must match those written in GetObjectData, because a missing
			// key makes GetString throw.
			Description = info.GetString("Description");
            Identifier = info.GetString("Identifier");
        }

		protected IfcLayer(IfcLayer another) : base(another) {

            Description = another.Description;
            Identifier = another.Identifier;
        }

        #endregion

        public string Description { get; set; }
        public string Identifier { get; set; }

        public override LayerSurrogate ConvertToSurrogate() {
			return new IfcLayerSurrogate(this);
		}

		public override void GetObjectData(SerializationInfo info, StreamingContext context) {

			base.GetObjectData(info, context);
			info.AddValue("Description", Description);
			info.AddValue("Identifier", Identifier);
		}

		public override object Clone() {

			return new IfcLayer(this);
		}
	}
}
