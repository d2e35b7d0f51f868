/*
 * Lists every SysmacCpuType value and gives each one's display name, both through one static
 * EnumInfo created when the class is first used.
 */
using System.Collections.Generic;
using Ralvero.Common.Data;

namespace Ralvero.Common.Device
{
    public static class SysmacCpuTypeMixIn
    {
        static EnumInfo<SysmacCpuType> Info { get; } = new EnumInfo<SysmacCpuType>();

        public static List<SysmacCpuType> GetAll()
        {
            return Info.GetAll();
        }
        public static string Name(this SysmacCpuType type)
        {
            return Info[type].GetName();
        }
    }
}
