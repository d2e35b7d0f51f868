/*
 * Five kinds of improvement potential, each with a Name entry one above its value, from 1 to 5.
 */
using Ralvero.Common.Data;

namespace GalleVio.KaizenApps
{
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

        // other names of the members above (the Kaizen app names them so)
        [KeyValue("Name", 1)]
        Tool = ToolImpPotential,
        /// <summary>
        /// Each short alias repeats its target's Name entry, so Tap and TapFastRewindPotential give
        /// the same Name whichever is used.
        /// </summary>
        [KeyValue("Name", 2)]
        Tap = TapFastRewindPotential,
        [KeyValue("Name", 3)]
        Equalize = EqualizePotential,
        [KeyValue("Name", 4)]
        Chatter = ChatterControlPotential,
        [KeyValue("Name", 5)]
        ChipFragment = ChipFragmentPotential,
    }
}
