/*
 * Holds the plugin's INI settings as two child sections, AppValues and Search, each registered
 * with an IniFlow that does the actual reading and writing. Config adds its children through
 * AddChildConfig under the names from ConfigAndKeys, and SearchConfig registers its single UserID
 * entry. Clear runs in both constructors only after registration is complete.
 */
using System.ComponentModel;
using Ralvero.Common.Data;
using Ralvero.Common.UI;

namespace EvlaTix.ToolMakerShareAnalyze
{
    [TypeConverter(typeof(CommentPropertyConverter))]
    class Config : ConfigBase
    {
        IniFlow<Config> Flow { get; }

        public SearchConfig Search { get; } = new SearchConfig();
        public AppValuesConfig AppValues { get; } = new AppValuesConfig();

        public Config()
        {
            Flow = new IniFlow<Config>(this);
            // The key from ConfigAndKeys becomes the child's section name in the INI data.
            foreach (var (k, v) in ConfigAndKeys)
                Flow.AddChildConfig(v, k);

            Clear();
        }

        protected override bool ReadInner(IniBase ini) => Flow.Read(ini);
        protected override bool WriteInner(IniBase ini, bool all) => Flow.Write(ini, all);

        public override void Validate()
        {
            // Validation covers only AppValues, because SearchConfig.Validate does nothing.
            AppValues.Validate();
        }

        /// <summary>
        /// Builds a new list on every access. The constructor reads it once to register both
        /// children.
        /// </summary>
        KeyValueList<string, ConfigBase> ConfigAndKeys
        {
            get
            {
                var r = new KeyValueList<string, ConfigBase>();
                r.Add("AppValues", AppValues);
                r.Add("Search", Search);
                return r;
            }
        }
    }

    [TypeConverter(typeof(CommentPropertyConverter))]
    class SearchConfig : ConfigBase
    {
        IniFlow<SearchConfig> Flow { get; }

        public string UserID { get; set; }
        
        public SearchConfig()
        {
            Flow = new IniFlow<SearchConfig>(this);
            Flow.Add<string>(x => x.UserID, def: "");

            Clear();
        }

        protected override bool ReadInner(IniBase ini) => Flow.Read(ini);
        protected override bool WriteInner(IniBase ini, bool all) => Flow.Write(ini, all);

        public override void Validate()
        {
        }
    }

}
