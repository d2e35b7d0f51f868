using System.Drawing;

namespace EvlaTix.ChatterSuppressionPrgPlugin.Properties {

  /// <summary>
  /// The menu icon and pictures are blank placeholders (the pictures are not in the tree); the macro
  /// programs written with a custom macro output are the files of Properties/Macros (line 2 is replaced
  /// by the program number).
  /// </summary>
  internal static class Resources {
    internal static Bitmap ChatterSuppressionPrg => new Bitmap(1, 1);
    internal static Bitmap close => new Bitmap(1, 1);
    internal static Bitmap ParameterGraph => new Bitmap(1, 1);
    internal static Bitmap ArrowBottom14B => new Bitmap(1, 1);

    internal static string M_Rpm_Macro => Macro(nameof(M_Rpm_Macro));
    internal static string M_FixedCycle => Macro(nameof(M_FixedCycle));
    internal static string T_Rev_Macro => Macro(nameof(T_Rev_Macro));
    internal static string T_Rev_Macro_OM => Macro(nameof(T_Rev_Macro_OM));

    private static string Macro(string name) {
      using var stream = typeof(Resources).Assembly.GetManifestResourceStream(
          "EvlaTix.ChatterSuppressionPrgPlugin.Properties.Macros." + name + ".txt");
      using var reader = new System.IO.StreamReader(stream);
      return reader.ReadToEnd();
    }
  }
}
