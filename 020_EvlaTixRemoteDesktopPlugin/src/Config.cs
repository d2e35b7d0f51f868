/*
 * Holds the plugin's settings as one child group of shared application values. Reading and writing
 * go through the Flow helper, which has that group registered under its property name, and
 * Validate hands off to the group.
 */
using System.ComponentModel;

using Ralvero.Common.Data;
using EvlaTix.ViewerPluginBase;

namespace EvlaTix.RemoteDesktopPlugin
{
    [TypeConverter(typeof(Ralvero.Common.UI.CommentPropertyConverter))]
    class Config : ConfigBase
    {
        #region メンバー変数や関連プロパティ

        /// <summary>
        /// Built in the constructor around this instance. ReadInner and WriteInner both delegate to
        /// it.
        /// </summary>
        IniFlow<Config> Flow { get; }

        /// <summary>
        /// アプリケーション間の共通設定。
        /// </summary>
        public AppValuesConfig AppValues { get; } = new AppValuesConfig();

        #endregion メンバー変数や関連プロパティ

        #region インスタンス生成、破棄に関連する処理

        public Config()
        {
            Flow = new IniFlow<Config>(this);

            // Registered before Clear runs, so the child group is already part of Flow when the
            // base class resets.
            Flow.AddChildConfig(AppValues, nameof(AppValues));

            Clear();
        }

        protected override string DefaultFilePath => "";

        #endregion インスタンス生成、破棄に関連する処理

        #region Iniファイル読み書き

        protected override bool ReadInner(IniBase ini)
        {
            return Flow.Read(ini);
        }

        protected override bool WriteInner(IniBase ini, bool all)
        {
            return Flow.Write(ini, all);
        }
 
        #endregion Iniファイル読み書き

        public override void Validate()
        {
            AppValues.Validate();
        }
    }
}
