using Ralvero.Common.Data;

namespace EvlaTix.KMLib.CutResults.CutPaths
{
    /// <summary>
    /// The cut path graph's settings (the viewer's settings section CutPathGraph). The graph is not
    /// in the build yet; its values come with it.
    /// </summary>
    public class CutPathGraphConfig : ConfigBase
    {
        protected override bool ReadInner(IniBase ini) => true;
        protected override bool WriteInner(IniBase ini, bool all) => true;
    }
}
