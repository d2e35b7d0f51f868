/*
 * Extension helpers over PlcDebugValueMode backed by one shared EnumInfo, giving the list of
 * modes, their display names and the per-mode IsWave flag.
 */
using Ralvero.Common.Data;
using System.Collections.Generic;

namespace Ralvero.Common.Device
{
    static class PlcDebugValueModeMixIn
    {
        static EnumInfo<PlcDebugValueMode> Info { get; } = new EnumInfo<PlcDebugValueMode>();
        public static IList<PlcDebugValueMode> GetAll()
        {
            return Info.GetAll();
        }
        public static string Name(this PlcDebugValueMode item)
        {
            return Info[item].Name;
        }
        public static bool IsWave(this PlcDebugValueMode item)
        {
            // Reads the per-mode value stored under the key "IsWave".
            return Info[item].GetValue<bool>(nameof(IsWave));
        }
    }

}
