using System;
using System.Drawing;
using EvlaTix.KMLib;
using GalleVio.SqlServerModel;

namespace EvlaTix.EnOceanSensorInfoPlugin
{
    /// <summary>One row of the sensor list: a sensor and the machine it is installed on</summary>
    public class InfoResult
    {
        public InfoResult(EnOceanSensorInfo sensorInfo, MachineInfo mcInfo)
        {
            SensorInfo = sensorInfo;
            McInfo = mcInfo;
        }

        public EnOceanSensorInfo SensorInfo { get; }
        public MachineInfo McInfo { get; }

        /// <summary>How long the sensor has been silent while its machine's logger went on writing; negative when unknown</summary>
        public TimeSpan NoReactionSpan => SensorInfo.GetNoReactionSpan(McInfo);

        /// <summary>Red from a day of silence, yellow from an hour</summary>
        public Color NoReactionSpanColor => NoReactionSpan >= TimeSpan.FromDays(1) ? Color.Red : NoReactionSpan >= TimeSpan.FromHours(1) ? Color.Yellow : Color.White;
    }
}
