using Ralvero.Common.Data;
using GalleVio.Ai;

namespace EvlaTix.AbnormalDetectionAiPlugin
{
    /// <summary>The plug-in's settings: the learning wizard's last search and learning conditions</summary>
    [System.ComponentModel.TypeConverter(typeof(Ralvero.Common.UI.CommentPropertyConverter))]
    class Config : ConfigBase
    {
        IniFlow<Config> Flow { get; }

        /// <summary>The data search of the last learning</summary>
        public SearchConfig Search { get; } = new SearchConfig();

        /// <summary>The learning conditions of the last learning</summary>
        public LearningConfig Learning { get; } = new LearningConfig();

        public Config()
        {
            Flow = new IniFlow<Config>(this);
            Flow.AddChildConfig(Search, "Search");
            Flow.AddChildConfig(Learning, "Learning");
            Clear();
        }
        protected override bool ReadInner(IniBase ini) { return Flow.Read(ini); }
        protected override bool WriteInner(IniBase ini, bool all) { return Flow.Write(ini, all); }
    }
}
