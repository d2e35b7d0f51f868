/*
 * Holds the settings of the program change history form and maps them to an ini file. The settings
 * are the search condition, the visibility of each column, and the width ratio between the
 * condition area and the result list. Reading and writing both go through the same IniFlow
 * definition, so the keys that are written are the keys that are read back. The search condition
 * is stored as a child section under its property name.
 */
using Ralvero.Common.Data;
using System.Collections.Generic;
using System.Linq.Expressions;

namespace EvlaTix.McProgramHistoryPlugin
{
    /// <summary>
    /// <see cref="McProgramHistoryForm"/>の構成クラス。
    /// </summary>
    internal class Config : ConfigBase
    {
        #region プロパティー

        /// <summary>
        /// <see cref="McProgramHistoryForm"/>の検索内容。
        /// </summary>
        public SearchCondition Condition { get; set; } = new SearchCondition();

        /// <summary>
        /// 表の項目の可視の有無。キーは表の各項目のプロパティ名、値は可視の有無を表す。
        /// </summary>
        public Dictionary<string, bool> DataClmVisible { get; set; } = new Dictionary<string, bool>();

        /// <summary>
        /// 条件レイアウト列の幅に対する検索結果リスト列の幅の比。
        /// </summary>
        public double FormDgvRate { get; set; } = 0.5;

        #endregion

        #region コンストラクター

        /// <summary>
        /// コンストラクター。
        /// </summary>
        public Config() { }

        #endregion

        #region プロパティ登録・読書き

        /// <summary>
        /// iniファイルの定義を作成する。
        /// </summary>
        private IniFlow<Config> Flow
        {
            get
            {
                // A new flow is built on each access and bound to this instance, so reads and
                // writes act on the Condition object the property holds at that moment.
                var f = new IniFlow<Config>(this);
                f.AddChildConfig(Condition, nameof(Condition));
                // The defaults passed here equal the property initializers: an empty dictionary
                // and 0.5.
                f.Add(x => x.DataClmVisible, new Dictionary<string, bool>());
                f.Add(x => x.FormDgvRate, 0.5);
                return f;
            }
        }

        /// <summary>
        /// 継承先クラスが実装する、指定したiniファイルの情報で自身の公開プロパティを設定します。
        /// </summary>
        /// <param name="ini">iniオブジェクト。</param>
        /// <returns>設定結果。trueで成功、falseで失敗を表す。</returns>
        protected override bool ReadInner(IniBase ini)
        {
            return Flow.Read(ini);
        }

        /// <summary>
        /// 継承先クラスが実装する、自身の公開プロパティからiniファイルを作成／更新します。
        /// </summary>
        /// <param name="ini">書き込み先の<see cref="IniBase"/>オブジェクト。</param>
        /// <param name="all">書き込み済み項目に対する処理。trueで上書き、falseは未書き込み項目のみ。</param>
        /// <returns>実行結果。trueで成功、falseで失敗を表す。</returns>
        protected override bool WriteInner(IniBase ini, bool all)
        {
            return Flow.Write(ini, all);
        }

        #endregion
    }
}
