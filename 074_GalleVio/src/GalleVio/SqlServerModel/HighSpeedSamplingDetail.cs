using System;
using System.Collections.Generic;
using Ralvero.Common.Data;

namespace GalleVio.SqlServerModel
{
    /// <summary>
    /// The detail of a high-speed sampling setting (kept in its DetailsByte): the process, the programs and the
    /// axes it measures, and what the logger does with the measured values.
    /// </summary>
    public class HighSpeedSamplingDetail : ConfigBase
    {
        public string Id { get; set; } = "";
        public string McId { get; set; } = "";
        public string Name { get; set; } = "";
        public bool IsEnabled { get; set; } = true;
        /// <summary>Set by an abnormal chip-fragmentation setting, which owns this detail</summary>
        public bool IsChipFragmentConfig { get; set; }
        public bool IsEnabledMacroValueFeedback { get; set; }
        /// <summary>The measured values are judged against the axes' thresholds</summary>
        public bool IsEnabledThreshold { get; set; }
        /// <summary>How the logger smooths the measured values, over NoiseFilterDataLength samples</summary>
        public NoiseFilterType NoiseFilterType { get; set; }
        public int NoiseFilterDataLength { get; set; } = 25;
        public HighSamplingMeasDevice MeasDevice { get; set; }
        public int DataSaveSpanMsec { get; set; }
        public DateTime ProcessStartTime { get; set; }
        public string WorkPartsNo { get; set; } = "";
        public string ProcessName { get; set; } = "";
        public string MainPrgNo { get; set; } = "";
        public List<ProgramDetail> ProgramDetails { get; set; } = new List<ProgramDetail>();
        public List<AxisDetail> AxisDetails { get; set; } = new List<AxisDetail>();

        IniFlow<HighSpeedSamplingDetail> Flow
        {
            get
            {
                var f = new IniFlow<HighSpeedSamplingDetail>(this);
                f.Add(x => x.Id, "");
                f.Add(x => x.McId, "");
                f.Add(x => x.Name, "");
                f.Add(x => x.IsEnabled, true);
                f.Add(x => x.IsChipFragmentConfig, false);
                f.Add(x => x.IsEnabledMacroValueFeedback, false);
                f.Add(x => x.IsEnabledThreshold, false);
                f.Add(x => x.NoiseFilterType, NoiseFilterType.MovingAverage);
                f.Add(x => x.NoiseFilterDataLength, 25);
                f.Add(x => x.MeasDevice, HighSamplingMeasDevice.Focas);
                f.Add(x => x.DataSaveSpanMsec, 0);
                f.Add(x => x.ProcessStartTime, default(DateTime));
                f.Add(x => x.WorkPartsNo, "");
                f.Add(x => x.ProcessName, "");
                f.Add(x => x.MainPrgNo, "");
                f.AddConfigList(() => ProgramDetails, nameof(ProgramDetails));
                f.AddConfigList(() => AxisDetails, nameof(AxisDetails));
                return f;
            }
        }

        protected override bool ReadInner(IniBase ini) => Flow.Read(ini);
        protected override bool WriteInner(IniBase ini, bool all) => Flow.Write(ini, all);
    }

    /// <summary>An axis a high-speed sampling setting measures, and the data it takes of it</summary>
    public class AxisDetail : ConfigBase
    {
        public AxisType Axis { get; set; }
        public int DataType { get; set; }
        public bool IsEnabledThreshold { get; set; }
        public int MainAxisNo { get; set; }
        /// <summary>The value above which the measured value is judged abnormal</summary>
        public double Threshold { get; set; }
        /// <summary>Whether a noise-filtered copy of the axis' data is recorded beside it</summary>
        public bool NoiseFilterEnabled { get; set; }

        /// <summary>The axis' and its data's names as the learning shows them (spindle axes with their number)</summary>
        public string DisplayName(HighSamplingMeasDevice device) => Axis.IsMain() && MainAxisNo > 0 ? $"{Axis}{MainAxisNo}" : Axis.ToString();
        public string DisplayDataName(HighSamplingMeasDevice device) => $"Data{DataType}";

        /// <summary>Whether this axis is measured through the device: any axis chosen, and on the NC's own sampling
        /// (FOCAS) only its spindles and feed axes</summary>
        public bool CheckValid(HighSamplingMeasDevice device) =>
            Axis != AxisType.None && (device != HighSamplingMeasDevice.Focas || Axis.IsMain() || Axis.IsServo());

        IniFlow<AxisDetail> Flow
        {
            get
            {
                var f = new IniFlow<AxisDetail>(this);
                f.Add(x => x.Axis, AxisType.None);
                f.Add(x => x.DataType, 0);
                f.Add(x => x.IsEnabledThreshold, false);
                f.Add(x => x.MainAxisNo, 0);
                f.Add(x => x.Threshold, 0.0);
                f.Add(x => x.NoiseFilterEnabled, false);
                return f;
            }
        }

        protected override bool ReadInner(IniBase ini) => Flow.Read(ini);
        protected override bool WriteInner(IniBase ini, bool all) => Flow.Write(ini, all);
    }
}
