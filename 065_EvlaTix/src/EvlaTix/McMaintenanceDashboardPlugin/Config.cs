/*
 * Holds dashboard settings, a search condition and per-graph visibility flags, and reads or writes
 * them to an INI store through the Flow property. Validate then forces fixed search values.
 */
using Ralvero.Common.Data;
using GalleVio.AzureDb.SearchConditions;
using System.Collections.Generic;
using System.Linq;
using System;
using EvlaTix.McMaintenanceDashboardPlugin.Ctrls;

namespace EvlaTix.McMaintenanceDashboardPlugin {

	/// <summary>リモートメンテナンスダッシュボード設定。</summary>
	public class Config : Ralvero.Common.Data.ConfigBase {

		/// <summary>検索条件。</summary>
        public McAccidentSearchCondition SearchCondition { get; set; } = new McAccidentSearchCondition();

		/// <summary>グラフ表示設定。Key グラフ種別 Value 表示＝True 非表示 False</summary>
		public  Dictionary<DashboardGraphType, bool> GraphVisibles { get; set; } = new Dictionary<DashboardGraphType, bool>();

		#region ダッシュボード

        /// <summary>
        /// Built anew on each get, so a read or write always registers whatever SearchCondition
        /// instance is current at that moment.
        /// </summary>
        private IniFlow<Config> Flow {
			get {
				var Flow = new IniFlow<Config>(this);

                Flow.AddChildConfig(this.SearchCondition, nameof(SearchCondition));
                // The second argument maps every graph type returned by GetAll to true, i.e. all
                // graphs shown.
                Flow.Add(x => x.GraphVisibles, DashboardGraphTypeMixIn.GetAll().ToDictionary(x=>x, _=>true));

                return Flow;
			}
		}

        protected override bool ReadInner(IniBase ini) {
            return Flow.Read(ini);
		}

		protected override bool WriteInner(IniBase ini, bool all) {
			return Flow.Write(ini, all);
		}

        #endregion

        public override void Validate() {
            this.SearchCondition.Validate();

            // These assignments run after the condition's own Validate, so they override any
            // values read from the INI.
            this.SearchCondition.OnlyCompleted = true;
            this.SearchCondition.FormName = "||ダッシュボード||";

            // An unset start date becomes today minus five years, bounding the search range.
            if (this.SearchCondition.EndFromDate.IsDefault()) {
                this.SearchCondition.EndFromDate = DateTime.Today.AddYears(-5);
            }
        }
    }
}
