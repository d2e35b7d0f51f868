/*
 * Holds the plugin's settings: reading and writing go through an IniFlow that registers AppValues
 * as the child section "AppValues", and Validate checks nothing.
 */
using Ralvero.Common.Data;

namespace EvlaTix.ObjectAiLearnPlugin
{
    internal class Config : ConfigBase
    {
        IniFlow<Config> Flow
        {
            get
            {
                // The flow is built anew on each access, so every read or write works against the
                // current AppValues instance.
                var flow = new IniFlow<Config>(this);
                flow.AddChildConfig(AppValues, "AppValues");
                return flow;
            }
        }

        /// <summary>The screens' values (the annotation page's list sizes)</summary>
        public AppValuesConfig AppValues { get; } = new AppValuesConfig();

        /// <summary>
        /// 設定ファイルを読んで必要なら、必要な処理を実行する。
        /// </summary>
        protected override bool ReadInner(IniBase ini)
        {
            return Flow.Read(ini);
        }

        protected override bool WriteInner(IniBase ini, bool all) { return Flow.Write(ini, all); }
        public override void Validate()
        {
        }
    }
}
