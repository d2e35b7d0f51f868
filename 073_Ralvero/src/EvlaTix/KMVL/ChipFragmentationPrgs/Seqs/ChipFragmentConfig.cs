/*
 * Holds the chip fragmentation settings, a program condition plus an auto-tune history child
 * config, and reads, writes and validates them through an INI flow built from both.
 */
using Ralvero.Common.Data;
using GalleVio.ChipFragmentationPrgs;

namespace EvlaTix.KMVL.ChipFragmentationPrgs.Seqs
{
    /// <summary>
    /// チップ破砕プログラムの設定を表します。
    /// </summary>
    public class ChipFragmentConfig : ConfigBase
    {

        /// <summary>
        /// プログラムの実行条件を設定する。
        /// </summary>
        public PrgCondition PrgCondition{get; set;} = new PrgCondition();

        /// <summary>
        /// 自動チューニング履歴の設定。
        /// </summary>
        public AutoTuneHistoryConfig AutoTuneHistoryConfig { get; set; } = new AutoTuneHistoryConfig();

        /// <summary>
        /// フローの取得。
        /// </summary>
        private IniFlow<ChipFragmentConfig> Flow
        {
            get
            {
                // The flow is rebuilt on every access, so each read or write binds to whatever
                // PrgCondition and AutoTuneHistoryConfig instances the properties hold at that
                // moment.
                var flow = new IniFlow<ChipFragmentConfig>(this);
                flow.AddFlow(PrgCondition.Flow);
                flow.AddChildConfig(AutoTuneHistoryConfig, "AutoTuneHistoryConfig");
                return flow;
            }
        }

        #region Methods

        /// <summary>
        /// 設定の検証を行う。
        /// </summary>
        public override void Validate()
        {
            // Only the program condition is checked here; the auto-tune history settings are not
            // validated by this method.
            PrgCondition.Validate();
        }

        /// <summary>
        /// ファイルの読み込み。
        /// </summary>
        protected override bool ReadInner(IniBase ini)
        {
            return Flow.Read(ini);
        }

        /// <summary>
        /// ファイルの書き込み。
        /// </summary>
        protected override bool WriteInner(IniBase ini, bool all)
        {
            // The all flag is passed through unchanged to the flow.
            return Flow.Write(ini, all);
        }

        #endregion // Methods
    }
}
