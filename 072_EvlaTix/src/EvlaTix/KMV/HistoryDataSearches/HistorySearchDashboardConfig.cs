/*
 * Holds the history data search dashboard settings: one condition config per message type, plus
 * column visibility, application values and graph settings, all saved to and loaded from one INI
 * file. The constructor keeps only the conditions whose message type was passed in, and then calls
 * Clear. On reading or writing, a Flow object is built that handles each condition in its own
 * section and registers the other three settings objects as child configs.
 */
using System.Collections.Generic;
using System.Linq;
using Ralvero.Common.Data;

namespace EvlaTix.KMV.HistoryDataSearches
{
	/// <summary>
	/// 履歴データ検索ダッシュボードの設定
	/// </summary>
	public class HistorySearchDashboardConfig : Ralvero.Common.Data.ConfigBase
	{
		/// <summary>条件</summary>
        public Dictionary<GalleVio.AzureDb.MessageType, Ralvero.Common.Data.ConfigBase> Conditions { get; } =
            new Dictionary<GalleVio.AzureDb.MessageType, Ralvero.Common.Data.ConfigBase>();

        /// <summary>表示項目設定</summary>
        public Configs.ColumnVisibilityConfig ColumnVisibilityConfig { get; } =
            new Configs.ColumnVisibilityConfig();

        /// <summary>
		/// アプリケーション値設定
		/// </summary>
		public Ralvero.Common.Data.AppValuesConfig AppValues { get; } =
			new Ralvero.Common.Data.AppValuesConfig();

		/// <summary>グラフ設定</summary>
		public Controls.HistoryDataSearchGraphConfig GraphConfig { get; } =
            new Controls.HistoryDataSearchGraphConfig();

        /// <summary>コンストラクタ(検索条件を含めて全項目初期化する)</summary>
        /// <param name="messageTypes">検索条件を保持するメッセージ種別</param>
        public HistorySearchDashboardConfig(
            IList<GalleVio.AzureDb.MessageType> messageTypes)
        {
            // Filters the full condition set by its keys, so a message type passed in with no
            // known condition is ignored, and passing a type twice still gives one entry.
            Conditions = KMLib.Helpers.HistoryDataSearchHelper.GetAllConditions()
                .Where(x => messageTypes.Contains(x.Key))
                .ToDictionary();
            // Clear runs only after Conditions is replaced, so it works on the filtered conditions
            // and not on the empty dictionary from the initializer.
            Clear();
        }

		/// <summary>INIファイル制御</summary>
		private Ralvero.Common.Data.IniFlow<HistorySearchDashboardConfig> Flow
        {
            get
            {
                // A new IniFlow bound to this instance is built on every access, so ReadInner and
                // WriteInner each get a fresh one.
                var ret = new Ralvero.Common.Data.IniFlow<HistorySearchDashboardConfig>(this);
                //------------------------------------------------------
                //Write
                ret.AddWrite(() =>
                {
                    var ini = ret.Ini;
                    foreach (var (key, value) in Conditions)
                    {
                        // The section name is the message type's ToString, and reading uses the
                        // same name, so renaming an enum member leaves its saved condition unread.
                        ini.Section = key.ToString();
                        // Conditions are always written with all set to true, whatever value of
                        // all was passed to WriteInner.
                        value.Write(ini, true);
                    }
                });
                //------------------------------------------------------
                //Read
                ret.AddRead(() =>
                {
                    var ini = ret.Ini;
                    foreach (var (key, value) in Conditions)
                    {
                        ini.Section = key.ToString();
                        // Only the types held in Conditions are read, so sections for other
                        // message types in the file are skipped.
                        value.Read(ini);
                    }
                });
                //------------------------------------------------------
                //別クラスの設定
                ret.AddChildConfig(ColumnVisibilityConfig, nameof(ColumnVisibilityConfig));
                // Each child config is registered under its property name.
                ret.AddChildConfig(AppValues, nameof(AppValues));
                ret.AddChildConfig(GraphConfig, nameof(GraphConfig));
                return ret;
            }
        }

        /// <inheritdoc />
        public override void Validate()
        {
            // Validation goes to each condition and then to each child config.
            Conditions.ForEach((_, v) => { v.Validate(); });
            ColumnVisibilityConfig.Validate();
            AppValues.Validate();
            GraphConfig.Validate();
        }

        /// <inheritdoc />
        protected override bool ReadInner(Ralvero.Common.Data.IniBase ini) => Flow.Read(ini);

        /// <inheritdoc />
        protected override bool WriteInner(Ralvero.Common.Data.IniBase ini, bool all) => Flow.Write(ini, all);
    }
}
