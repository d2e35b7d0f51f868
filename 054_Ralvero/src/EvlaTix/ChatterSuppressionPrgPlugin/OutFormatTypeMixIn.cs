/*
 * Maps each output format to its display name from resource strings looked up by the enum's type
 * name; any other value throws ArgumentOutOfRangeException.
 */
using System;

namespace EvlaTix.ChatterSuppressionPrgPlugin {
  internal static class OutFormatTypeMixIn {
    /// <summary>名称を取得</summary>
    public static string GetName(this OutFormatType type) {
      switch (type) {
        case OutFormatType.PointPrg: return ResStr(1);
        case OutFormatType.CustomMacro: return ResStr(2);
        default:
          throw new ArgumentOutOfRangeException(nameof(type), type, null);
      }
    }

    private static string ResStr(int no) { return ViewerPlugin.ResStr.Get(nameof(OutFormatType), no); }
  }
}
