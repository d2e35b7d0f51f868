using System.Drawing;
using System.Linq;
using KmvlMacros = EvlaTix.KMVL.Properties.Resources;

namespace EvlaTix.ChipFragParamAutoTunePlugin.Properties
{
    /// <summary>
    /// The tune's custom-macro templates, one per feed unit and spindle command (auto-tune runs on Fanuc
    /// only). Each is the chip fragmentation macro of KMVL under the number $MACRO_NO$, its amplitude
    /// multiplier (K, #6) starting from $INI_AMP$ when the call gives none, its cut repeated until the
    /// server sets #$TUNING_END$; after each pass it sets #$WAIT_END$ and waits until the server clears it.
    /// </summary>
    internal static class Resources
    {
        static string Tune(string macro)
        {
            var lines = macro.Split(new[] { "\r\n" }, System.StringSplitOptions.None).ToList();
            lines[lines.IndexOf("O0000")] = "O$MACRO_NO$";
            lines.InsertRange(3, new[] { "#$TUNING_END$=0", "IF[#6EQ#0]THEN#6=$INI_AMP$", "WHILE[#$TUNING_END$EQ0]DO2" });
            lines.InsertRange(lines.IndexOf("N99M99"), new[] { "#$WAIT_END$=1", "WHILE[#$WAIT_END$NE0]DO3", "END3", "G00X#30Y#31Z#32", "END2" });
            return string.Join("\r\n", lines);
        }

        internal static string M_PerMin_Rpm => Tune(KmvlMacros.M_PerMin_Rpm_3Axis);
        internal static string M_PerRev_Rpm => Tune(KmvlMacros.M_PerRev_Rpm_3Axis_Fanuc);
        internal static string M_PerRev_MPerMin => Tune(KmvlMacros.M_PerRev_MPerMin_3Axis_Fanuc);

        /// <summary>The pictures of the result and servo-viewer steps: blank placeholders</summary>
        internal static Bitmap AutoTuneImage => new Bitmap(1, 1);
        internal static Bitmap ServoViewerActivateImage => new Bitmap(1, 1);
    }
}
