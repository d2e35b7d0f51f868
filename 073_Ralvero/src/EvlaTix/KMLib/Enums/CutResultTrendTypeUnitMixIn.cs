using System.Linq;

namespace EvlaTix.KMLib.Enums
{
    /// <summary>The units of the trends shown with one (the sensors' and power monitors' values)</summary>
    public static class CutResultTrendTypeUnitMixIn
    {
        /// <summary>The trend's unit, "" where it has none to show</summary>
        public static string Unit(this CutResultTrendType type)
        {
            var name = type.ToString();
            if (name.StartsWith("Temperature")) return "℃";
            if (name.StartsWith("Humidity")) return "%";
            if (name.StartsWith("Power") && char.IsDigit(name[name.Length - 1])) return "kW";
            return "";
        }

        /// <summary>A numbered temperature sensor's trend (Temperature1, Temperature2, …)</summary>
        public static bool IsTemperatureN(this CutResultTrendType type) => IsNumbered(type, "Temperature");

        /// <summary>A numbered humidity sensor's trend (Humidity1, Humidity2, …)</summary>
        public static bool IsHumidityN(this CutResultTrendType type) => IsNumbered(type, "Humidity");

        static bool IsNumbered(CutResultTrendType type, string kind)
        {
            var name = type.ToString();
            return name.Length > kind.Length && name.StartsWith(kind) && name.Substring(kind.Length).All(char.IsDigit);
        }
    }
}
