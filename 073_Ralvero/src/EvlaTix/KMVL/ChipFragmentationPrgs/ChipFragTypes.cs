using System.Collections.Generic;
using EvlaTix.KMLib;

namespace EvlaTix.KMVL.ChipFragmentationPrgs
{
    /// <summary>What the chip fragmentation programs write: a sub program per span, a custom macro call, or the auto-tune macro call</summary>
    public enum OutFormatType
    {
        /// <summary>One sub program per span, called from the changed block (the only format without custom macros)</summary>
        PointPrg = 0,
        Normal = PointPrg,
        SubProgram = PointPrg,
        FIN_FILE = PointPrg,
        /// <summary>The changed block calls the chip fragmentation macro (G65)</summary>
        CustomMacro = 1,
        Custom = CustomMacro,
        /// <summary>The changed block calls the auto-tune macro</summary>
        AutoTuneCustomMacro = 2,
        ProgGroup = AutoTuneCustomMacro,
    }

    public static class OutFormatTypeMixIn
    {
        /// <summary>The format's name (sub program, custom macro, auto-tune macro)</summary>
        public static string Name(this OutFormatType type) => Program.ResStr.Get(nameof(OutFormatType), (int)type + 1);
    }

    /// <summary>The macro program template written with a custom macro output</summary>
    public enum MacroTemplateType
    {
        Fanuc3Axis = 0,
        Fanuc = Fanuc3Axis,
        Mitsubishi3Axis = 1,
    }

    /// <summary>The axes a chip fragmentation block moves</summary>
    public enum ChipFragAxisType
    {
        X, Y, Z, XY, XZ, YZ, XYZ,
    }

    public static class ChipFragAxisTypeMixIn
    {
        /// <summary>The combination of the moved axes (X, Y, Z; others are ignored)</summary>
        public static ChipFragAxisType FromMcAxisTypes(IEnumerable<McAxisType> axes)
        {
            var set = new HashSet<McAxisType>(axes);
            var name = (set.Contains(McAxisType.X) ? "X" : "") + (set.Contains(McAxisType.Y) ? "Y" : "") + (set.Contains(McAxisType.Z) ? "Z" : "");
            return name == "" ? ChipFragAxisType.X : (ChipFragAxisType)System.Enum.Parse(typeof(ChipFragAxisType), name);
        }

        /// <summary>The title of a graph axis showing the position along the axes</summary>
        public static string GraphAxisLabel(ChipFragAxisType type) => type + " [mm]";
    }
}
