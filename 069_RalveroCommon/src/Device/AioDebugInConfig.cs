/*
 * Holds the settings of one simulated analog input channel: the waveform mode and its parameters.
 * Each property is read from and written to an INI section under a key of the same name. Validate
 * passes the numeric settings through the ranges declared near the bottom. The Editable flags
 * report which fields the current mode actually uses, matching the fields AioDebugInItem copies
 * into each generator type.
 */
using System;
using Ralvero.Common.Data;

namespace Ralvero.Common.Device
{
    internal class AioDebugInConfig : ConfigBase
    {
        public AioDebugInMode Mode { get; set; }
        public double OffValue { get; set; }
        public double NoiseValue { get; set; }
        public double MinValue { get; set; }
        public double MaxValue { get; set; }
        public double CycleCount { get; set; }
        public double CycleMsec { get; set; }
        public Ralvero.Common.Data.CycleEndValueMode CycleEndValueMode { get; set; }
        public double BaseValue { get; set; }
        public double AmpValue { get; set; }
        public double Ratio { get; set; }
        public string FilePath { get; set; }
        public int ColIndex { get; set; }

        protected override string DefaultFilePath => "";

        /// <summary>
        /// Missing keys fall back to the defaults given here; for example, an empty section yields
        /// DC mode, limits of -10 to 10, amplitude 10, ratio 0.5, 10 cycles of 1000 ms each and
        /// column 1. Always reports success.
        /// </summary>
        protected override bool ReadInner(IniBase ini)
        {
            Mode = ini.GetValue("Mode", AioDebugInMode.Dc);
            OffValue = ini.GetValue("OffValue", 0.0);
            NoiseValue = ini.GetValue("NoiseValue", 0.0);
            MinValue = ini.GetValue("MinValue", -10.0);
            MaxValue = ini.GetValue("MaxValue", 10.0);
            CycleCount = ini.GetValue("CycleCount", 10.0);
            CycleMsec = ini.GetValue("CycleMsec", 1000.0);
            CycleEndValueMode = ini.GetValue("CycleEndValueMode", Ralvero.Common.Data.CycleEndValueMode.OffValue);
            BaseValue = ini.GetValue("BaseValue", 0.0);
            AmpValue = ini.GetValue("AmpValue", 10.0);
            Ratio = ini.GetValue("Ratio", 0.5);
            FilePath = ini.GetValue("FilePath", "");
            ColIndex = ini.GetValue("ColIndex", 1);
            return true;
        }

        /// <summary>
        /// Writes every property under the same key ReadInner uses, so a write followed by a read
        /// gives back the same values; the all flag is not used.
        /// </summary>
        protected override bool WriteInner(IniBase ini, bool all)
        {
            ini.SetValue("Mode", Mode);
            ini.SetValue("OffValue", OffValue);
            ini.SetValue("NoiseValue", NoiseValue);
            ini.SetValue("MinValue", MinValue);
            ini.SetValue("MaxValue", MaxValue);
            ini.SetValue("CycleCount", CycleCount);
            ini.SetValue("CycleMsec", CycleMsec);
            ini.SetValue("CycleEndValueMode", CycleEndValueMode);
            ini.SetValue("BaseValue", BaseValue);
            ini.SetValue("AmpValue", AmpValue);
            ini.SetValue("Ratio", Ratio);
            ini.SetValue("FilePath", FilePath);
            ini.SetValue("ColIndex", ColIndex);
            return true;
        }

        /// <summary>
        /// Each numeric setting is replaced by what its Range's ValidateValue returns; Mode,
        /// CycleEndValueMode and FilePath are left unchanged. The signal-level settings (Off,
        /// Noise, Min, Max, Base, Amp) all share ValueRange.
        /// </summary>
        public override void Validate()
        {
            OffValue = ValueRange.ValidateValue(OffValue);
            NoiseValue = ValueRange.ValidateValue(NoiseValue);
            MinValue = ValueRange.ValidateValue(MinValue);
            MaxValue = ValueRange.ValidateValue(MaxValue);
            CycleCount = CycleCountRange.ValidateValue(CycleCount, double.NaN);
            CycleMsec = CycleMsecRange.ValidateValue(CycleMsec);
            BaseValue = ValueRange.ValidateValue(BaseValue);
            AmpValue = ValueRange.ValidateValue(AmpValue);
            Ratio = RatioRange.ValidateValue(Ratio);
            ColIndex = ColIndexRange.ValidateValue(ColIndex);
        }

        /// <summary>
        /// Each Range is built anew on every access from the constants shown.
        /// </summary>
        public Range<double> ValueRange => Range.New(-10000.0, 10000.0, 0.0001);

        public Range<double> CycleCountRange => Range.New(1.0, 10000000.0, 0.01);

        public Range<double> CycleMsecRange => Range.New(0.001, 100000.0, 0.001);

        public Range<double> RatioRange => Range.New(0.0, 1.0, 0.0001);

        public Range<int> ColIndexRange => Range.New(0, 100, 1);

        /// <summary>
        /// Amplitude applies only to the periodic waveforms; DC and CSV modes do not use it.
        /// </summary>
        public bool AmpValueEditable => ObjectMixIn.EqualsAny(Mode, new[] { AioDebugInMode.Square, AioDebugInMode.Sine, AioDebugInMode.Triangle });

        /// <summary>
        /// Ratio is passed only to the square-wave generator.
        /// </summary>
        public bool RatioEditable => ObjectMixIn.EqualsAny(Mode, new[] { AioDebugInMode.Square });

        /// <summary>
        /// Only CSV mode reads from a file, so the path and column are editable only there.
        /// </summary>
        public bool FilePathEditable => ObjectMixIn.EqualsAny(Mode, new[] { AioDebugInMode.Csv });

        public bool ColIndexEditable => ObjectMixIn.EqualsAny(Mode, new[] { AioDebugInMode.Csv });
    }
}
