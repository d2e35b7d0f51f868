/*
 * Lists all points-per-cycle values and turns each into its point count by stripping leading
 * characters from the enum name and parsing what is left.
 */
using System.Collections.Generic;
using Ralvero.Common.Data;

namespace EvlaTix.ChatterSuppressionPrgPlugin {
  /// <summary>
  /// １周あたりポイント数区分の拡張メソッドを定義するクラス。
  /// </summary>
  public static class PointsPerCycleTypeMixin {
  #region prop ------------------------------------------------------------------

    /// <summary>列挙名の先頭から取り除く文字。</summary>
    private static char[] Header { get; } = "Pt".ToCharArray();

  #endregion prop

  #region Public ----------------------------------------------------------------

    public static List<PointsPerCycleType> GetAll() { return EnumMixIn.GetAll<PointsPerCycleType>(); }

    public static string ToPointsStr(this PointsPerCycleType type) {
      // TrimStart removes any leading 'P' or 't' characters in any order, not the exact prefix
      // "Pt"; for example "Pt8" becomes "8".
      return type.ToString().TrimStart(Header);
    }

    /// <summary>
    /// Parses the stripped name as an integer.
    /// </summary>
    public static int ToPoints(this PointsPerCycleType type) { return ToPointsStr(type).ToInt(); }

  #endregion Public
  }
}
