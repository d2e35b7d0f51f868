/*
 * Targets of an indicator, three values each under several names; every alias repeats the Name
 * entry of its target, so 0, 1 and 2 each have a single Name.
 */
using Ralvero.Common.Data;

namespace GalleVio.McIndicators
{
    public enum IndicatorTargetType
    {
        [KeyValue("Name", 1)]
        ProcessData = 0,

        [KeyValue("Name", 2)]
        SensorData = 1,

        [KeyValue("Name", 3)]
        ProcessDataAll = 2,

        // The names the indicator editor's screens use for the three.
        [KeyValue("Name", 1)]
        Process = ProcessData,
        [KeyValue("Name", 1)]
        PROCESS = ProcessData,
        [KeyValue("Name", 2)]
        Sensor = SensorData,
        [KeyValue("Name", 2)]
        SENSOR = SensorData,
        [KeyValue("Name", 3)]
        ProcessAll = ProcessDataAll,
        [KeyValue("Name", 3)]
        AllCut = ProcessDataAll,
        /// <summary>
        /// SINDRILLING, like AllCut and ProcessAll, is ProcessDataAll (2).
        /// </summary>
        [KeyValue("Name", 3)]
        SINDRILLING = ProcessDataAll,
    }
}
