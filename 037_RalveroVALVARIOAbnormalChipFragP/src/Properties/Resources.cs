using System.Drawing;
using System.Linq;
using KmvlMacros = EvlaTix.KMVL.Properties.Resources;

namespace EvlaTix.AbnormalChipFragPrgPlugin.Properties
{
    /// <summary>
    /// The menu icon (a blank placeholder: the picture is not in the tree) and the macro templates: KMVL's chip
    /// fragmentation macros that also start the logger's high-speed measuring (#*** = 1 during the oscillating cut,
    /// 0 after it) and, after the cut, stop with an alarm when the logger's abnormal detection set the AI alarm
    /// variable (#@@@). ChipFragmentSeq puts the logger's variable numbers in place of #*** and #@@@.
    /// </summary>
    internal static class Resources
    {
        static string Watched(string macro)
        {
            var lines = macro.Split(new[] { "\r\n" }, System.StringSplitOptions.None).ToList();
            lines.Insert(lines.FindIndex(x => x.StartsWith("#37=0")), "#***=1");
            lines.InsertRange(lines.IndexOf("N99M99"), new[] { "#***=0", "IF[#@@@NE0]THEN#3000=1(ABNORMAL CHIP FRAG)" });
            return string.Join("\r\n", lines);
        }

        internal static Bitmap AbnormalChipFragMenu => new Bitmap(1, 1);

        internal static string M_PerMin_Rpm_3Axis => Watched(KmvlMacros.M_PerMin_Rpm_3Axis);
        internal static string M_PerRev_Rpm_3Axis_Fanuc => Watched(KmvlMacros.M_PerRev_Rpm_3Axis_Fanuc);
        internal static string M_PerRev_MPerMin_3Axis_Fanuc => Watched(KmvlMacros.M_PerRev_MPerMin_3Axis_Fanuc);
        internal static string M_FixedCycle => Watched(KmvlMacros.M_FixedCycle);
    }
}
