/*
 * Holds one debug segment value with its key, name and settings, and records when the value last
 * changed. In the wave modes it carries a running waveform generator built from the config. The
 * item does not feed generator output into Value itself. RefreshGenerator has to be called again
 * after the config changes, since the generator copies the settings when it is built.
 */
using Ralvero.Common.Data;
using System;
using System.Windows.Forms;

namespace Ralvero.Common.Device
{
    /// <summary>セグメント値を1つ</summary>
    class PlcDebugValueItem
    {
        public string Key { get; }
        public string Name { get; set; } = "";
        /// <summary>
        /// Setting this directly skips the ValueChangedDate update that the Value setter does.
        /// </summary>
        public short _Value { get; set; }
        public bool IsBit { get; set; }
        public DateTime ValueChangedDate { get; private set; }
        public PlcDebugValueConfig Config { get; }

        public PlcDebugValueItem(string key, PlcDebugValueConfig config)
        {
            Key = key;
            // A null config gets a fresh default one, which is Manual, so no generator is built.
            Config = config ?? new PlcDebugValueConfig();
            RefreshGenerator();
        }

        public short Value
        {
            get
            {
                return _Value;
            }
            set
            {
                // Writing the same value leaves ValueChangedDate unchanged.
                if (_Value == value) return;
                _Value = value;
                ValueChangedDate = DateTime.Now;
            }
        }

        public bool CanInputDec => Config.Mode == PlcDebugValueMode.Manual;
        /// <summary>
        /// Bit items accept only decimal input, and only in Manual mode.
        /// </summary>
        public bool CanInputHex => Config.Mode == PlcDebugValueMode.Manual && IsBit.Not();
        public bool CanInputStr => Config.Mode == PlcDebugValueMode.Manual && IsBit.Not();

        public WaveGenerator Generator { get; private set; }

        public void RefreshGenerator()
        {
            // Any mode without a case here, Manual and Sync among them, gets a null generator.
            var generator = Config.Mode.Switch()
                .Case<WaveGenerator>(PlcDebugValueMode.Square, () => new SquareWaveGenerator { AmpValue = Config.AmpValue, Ratio = Config.Ratio })
                .Case(PlcDebugValueMode.Sine, () => new SineWaveGenerator { AmpValue = Config.AmpValue })
                .Case(PlcDebugValueMode.Csv, () => new CsvWaveGenerator(Config.FilePath, Config.ColIndex))
                .Case(PlcDebugValueMode.Triangle, () => new TriangleWaveGenerator { AmpValue = Config.AmpValue })
                .Case(PlcDebugValueMode.Pattern, () => new ValuePatternWaveGenerator(Config.PatternText))
                .Case(PlcDebugValueMode.Dc, () => new DcWaveGenerator())
                .Default(() => null)
                ;
            if (generator != null)
            {
                // These settings are shared by every generator type, so they are applied after the
                // mode-specific construction. The output is bounded to the short range that Value
                // holds.
                generator.OffValue = 0;
                generator.BaseValue = Config.BaseValue;
                generator.NoiseValue = Config.NoiseValue;
                generator.MinValue = short.MinValue;
                generator.MaxValue = short.MaxValue;
                generator.CycleCount = double.NaN;  //無限にする
                generator.CycleMsec = Config.CycleMsec;
                generator.CycleEndValueMode = CycleEndValueMode.OffValue;
            }
            // The generator is started before it is published, and a null generator is skipped.
            generator?.Start();
            Generator = generator;
        }

    }

}
