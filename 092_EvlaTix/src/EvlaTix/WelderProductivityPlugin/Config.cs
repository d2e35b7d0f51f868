/*
 * Keeps the plugin's settings in two child sections, AppValues and WelderProductivity, which a
 * single IniFlow reads from and writes to an ini under those section names. The constructor
 * registers both children before calling Clear, so Clear runs with the full set registered.
 */
namespace EvlaTix.WelderProductivityPlugin
{
    using Ralvero.Common;
    using Ralvero.Common.Data;
    using Ralvero.Common.UI;
    using System.ComponentModel;

    [TypeConverter(typeof(CommentPropertyConverter))]
    internal class Config : ConfigBase
    {
        IniFlow<Config> Flow { get; }

        /// <summary>
        /// Declared with new, so code holding a ConfigBase reference sees the base member, not this
        /// instance.
        /// </summary>
        public new AppValuesConfig AppValues { get; } = new AppValuesConfig();

        public WelderProductivityConfig WelderProductivity { get; } = new WelderProductivityConfig();

        public Config()
        {
            Flow = new IniFlow<Config>(this);
            Flow.AddChildConfig(AppValues, "AppValues");
            Flow.AddChildConfig(WelderProductivity, "WelderProductivity");

            Clear();
        }

        protected override string DefaultFilePath => "";

        protected override bool ReadInner(IniBase ini) => Flow.Read(ini);

        protected override bool WriteInner(IniBase ini, bool all) => Flow.Write(ini, all);

        public override void Validate()
        {
            AppValues.Validate();
        }

    }
}
