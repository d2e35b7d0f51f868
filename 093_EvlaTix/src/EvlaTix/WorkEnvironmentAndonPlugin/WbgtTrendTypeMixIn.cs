/*
 * Provides names, units, scale groups and conversions for WBGT trend types. Names come from the
 * plugin's resource strings under "SensorDataResult" through an EnumInfo. Units reuse the
 * temperature and humidity units of the cut-result trend types, and GetAll's order also fixes each
 * type's default graph colour.
 */
using System.Collections.Generic;
using Ralvero.Common.Data;
using EvlaTix.KMLib.Enums;

using cf = Ralvero.Common.Data;
using kmlib = EvlaTix.KMLib;

namespace EvlaTix.WorkEnvironmentAndonPlugin
{
    internal static class WbgtTrendTypeMixIn
    {
        public static List<WbgtTrendType> GetAll()
        {
            return Info.GetAll();
        }

        public static string Name(this WbgtTrendType type)
        {
            return Info[type].GetName();
        }

        public static string Unit(this WbgtTrendType type)
        {
            switch (type)
            {
                // WBGT is expressed in the temperature unit, which is why it shares a scale group
                // with temperature.
                case WbgtTrendType.Wbgt: return KMLib.Enums.CutResultTrendType.Temperature.Unit();
                case WbgtTrendType.Temperature: return KMLib.Enums.CutResultTrendType.Temperature.Unit();
                case WbgtTrendType.Humidity: return KMLib.Enums.CutResultTrendType.Humidity.Unit();
            }
            return "";
        }

        public static string NameAndUnit(this WbgtTrendType type)
        {
            // Types without a unit get only the name, with no empty bracket.
            return type.Name() + (type.Unit().IsNullOrEmpty() ? "" : type.Unit().AddBracket("["));
        }

        private static cf.EnumInfo<WbgtTrendType> Info { get; } = new cf.EnumInfo<WbgtTrendType>(ViewerPlugin.ResStr, "SensorDataResult");

        public static WbgtTrendType ToWbgtTrendType(this KMLib.Enums.CutResultTrendType type)
        {
            if (type.IsTemperatureN()) return WbgtTrendType.Temperature;
            if (type.IsHumidityN()) return WbgtTrendType.Humidity;
            // Any source type that is neither temperature nor humidity throws, so callers must
            // filter first, as SensorDataResult.InitItems does.
            throw new System.Exception(nameof(type));
        }

        /// <summary>
        /// WBGT and temperature return the same group so they can share one axis scale, and
        /// humidity stands alone. Any other type gets a one-item list of itself. New lists are
        /// built on every call.
        /// </summary>
        public static IList<WbgtTrendType> GetSameScaleTypes(this WbgtTrendType type)
        {
            var sameTypess = new List<IList<WbgtTrendType>>();
            sameTypess.Add(new List<WbgtTrendType>(2) { WbgtTrendType.Wbgt, WbgtTrendType.Temperature });
            sameTypess.Add(new List<WbgtTrendType>(1) { WbgtTrendType.Humidity });

            foreach (var sameTypes in sameTypess)
            {
                if (sameTypes.Contains(type)) return sameTypes;
            }
            return cf.List.New(type);
        }
    }
}
