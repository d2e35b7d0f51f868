/*
 * Holds the plugin's top-level settings (application values, per-trend graph settings and a mark
 * size) and reads and writes them through an IniFlow built in the constructor. That flow covers
 * the two child configs and MarkSize, whose default is 100. Reading and writing both delegate to
 * it, and Validate validates the children before constraining MarkSize.
 */
using System.ComponentModel;

using cf = Ralvero.Common.Data;

namespace EvlaTix.WorkEnvironmentAndonPlugin
{
    [TypeConverter(typeof(Ralvero.Common.UI.CommentPropertyConverter))]
    internal class Config : cf.ConfigBase
    {
        public cf.AppValuesConfig AppValues { get; } = new cf.AppValuesConfig();
        public SensorDataConfig SensorData { get; } = new SensorDataConfig();
        public int MarkSize { get; set; } = 100;

        public Config()
        {
            this.Flow = new cf.IniFlow<Config>(this);
            this.Flow.AddChildConfig(this.AppValues, nameof(this.AppValues));
            this.Flow.AddChildConfig(this.SensorData, nameof(this.SensorData));
            this.Flow.Add(x => x.MarkSize, 100);

            this.Clear();
        }

        private cf.IniFlow<Config> Flow { get; }

        protected override string DefaultFilePath
        {
            get
            {
                return "";
            }
        }

        protected override bool ReadInner(cf.IniBase ini)
        {
            return this.Flow.Read(ini);
        }

        public override void Validate()
        {
            this.AppValues.Validate();
            this.SensorData.Validate();
            // WbgtSizeRange runs from 20 to 100 with a step of 20, and its ValidateValue result
            // replaces whatever MarkSize was read or set.
            this.MarkSize = this.WbgtSizeRange.ValidateValue(this.MarkSize);
        }

        protected override bool WriteInner(cf.IniBase ini, bool all)
        {
            return this.Flow.Write(ini, all);
        }

        public cf.Range<int> WbgtSizeRange => new cf.Range<int>(20, 100, 20);
    }
}
