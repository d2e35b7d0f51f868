/*
 * Holds the plugin's persistent settings as two child sections, app values and search arguments,
 * and reads, writes and validates them through an IniFlow that the constructor wires to each child
 * under its key.
 */
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using GalleVio.AzureDb.SearchConditions;
using System.ComponentModel;

namespace EvlaTix.StandardCuttingConditionPlugin
{
    [TypeConverter(typeof(CommentPropertyConverter))]
    internal class Config : ConfigBase
    {
        public AppValuesConfig AppValues { get; } = new AppValuesConfig();

		public StandardCuttingConditionSearchArgs Search { get; } = new StandardCuttingConditionSearchArgs();


		public Config() {
			flow = new IniFlow<Config>(this);
			// AppValues and Search are set by their initializers before this body runs, so both
			// children registered here are non-null; Clear then resets them after registration.
			foreach (var (key, value) in configAndKeys) {
				flow.AddChildConfig(value, key);
			}
            Clear();
        }

        private IniFlow<Config> flow { get; }

        private KeyValueList<string, ConfigBase> configAndKeys {
            get {
                var ret = new KeyValueList<string, ConfigBase>();
                ret.Add("AppValues", AppValues);
                ret.Add("Search", Search);
                return ret;
            }
        }

        protected override bool ReadInner(IniBase ini)
            => flow.Read(ini);

        protected override bool WriteInner(IniBase ini, bool all)
            => flow.Write(ini, all);

        public override void Validate() {
            foreach (var v in configAndKeys.Values()) {
                v.Validate();
            }
        }
    }
}
