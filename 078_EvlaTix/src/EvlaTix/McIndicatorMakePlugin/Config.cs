/*
 * Keeps the plugin's search condition as its only setting and moves it to and from the INI section
 * named SearchCondition; reading, writing and validating all pass straight through to that
 * condition.
 */
using Ralvero.Common.Data;
using GalleVio.ServiceArgses;
using GalleVio.AzureDb.SearchConditions;

namespace EvlaTix.McIndicatorMakePlugin
{
    public class Config : ConfigBase
    {
        /// <summary>
        /// 検索条件.
        /// </summary>
        public McIndicatorInfoSearchCondition SearchCondition { get; set; } = new McIndicatorInfoSearchCondition();

        /// <summary>
        /// The flow is built anew on each access, so a SearchCondition replaced after construction
        /// is still the one that gets read or written.
        /// </summary>
        private IniFlow<Config> Flow
        {
            get
            {
                var flow = new IniFlow<Config>(this);
                //ここにINIファイル用のClass名と、iniファイル上のセクション名をセットで追加する
                flow.AddChildConfig(this.SearchCondition, "SearchCondition");
                return flow;
            }
        }

        protected override bool ReadInner(IniBase ini)
        {
            return this.Flow.Read(ini);
        }

        protected override bool WriteInner(IniBase ini, bool all)
        {
            return this.Flow.Write(ini, all);
        }

        public override void Validate()
        {
            SearchCondition.Validate();
        }

    }
}
