using Ralvero.Common.Data;

namespace EvlaTix.WorkEnvironmentAndonPlugin
{
    /// <summary>
    /// The heat-stress level of a WBGT reading (WbgtLevelMixIn.GetLevel), from the most severe down; the legend lists
    /// them in this order. Names from the "WbgtHeatIndex" section of the string table (1 is the CSV's row label).
    /// </summary>
    internal enum WbgtLevel
    {
        [KeyValue("Name", 2)]
        Unknown,
        [KeyValue("Name", 3)]
        Danger,
        [KeyValue("Name", 4)]
        HighAlert,
        [KeyValue("Name", 5)]
        Alert,
        [KeyValue("Name", 6)]
        Caution,
    }
}
