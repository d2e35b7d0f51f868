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
    }
}
