/*
 * Maps each PauseAggregateType value to its display texts: a name and a Step 2C column header.
 * Both switches read from the "PauseAggregateType" section of the plugin's string resources
 * through ResStr. Only PauseReason and ToolNum are handled, and any other value throws
 * ArgumentOutOfRangeException. GetAll lists every enum value.
 */
using System;
using System.Collections.Generic;
using Ralvero.Common.Data;

namespace EvlaTix.KaizenApp {
  public static class PauseAggregateTypeMixin {
    public static List<PauseAggregateType> GetAll() {
      return EnumMixIn.GetAll<PauseAggregateType>();
    }

    public static string Name(this PauseAggregateType type) {
      switch(type) {
        case PauseAggregateType.PauseReason:
          return ResStr(1);
        case PauseAggregateType.ToolNum:
          return ResStr(2);
        default:
          throw new ArgumentOutOfRangeException("type", type, null);
      }
    }

    public static string Step2CHeader(this PauseAggregateType type) {
      switch(type) {
        case PauseAggregateType.PauseReason:
          return ResStr(3);
        case PauseAggregateType.ToolNum:
          return ResStr(4);
        default:
          throw new ArgumentOutOfRangeException("type", type, null);
      }
    }

    /// <summary>
    /// The number picks the entry: 1 and 2 are the names, and 3 and 4 are the headers for
    /// PauseReason and ToolNum.
    /// </summary>
    static string ResStr(int no) {
      return ViewerPlugin.ResStr.Get("PauseAggregateType", no);
    }
  }
}
