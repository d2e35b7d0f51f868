/*
 * Holds the settings for one simulated PLC debug value: how its value is produced (manual, synced
 * or a generated waveform) and the waveform parameters. Each bound property is registered with a
 * default in the IniFlow, and IniFlow is what reads and writes them to an ini. Validate brings the
 * numeric settings into their ranges. The View region tells an editor which fields apply to the
 * current Mode.
 */
using System;
using Ralvero.Common.Data;

namespace Ralvero.Common.Device
{
    class PlcDebugValueConfig : ConfigBase
    {
        /// <summary>
        /// Built from this instance in the constructor and used for both reading and writing the
        /// ini, so every bound property must be added there to persist.
        /// </summary>
        IniFlow<PlcDebugValueConfig> Flow { get; }

        #region バインド
        /// <summary>モード</summary>
        public PlcDebugValueMode Mode { get; set; }
        /// <summary>同期キー</summary>
        public string SyncKey { get; set; } = "";
        /// <summary>遅延[ms]</summary>
        public double Delay { get; set; }
        /// <summary>ノイズ振幅</summary>
        public double NoiseValue { get; set; }
        /// <summary>1周期[ms]</summary>
        public double CycleMsec { get; set; }
        /// <summary>デフォルト値</summary>
        public double BaseValue { get; set; }
        /// <summary>振幅</summary>
        public double AmpValue { get; set; }
        /// <summary>比率</summary>
        public double Ratio { get; set; }
        /// <summary>CSVファイル</summary>
        public string FilePath { get; set; } = "";
        /// <summary>対象列</summary>
        public int ColIndex { get; set; }
        /// <summary>パターン内容</summary>
        public string PatternText { get; set; } = "";
        #endregion

        public PlcDebugValueConfig()
        {
            // Each Add pairs a property with the default it takes. Mode starts as Manual, so a new
            // config generates nothing until the mode is changed.
            Flow = new IniFlow<PlcDebugValueConfig>(this);
            Flow.Add(x => x.Mode, PlcDebugValueMode.Manual);
            Flow.Add(x => x.SyncKey, "");
            Flow.Add(x => x.Delay, 0d);
            Flow.Add(x => x.NoiseValue, 0d);
            Flow.Add(x => x.CycleMsec, 1000d);
            Flow.Add(x => x.BaseValue, 0d);
            Flow.Add(x => x.AmpValue, 1000d);
            Flow.Add(x => x.Ratio, 0.5d);
            Flow.Add(x => x.FilePath, "");
            Flow.Add(x => x.ColIndex, 1);
            Flow.Add(x => x.PatternText, "1,2,3,4");
        }

        protected override string DefaultFilePath => "";

        protected override bool ReadInner(IniBase ini)
        {
            return Flow.Read(ini);
        }

        protected override bool WriteInner(IniBase ini, bool all)
        {
            return Flow.Write(ini, all);
        }

        /// <summary>
        /// Only the numeric settings pass through their ranges. Mode, SyncKey, FilePath and
        /// PatternText are left as they are. NoiseValue, BaseValue and AmpValue share ValueRange.
        /// </summary>
        public override void Validate()
        {
            Delay = DelayRange.ValidateValue(Delay);
            NoiseValue = ValueRange.ValidateValue(NoiseValue);
            CycleMsec = CycleMsecRange.ValidateValue(CycleMsec);
            BaseValue = ValueRange.ValidateValue(BaseValue);
            AmpValue = ValueRange.ValidateValue(AmpValue);
            Ratio = RatioRange.ValidateValue(Ratio);
            // ColIndexRange starts at 0 while the registered default is 1.
            ColIndex = ColIndexRange.ValidateValue(ColIndex);
        }

        #region View{{{
        /// <summary>
        /// Delay and SyncKey apply only in Sync mode.
        /// </summary>
        public bool SyncKeyEditable => Mode == PlcDebugValueMode.Sync;
        public Range<double> DelayRange => Range.New(0, 10000, 0.001);
        public bool DelayEditable => Mode == PlcDebugValueMode.Sync;
        public Range<double> ValueRange => Range.New(-100000, 100000, 0.0001);
        /// <summary>
        /// The lower bound is above zero, so validation is not meant to leave a zero-length cycle.
        /// </summary>
        public Range<double> CycleMsecRange => Range.New(0.001, 100000, 0.001);
        public Range<double> RatioRange => Range.New(0, 1, 0.0001);
        public Range<int> ColIndexRange => Range.New(0, 100, 1);

        public bool NoiseValueEditable => Mode.IsWave();
        /// <summary>
        /// Dc is a wave mode, but its cycle length is not editable, while noise and base value
        /// still are.
        /// </summary>
        public bool CycleMsecEditable => Mode.IsWave() && Mode != PlcDebugValueMode.Dc;
        public bool BaseValueEditable => Mode.IsWave();
        /// <summary>
        /// Amplitude applies only to square, sine and triangle. Ratio applies to square alone.
        /// </summary>
        public bool AmpValueEditable => Mode.EqualsAny(PlcDebugValueMode.Square, PlcDebugValueMode.Sine, PlcDebugValueMode.Triangle);
        public bool RatioEditable => Mode.EqualsAny(PlcDebugValueMode.Square);
        public bool FilePathEditable => Mode.EqualsAny(PlcDebugValueMode.Csv);
        public bool ColIndexEditable => Mode.EqualsAny(PlcDebugValueMode.Csv);
        public bool PatternTextEditable => Mode.EqualsAny(PlcDebugValueMode.Pattern);
        #endregion

    }
}
