/*
 * Extension helpers that drop a list's first and last items, then read the first or last remaining
 * item.
 */
using System.Collections.Generic;
using System.Linq;
using Ralvero.Common.Data;

namespace EvlaTix.ChatterSuppressionPrgPlugin;

public static class ListMixin
{
  /// <summary>
  /// Lists under three items are not trimmed, and an empty list makes First throw.
  /// </summary>
  public static T CutAndFirst<T>(this List<T> baseList)
    => baseList.CutFirstAndLast().First();

  public static T CutAndLast<T>(this List<T> baseList)
    => baseList.CutFirstAndLast().Last();

  public static List<T> CutFirstAndLast<T>(this List<T> baseList)
    => baseList.Count >= 3 ? baseList.Skip(1).Take(baseList.Count - 2).ToList(): baseList.ToList();

}
