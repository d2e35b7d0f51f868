/*
 * Lists every DioDebugInMode value and gives each one its enum identifier as its name.
 */
using System.Collections.Generic;
using Ralvero.Common.Data;

namespace Ralvero.Common.Device
{
  internal static class DioDebugInModeMixIn
  {
    public static List<DioDebugInMode> GetAll()
    {
      return EnumMixIn.GetAll<DioDebugInMode>();
    }

    public static string Name(this DioDebugInMode item)
    {
      return item.ToString();
    }
  }
}
