using System.Collections.Generic;
using System.ComponentModel;
using Ralvero.Common.Data;
using Ralvero.Common.UI;

namespace EvlaTix.AndonPlugin
{
    /// <summary>The andon's settings: the machines chosen for the board (none: all) and the screens' values</summary>
    [TypeConverter(typeof(CommentPropertyConverter))]
    public class Config : ConfigBase
    {
        IniFlow<Config> Flow { get; }

        public List<string> McIds { get; set; } = new List<string>();

        public AppValuesConfig AppValues { get; } = new AppValuesConfig();

        public Config()
        {
            Flow = new IniFlow<Config>(this);
            Flow.Add(x => x.McIds, new List<string>());
            Flow.AddChildConfig(AppValues, "AppValues");
            Clear();
        }

        protected override bool ReadInner(IniBase ini) => Flow.Read(ini);

        protected override bool WriteInner(IniBase ini, bool all) => Flow.Write(ini, all);

        public override void Validate() => AppValues.Validate();
    }
}
