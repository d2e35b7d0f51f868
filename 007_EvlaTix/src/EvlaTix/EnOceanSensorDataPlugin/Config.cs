/*
 * Holds the plugin's settings as two child sections, AppValues and Data, and hands all reading and
 * writing to an IniFlow built over this object. The constructor registers each child under its
 * section name and then clears the values, so ReadInner and WriteInner only pass the connection
 * through to the flow. Validate checks only the AppValues section.
 */
using System.ComponentModel;

using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Enums;
using EvlaTix.ViewerPluginBase;

using GalleVio;

namespace EvlaTix.EnOceanSensorDataPlugin
{
    /// <summary>
    /// 設定ファイル内容
    /// </summary>
    [TypeConverter(typeof(CommentPropertyConverter))]
    internal class Config : ConfigBase
    {
        /// <summary>
        /// 設定取扱進行役
        /// </summary>
        IniFlow<Config> Flow { get; }

        /// <summary>
        /// アプリケーション値
        /// </summary>
        public AppValuesConfig AppValues { get; } = new AppValuesConfig();

        /// <summary>
        /// データ
        /// </summary>
        public DataConfig Data { get; } = new DataConfig();

        /// <summary>
        /// 構築関数
        /// </summary>
        public Config() : base()
        {
            // The flow is created and both children are registered here in the constructor,
            // because ReadInner and WriteInner use it without any further setup.
            Flow = new IniFlow<Config>(this);
            Flow.AddChildConfig(AppValues, "AppValues");
            Flow.AddChildConfig(Data, "Data");
            // Clear runs after registration, so the object starts from cleared values before any
            // file is read.
            this.Clear();
        }

        /// <summary>
        /// 既定ファイルパス取得
        /// </summary>
        protected override string DefaultFilePath { get { return ""; } }

        /// <summary>
        /// 内部読込処理
        /// </summary>
        /// <param name="ini">設定との接続</param>
        /// <returns>成功したか</returns>
        protected override bool ReadInner(IniBase ini)
        {
            return Flow.Read(ini);
        }

        /// <summary>
        /// 内部保存処理
        /// </summary>
        /// <param name="ini">設定との接続</param>
        /// <param name="all">全て保存するか</param>
        /// <returns>成功したか</returns>
        protected override bool WriteInner(IniBase ini, bool all)
        {
            return Flow.Write(ini, all);
        }

        public override void Validate()
        {
            // Data has no validation step of its own; only AppValues is checked.
            AppValues.Validate();
        }
    }
}
