/*
 * Root plugin settings that hold one ImportConfig and hand INI reading and writing to an IniFlow
 * that includes that child config.
 */
namespace EvlaTix.ScheduleRegistrationPlugin
{
    using Ralvero.Common.Data;

    /// <summary>
    /// 設定専用のクラス
    /// ※iniファイルから設定を読み取る場合は、 ReadInner() をオーバーライドして実装してください
    /// </summary>
    internal class Config : ConfigBase
    {
        public ImportConfig ImportConfig { get; set; } = new ImportConfig();

        /// <summary>
        /// Rebuilt on every get, so ReadInner and WriteInner each work on the current ImportConfig
        /// instance.
        /// </summary>
        private IniFlow<Config> Flow
        {
            get
            {
                var ret = new IniFlow<Config>(this);
                ret.AddChildConfig(ImportConfig, "");
                return ret;
            }
        }

        protected override bool ReadInner(IniBase ini) =>
            Flow.Read(ini);

        protected override bool WriteInner(IniBase ini, bool all) =>
            Flow.Write(ini, all);
    }
}
