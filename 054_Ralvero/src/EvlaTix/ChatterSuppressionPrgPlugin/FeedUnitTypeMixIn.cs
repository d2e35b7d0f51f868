/*
 * Lists the FeedUnitType values and gives each one's display name, using a single EnumInfo
 * instance that is created once and shared by both methods.
 */
using System.Collections.Generic;
using Ralvero.Common.Data;

namespace EvlaTix.ChatterSuppressionPrgPlugin {
  public static class FeedUnitTypeMixIn {
  #region prop ------------------------------------------------------------------

    private static EnumInfo<FeedUnitType> Info { get; } = new EnumInfo<FeedUnitType>();

  #endregion prop

    public static List<FeedUnitType> GetAll() { return Info.GetAll(); }

    public static string Name(this FeedUnitType type) { return Info[type].GetName(); }
  }
}
