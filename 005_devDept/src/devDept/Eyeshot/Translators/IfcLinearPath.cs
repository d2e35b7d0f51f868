/*
 * Wraps a LinearPath with the same metadata IfcMesh carries: a GUID, a parent reference,
 * identification strings, material quantities, grouped property sets, axis curves and two
 * transformations. GetObjectData writes each of these eight values under a fixed key. The
 * deserialization constructor reads them back under the same keys, and the protected constructor
 * that Clone uses copies them. Dump appends the metadata as text after the base entity's dump.
 */
using System;
using System.Collections.Generic;
using System.Runtime.Serialization;
using devDept.Serialization;
using devDept.Geometry;
using devDept.Eyeshot.Entities;

namespace devDept.Eyeshot.Translators
{
    [Serializable]
    public class IfcLinearPath : LinearPath, IIfcEntity, IEyeIfcObject
    {
        #region Constructors

        public IfcLinearPath(LinearPath another) : base(another) {

            // Only the three dictionaries are created here. Axes, both transformations, GUID and
            // Parent stay null until they are set.
            Initialize();
        }

        /// <summary>
        /// Constructor for deserialization.
        /// </summary>
        public IfcLinearPath(SerializationInfo info, StreamingContext ctxt) : base(info, ctxt) {

            // Each key must match one written in GetObjectData. The casts assume the stored types,
            // so changing a property's type needs both sides changed together.
            GUID = info.GetString("GUID");
            Parent = info.GetString("Parent");
            Identification = (Dictionary<string, string>) info.GetValue("Identification", typeof(Dictionary<string, string>));
            Materials = (Dictionary<string, double>)info.GetValue("Materials", typeof(Dictionary<string, double>));
            Properties = (Dictionary<string, Dictionary<string, object>>)info.GetValue("Properties", typeof(Dictionary<string, Dictionary<string, object>>));
            Axes = (List<ICurve>)info.GetValue("Axes", typeof(List<ICurve>));
            GlobalTransformation = (Transformation)info.GetValue("GlobalTransformation", typeof(Transformation));
            LocalTransformation = (Transformation)info.GetValue("LocalTransformation", typeof(Transformation));
        }

        protected IfcLinearPath(IfcLinearPath another) : base(another) {

            // The dictionaries and the axis list are assigned by reference. A clone and its source
            // therefore share them, and adding an entry to one's Properties shows in the other.
            GUID = another.GUID;
            Parent = another.Parent;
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

        /// <summary>
        /// Only the LinearPath-copy constructor calls this. The deserialization constructor fills
        /// the dictionaries from stored values instead.
        /// </summary>
        void Initialize() {
            Identification = new Dictionary<string, string>();
            Materials = new Dictionary<string, double>();
            Properties = new Dictionary<string, Dictionary<string, object>>();
        }

        public Dictionary<string, string> Identification { get; set; }

        public Dictionary<string, double> Materials { get; set; }

        public Transformation LocalTransformation { get; set; }

        public Transformation GlobalTransformation { get; set; }

        public Dictionary<string, Dictionary<string, Object>> Properties { get; set; }

        public List<ICurve> Axes { get; set; }

        #endregion

        #region Methods

        public override EntitySurrogate ConvertToSurrogate() {
            return new IfcLinearPathSurrogate(this);
        }

        public override void GetObjectData(SerializationInfo info, StreamingContext ctxt) {

            // Base data is written first, then eight extra entries whose names the deserialization
            // constructor reads back.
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

        public override object Clone() {
            return new IfcLinearPath(this);
        }

        public override string Dump() {

            string txt = base.Dump();
            txt += Environment.NewLine;
            txt += "Properties =============" + Environment.NewLine;
            txt += Environment.NewLine;
            txt += " GUID" + " = " + GUID + Environment.NewLine;
            // Each identification pair is printed as key = value with two leading spaces.
            // TryGetValue on a key taken from Keys always succeeds here.
            foreach (string key in Identification.Keys) {
                string val;
                Identification.TryGetValue(key, out val);
                txt += "  " + key + " = " + val + Environment.NewLine;
            }
            // Material values are listed under the heading Quantities. Each double is formatted
            // with the current culture, so it prints as 2.5 or 2,5.
            txt += "  Quantities :" + Environment.NewLine;
            foreach (string k in Materials.Keys) {
                double val;
                Materials.TryGetValue(k, out val);
                txt += "  " + k + " = " + val + Environment.NewLine;
            }
            // Each property set prints its name after a blank line, followed by its entries. A
            // null value prints as an empty string rather than throwing.
            foreach (KeyValuePair<string, Dictionary<string, object>> kvp1 in Properties) {
                txt += Environment.NewLine;
                txt += kvp1.Key + Environment.NewLine;
                foreach (KeyValuePair<string, Object> kvp2 in kvp1.Value) {
                    string value = kvp2.Value != null ? kvp2.Value.ToString() : String.Empty;
                    txt += "  " + kvp2.Key + " = " + value + Environment.NewLine;
                }
            }
            return txt;

        }
        #endregion
    }
}
