using Ralvero.Common.Data;

namespace EvlaTix.KMLib.CutResults.CutPaths
{
    /// <summary>
    /// The cut path graph's settings (the viewer's settings section CutPathGraph): the projections shown
    /// </summary>
    public class CutPathGraphConfig : ConfigBase
    {
        public System.Collections.Generic.List<string> Views { get; set; } = new System.Collections.Generic.List<string> { "XY", "XZ", "YZ" };

        protected override bool ReadInner(IniBase ini) => true;
        protected override bool WriteInner(IniBase ini, bool all) => true;
    }
}
