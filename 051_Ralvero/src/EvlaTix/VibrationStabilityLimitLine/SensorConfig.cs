/*
 * Keeps the acceleration sensor and hammer sensitivities and the VtIsDebug switch, and stores them
 * in an ini section through an IniFlow built fresh on each read or write.
 */
using System.Linq.Expressions;
using Ralvero.Common.Data;
using JetBrains.Annotations;

namespace EvlaTix.VibrationStabilityLimitLine
{
    internal class SensorConfig : ConfigBase
    {
        private IniFlow<SensorConfig> Flow
        {
            get
            {
                var flow = new IniFlow<SensorConfig>(this);

                // The second arguments repeat the property initializers 0.997, 2.125 and false;
                // SensitivityRange is not registered, so it is never stored.
                flow.Add(x => AccSensitivity, 0.997);
                flow.Add(x => HammerSensitivity, 2.125);
                // VtLoggerSeq copies VtIsDebug into VtOpenConfig.IsDebug when it opens the device.
                flow.Add(x => VtIsDebug, false);

                return flow;
            }
        }

        /// <summary>
        /// 加速度センサー感度
        /// </summary>
        [NotNull]
        public double AccSensitivity { get; set; } = 0.997;

        /// <summary>
        /// ハンマー感度
        /// </summary>
        [NotNull]
        public double HammerSensitivity { get; set; } = 2.125;

        /// <summary>
        /// センサー感度の範囲
        /// </summary>
        [NotNull]
        public Range<double> SensitivityRange { get; } = new Range<double>(0.001, 100.0, 0.001);

        /// <summary>
        /// VtIsDebug 使うかどうか
        /// </summary>
        public bool VtIsDebug { get; set; }

        protected override bool ReadInner(IniBase ini) => Flow.Read(ini);

        protected override bool WriteInner(IniBase ini, bool all) => Flow.Write(ini, all);
    }
}
