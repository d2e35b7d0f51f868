/*
 * Gathers the monitor's search and display settings: thresholds, shown columns, view mode,
 * selected machines, one GraphThreshold per LifeValueType, chart settings and common app values.
 * The constructor builds an IniFlow, registers the plain values with their defaults, then attaches
 * each threshold, the chart config and the app values as child configs under a name. Reading and
 * writing both delegate to that flow, and Clear is called only after every registration is in
 * place.
 */
using Ralvero.Common.Data;
using EvlaTix.ToolLifeMonitor.Forms;
using System.Collections.Generic;
using System.Linq.Expressions;

namespace EvlaTix.ToolLifeMonitor
{
    /// <summary>
    /// <see cref="ToolMonitorSeq"/>と関連するフォームの設定
    /// </summary>
    public class SearchConfig : ConfigBase
    {
        public int ChangeThreshold { get; set; }

        private IniFlow<SearchConfig> Flow { get; }

        public int PreChangeThreshold { get; set; }

        public List<string> DisplayClms { get; set; } = MonitorForm.AllInfoClmNameList;

        internal Dictionary<LifeValueType, GraphThreshold> GraphThresholds { get; set; }
            = new Dictionary<LifeValueType, GraphThreshold>();

        /// <summary>
        /// 前回の選択状態
        /// <para>True : チャート, False : 文字列</para>
        /// </summary>
        public bool ViewModeIsCharts { get; set; }

        /// <summary>
        /// 選択された加工機
        /// </summary>
        public List<string> SelectedMcs { get; set; } = new List<string>();

        /// <summary>
        /// グラフ描画設定
        /// </summary>
        internal ChartConfig ChartConfig { get; set; } = new ChartConfig();

        /// <summary>
        /// 共通の設定
        /// </summary>
        public AppValuesConfig AppValues { get; } = new AppValuesConfig();

        public SearchConfig()
        {
            // Initialize receives every LifeValueType and a factory that makes a new
            // GraphThreshold. It must run before the flow is built, because the loop below
            // registers the dictionary's entries as children.
            GraphThresholds.Initialize(
                LifeValueTypeMixin.GetAll(),
                x => new GraphThreshold());

            Flow = new IniFlow<SearchConfig>(this);
            Flow.Add(x => x.SelectedMcs, new List<string>());
            Flow.Add(x => x.ChangeThreshold, 80);
            Flow.Add(x => x.PreChangeThreshold, 70);
            Flow.Add(x => x.DisplayClms, MonitorForm.AllInfoClmNameList);
            Flow.Add(x => x.ViewModeIsCharts, false);

            // Each threshold is attached under its enum key, so the Percent entry is named
            // "Percent" and CutForceDist is named "CutForceDist".
            foreach (var (key, val) in GraphThresholds)
            {
                Flow.AddChildConfig(val, LifeValueTypeMixin.Key(key));
            }

            Flow.AddChildConfig(ChartConfig, nameof(ChartConfig));
            Flow.AddChildConfig(AppValues, nameof(AppValues));

            Clear();
        }

        protected override bool ReadInner(IniBase ini)
        {
            return Flow.Read(ini);
        }

        protected override bool WriteInner(IniBase ini, bool all)
        {
            return Flow.Write(ini, all);
        }
    }
}
