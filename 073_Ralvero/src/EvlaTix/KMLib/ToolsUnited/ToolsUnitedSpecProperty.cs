using System;
using System.Collections.Generic;
using System.Globalization;
using System.Linq;
using EvlaTix.KMLib.ToolRelated;
using GalleVio;
using Ralvero.Common.Data;
using ToolBase = EvlaTix.KMLib.ToolRelated.ToolBase;

namespace EvlaTix.KMLib.ToolsUnited
{
    /// <summary>The tool catalog's spec values that a tool takes, each under its GTC (ISO 13399) property symbol</summary>
    public enum ToolSpecValueType
    {
        EdgeCount,
        CutterCount,
        CutterBodyDimension,
        ModelNo,
        Manufacturer,
    }

    public static class ToolSpecValueTypeMixIn
    {
        /// <summary>The catalog's field name of the value</summary>
        public static string Tag(this ToolSpecValueType type)
        {
            switch (type)
            {
                case ToolSpecValueType.EdgeCount: return "CEDC";
                case ToolSpecValueType.CutterCount: return "ZEFP";
                case ToolSpecValueType.CutterBodyDimension: return "DC";
                case ToolSpecValueType.ModelNo: return "ORDERCODE";
                default: return "MANUFACTURER";
            }
        }
    }

    /// <summary>One value of a catalog tool's spec: its field (Tag) and its value as the catalog gives it</summary>
    public class ToolsUnitedSpecProperty
    {
        public string Tag { get; set; } = "";
        public string Value { get; set; } = "";
    }

    public static class ToolsUnitedSpecPropertyMixIn
    {
        static string Find(List<ToolsUnitedSpecProperty> properties, ToolSpecValueType type)
            => properties.FirstOrDefault(x => string.Equals(x.Tag, type.Tag(), StringComparison.OrdinalIgnoreCase))?.Value?.Trim() ?? "";

        /// <summary>The number of that field; defaultValue when the spec lacks it or it is no number</summary>
        public static T GetValue<T>(this List<ToolsUnitedSpecProperty> properties, ToolSpecValueType type, T defaultValue)
        {
            if (double.TryParse(Find(properties, type), NumberStyles.Float, CultureInfo.InvariantCulture, out var value).Not()) return defaultValue;
            return (T)Convert.ChangeType(value, typeof(T), CultureInfo.InvariantCulture);
        }

        /// <summary>The ordering code as the machine takes it; defaultValue when the spec has none</summary>
        public static string GetModelNoValue(this List<ToolsUnitedSpecProperty> properties, string defaultValue)
        {
            var value = ToolBase.StrToMcValidStr(Find(properties, ToolSpecValueType.ModelNo));
            return value == "" ? defaultValue : value;
        }

        /// <summary>The number of the maker the spec names (either language), else of the makers' «other» entry, else none</summary>
        public static int GetToolManufactureValue(this List<ToolsUnitedSpecProperty> properties, List<ToolManufacture> makers)
        {
            var name = Find(properties, ToolSpecValueType.Manufacturer);
            var maker = makers.FirstOrDefault(x => name != "" && (string.Equals(x.EnglishStr, name, StringComparison.OrdinalIgnoreCase) || x.JapaneseStr == name))
                ?? makers.FirstOrDefault(x => x.IsOther);
            return maker?.Id ?? ToolBase.DbItemDefault;
        }
    }
}
