using System.Collections.Generic;
using Ralvero.Common.Data;

namespace GalleVio.MachineInfos
{
    /// <summary>
    /// The crane enums' names: their Name attribute is a number of GalleVio's "CraneTypes" strings (None: blank)
    /// </summary>
    static class CraneTypeNames
    {
        internal static string Of(System.Enum value) =>
            KeyValueAttribute.GetDictionary(value).ValueOrDefault("Name") is int no ? PipeApp.ResStr.Get("CraneTypes", no) : "";
    }

    public static class CraneHoistModelTypeMixIn
    {
        public static List<CraneHoistModelType> GetAll() => EnumMixIn.GetAll<CraneHoistModelType>();

        public static string Name(this CraneHoistModelType type) => CraneTypeNames.Of(type);
    }

    public static class CraneHoistTypeMixIn
    {
        public static List<CraneHoistType> GetAll() => EnumMixIn.GetAll<CraneHoistType>();

        public static string Name(this CraneHoistType type) => CraneTypeNames.Of(type);
    }

    public static class CranePendantTypeMixIn
    {
        public static List<CranePendantType> GetAll() => EnumMixIn.GetAll<CranePendantType>();

        public static string Name(this CranePendantType type) => CraneTypeNames.Of(type);
    }
}
