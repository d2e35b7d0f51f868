using System.Collections.Generic;
using System.Linq;
using Ralvero.Common.Data;

namespace GalleVio.Enums
{
    /// <summary>The maintenance detail data kinds and the NC plug-in (by its GUID) each is taken from</summary>
    public static class DetailDataForMaintenanceTypeMixin
    {
        static List<DetailDataForMaintenanceType> All => EnumMixIn.GetAll<DetailDataForMaintenanceType>();

        /// <summary>The GUID of the NC plug-in that takes this kind of data</summary>
        public static string TargetPluginGuId(this DetailDataForMaintenanceType type) =>
            KeyValueAttribute.GetDictionary(type).ValueOrDefault("NcPluginGUID")?.ToString() ?? "";

        /// <summary>The NC plug-ins' GUIDs that some kind of data is taken from</summary>
        public static List<string> TargetPluginGuIds() => All.Select(x => x.TargetPluginGuId()).Distinct().ToList();

        /// <summary>The kinds of data a machine whose NC plug-in has this GUID offers</summary>
        public static List<DetailDataForMaintenanceType> GetList(string ncPluginGuid) =>
            All.Where(x => x.TargetPluginGuId().EqualsIgnoreCase(ncPluginGuid ?? "")).ToList();

        /// <summary>The kind as listed: its controller versions</summary>
        public static string GetItemStr(DetailDataForMaintenanceType type) => type.ToString().Replace('_', ' ');
    }

    public static class DetailDataForMaintenanceAddressTypeMixin
    {
        public static List<DetailDataForMaintenanceAddressType> GetAll() => Info.GetAll();

        public static string Name(this DetailDataForMaintenanceAddressType type) => Info[type].GetName();

        static EnumInfo<DetailDataForMaintenanceAddressType> Info { get; } =
            new EnumInfo<DetailDataForMaintenanceAddressType>(PipeApp.ResStr, nameof(DetailDataForMaintenanceAddressType));
    }
}
