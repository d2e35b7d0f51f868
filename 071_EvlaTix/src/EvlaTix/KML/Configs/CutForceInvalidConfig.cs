/*
 * Holds an on/off switch, a main axis revolution difference and a millisecond window from MinMsec
 * to MaxMsec, read from and written to INI keys of the same names. Validate turns Use off unless
 * the owning Config's MajorType is C1, then passes the other three values through their ranges.
 * Span gives the length of the window.
 */
namespace EvlaTix.KML.Configs
{
    using Ralvero.Common.Data;
    using System;
    using System.ComponentModel;

    [TypeConverter(typeof(System.ComponentModel.ExpandableObjectConverter))]
    public class CutForceInvalidConfig : ConfigBase
    {
        public Boolean Use { get; set; }

        public Int32 MainAxisRevDiff { get; set; }

        public Int32 MinMsec { get; set; }

        public Int32 MaxMsec { get; set; }

        private EvlaTix.KML.Config Config { get; }

        public CutForceInvalidConfig(EvlaTix.KML.Config config)
        {
            this.Config = config;
        }

        protected override String DefaultFilePath
        {
            get { return ""; }
        }

        public Range<Int32> MainAxisRevDiffRange
        {
            get { return Ralvero.Common.Data.Range.New(1, 10000, 1); }
        }

        public Range<Int32> MinMsecRange
        {
            // MinMsec may only be zero or negative and MaxMsec zero or positive, so after Validate
            // the window includes time zero.
            get { return Ralvero.Common.Data.Range.New(-10000, 0, 1); }
        }

        public Range<Int32> MaxMsecRange
        {
            get { return Ralvero.Common.Data.Range.New(0, 10000, 1); }
        }

        /// <summary>
        /// With the defaults -500 and 1000 the span is 1500 ms; with both values inside their
        /// ranges it lies between 0 and 20000 ms.
        /// </summary>
        public TimeSpan Span
        {
            get { return TimeSpan.FromMilliseconds(this.MaxMsec - this.MinMsec); }
        }

        protected override Boolean ReadInner(IniBase ini)
        {
            this.Use = ini.GetValue("Use", false);
            this.MainAxisRevDiff = ini.GetValue("MainAxisRevDiff", 10);
            this.MinMsec = ini.GetValue("MinMsec", -500);
            this.MaxMsec = ini.GetValue("MaxMsec", +1000);

            return true;
        }

        protected override Boolean WriteInner(IniBase ini, Boolean all)
        {
            ini.SetValue("Use", this.Use);
            ini.SetValue("MainAxisRevDiff", this.MainAxisRevDiff);
            ini.SetValue("MinMsec", this.MinMsec);
            ini.SetValue("MaxMsec", this.MaxMsec);

            return true;
        }

        public override void Validate()
        {
            // A null Config makes the comparison false, so Use is also forced off when no config
            // was passed.
            if (!(this.Config?.MajorType == GalleVio.MachineMajorType.C1))
            {
                this.Use = false;
            }

            this.MainAxisRevDiff = this.MainAxisRevDiffRange.ValidateValue(this.MainAxisRevDiff);
            this.MinMsec = this.MinMsecRange.ValidateValue(this.MinMsec);
            this.MaxMsec = this.MaxMsecRange.ValidateValue(this.MaxMsec);
        }
    }
}
