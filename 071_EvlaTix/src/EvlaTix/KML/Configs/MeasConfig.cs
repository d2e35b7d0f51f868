/*
 * Container for the measurement settings, made of an event-hub section and a cut-force section
 * that both share the same Config. Read and write visit each child under its own ini SubKey, in a
 * fixed order, and stop at the first child that fails. Validate simply forwards to both children.
 */
using System.ComponentModel;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KML;
using EvlaTix.KMLib;
using GalleVio;

namespace EvlaTix.KML.Configs
{
    [TypeConverter(typeof(CommentPropertyConverter))]
    public class MeasConfig : ConfigBase
    {
        public EventHubConfig EventHub { get; set; }
        public CutForceInvalidConfig CutForceInvalid { get; set; }

        #region Constructors

        public MeasConfig(Config config)
        {
            EventHub = new EventHubConfig(config);
            CutForceInvalid = new CutForceInvalidConfig(config);
        }
        #endregion
        #region Methods

        protected override bool ReadInner(IniBase ini)
        {
            // SubKey must be set before each child reads, so that the children's keys land in
            // separate sub-sections. After the call, SubKey is left at "CutForceInvalid".
            ini.SubKey = "EventHub";
            // If EventHub fails, false is returned and CutForceInvalid is not read at all.
            if (EventHub.Read(ini).Not())
            {
                return false;
            }

            ini.SubKey = "CutForceInvalid";
            if (CutForceInvalid.Read(ini).Not())
            {
                return false;
            }
            return true;
        }

        public override void Validate()
        {
            EventHub.Validate();
            CutForceInvalid.Validate();
        }

        protected override bool WriteInner(IniBase ini, bool all)
        {
            // Uses the same SubKey names and order as ReadInner, so written values can be read
            // back.
            ini.SubKey = "EventHub";
            if (EventHub.Write(ini, all).Not())
            {
                return false;
            }

            ini.SubKey = "CutForceInvalid";
            if (CutForceInvalid.Write(ini, all).Not())
            {
                return false;
            }
            return true;
        }

        #endregion
    }
}
