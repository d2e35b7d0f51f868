/*
 * Holds the plugin's settings: a McIds list and a nested AppValues section. Both are registered on
 * an IniFlow in the constructor, and reading and writing go through that flow.
 */
using System.ComponentModel;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using System.Collections.Generic;

namespace EvlaTix.SensingToolPlugin
{
    [TypeConverter(typeof(CommentPropertyConverter))]
    class Config : Ralvero.Common.Data.ConfigBase
    {
        public List<string> McIds { get; set; } = new List<string>();

        public AppValuesConfig AppValues { get; } = new AppValuesConfig();

        private readonly IniFlow<Config> Flow;
        public Config()
        {
            Flow = new IniFlow<Config>(this);
            Flow.Add(x => x.McIds, new List<string>());
            // AppValues is handled as a child section named "AppValues" rather than as a single
            // entry.
            Flow.AddChildConfig(AppValues, "AppValues");

            Clear();
        }

        protected override bool ReadInner(IniBase ini)
        {
            return Flow.Read(ini);
        }


        public override void Validate()
        {
            // Only AppValues is validated; McIds is not checked.
            AppValues.Validate();
        }

        protected override bool WriteInner(IniBase ini, bool all)
        {
            return Flow.Write(ini, all);
        }
    }
}
