using Ralvero.Common.Data;

namespace EvlaTix.WorkEnvironmentAndonPlugin
{
    /// <summary>
    /// The series of the sensor graph: the WBGT worked out from the two readings, and the readings themselves.
    /// Names from the "SensorDataResult" section of the string table; the values number the graph's INI sections.
    /// </summary>
    internal enum WbgtTrendType
    {
        [KeyValue("Name", "WBGT")]
        Wbgt = 0,
        [KeyValue("Name", 1)]
        Temperature = 1,
        [KeyValue("Name", 2)]
        Humidity = 2,
    }
}
