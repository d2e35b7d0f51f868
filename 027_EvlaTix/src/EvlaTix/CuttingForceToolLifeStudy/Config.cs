/*
 * Keeps the study's search condition and reads or writes it through an INI flow that nests it as a
 * child section named Condition.
 */
using Ralvero.Common.Data;


namespace EvlaTix.CuttingForceToolLifeStudy
{
    class Config : ConfigBase
    {
        /// <summary>
        /// 条件設定
        /// </summary>
        public DataSearchCondition Condition { get; set; } = new DataSearchCondition();

        IniFlow<Config> Flow
        {
            get
            {
                // A new flow is built on every access, so reads and writes use whichever Condition
                // object is currently assigned.
                var flow = new IniFlow<Config>(this);
                flow.AddChildConfig(Condition, nameof(Condition));
                return flow;
            }
        }

        protected override bool ReadInner(IniBase ini) => Flow.Read(ini);

        protected override bool WriteInner(IniBase ini, bool all) => Flow.Write(ini, all);
    }
}
