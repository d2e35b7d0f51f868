using System;

namespace EvlaTix.KMLib.CutResults.CutPaths
{
    /// <summary>A screen whose 3-D cut path graph selects the run of a picked time</summary>
    public interface ICutPath3DGraphSelectable
    {
        void Select(DateTime date);
    }
}
