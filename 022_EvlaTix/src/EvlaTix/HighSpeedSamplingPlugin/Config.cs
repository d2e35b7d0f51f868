/*
 * Holds the plugin settings, a McIds list and a nested AppValues section, registered with an
 * IniFlow so that reading and writing against an ini source go through that flow. Validate checks
 * only the AppValues section.
 */
namespace EvlaTix.HighSpeedSamplingPlugin
{
    using System.Collections.Generic;
    using System.ComponentModel;

    using Ralvero.Common.Data;

    [TypeConverter(typeof(Ralvero.Common.UI.CommentPropertyConverter))]
    internal class Config : ConfigBase
    {
        private readonly IniFlow<Config> Flow;

        public Config()
        {
            Flow = new IniFlow<Config>(this);

            // McIds is registered through a property selector, with an empty list as its default.
            Flow.Add<List<string>>(x => x.McIds,
                                   new List<string>());

            Flow.AddChildConfig(AppValues, nameof(AppValues));

            // Clear runs only after every entry has been registered with Flow.
            Clear();
        }

        public List<string> McIds { get; set; } = new List<string>();

        public AppValuesConfig AppValues { get; } = new AppValuesConfig();

        protected override bool ReadInner(IniBase ini)
        {
            return Flow.Read(ini);
        }

        public override void Validate()
        {
            AppValues.Validate();
        }

        protected override bool WriteInner(IniBase ini, bool all)
        {
            return Flow.Write(ini, all);
        }
    }
}
