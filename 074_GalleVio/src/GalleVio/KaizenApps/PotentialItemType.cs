using Ralvero.Common.Data;

namespace GalleVio.KaizenApps
{
    /// <summary>
    /// Kinds of improvement potential, each with a display name index.
    /// </summary>
    public enum PotentialItemType
    {
        [KeyValue("Name", 1)]
        ToolImpPotential = 0,

        [KeyValue("Name", 2)]
        TapFastRewindPotential = 1,

        [KeyValue("Name", 3)]
        EqualizePotential = 2,

        [KeyValue("Name", 4)]
        ChatterControlPotential = 3,

        [KeyValue("Name", 5)]
        ChipFragmentPotential = 4,
    }
}
