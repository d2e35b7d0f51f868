using Ralvero.Common.Data;

namespace GalleVio.McIndicators
{
    /// <summary>
    /// ProcessDataAll is declared last, at 2, after SensorData.
    /// </summary>
    public enum IndicatorTargetType
    {
        [KeyValue("Name", 1)]
        ProcessData = 0,

        [KeyValue("Name", 2)]
        SensorData = 1,

        [KeyValue("Name", 3)]
        ProcessDataAll = 2,
    }
}
