/*
 * Holds the plugin's settings as three child sections (search condition, sensor settings and
 * calculation parameters) and reads or writes them through an IniFlow. ReadInner and WriteInner
 * each build a fresh flow from Flow, so the flow always points at the child objects currently
 * assigned to the properties.
 */
using Ralvero.Common.Data;
using EvlaTix.VibrationStabilityLimitLine.LimitLines;
using JetBrains.Annotations;
using GalleVio.ServiceArgses;
using GalleVio.AzureDb.SearchConditions;

namespace EvlaTix.VibrationStabilityLimitLine
{
    /// <summary>
    /// 設定
    /// </summary>
    internal class Config : ConfigBase
    {
        /// <summary>
        /// 設定フロー
        /// </summary>
        private IniFlow<Config> Flow
        {
            get
            {
                var flow = new IniFlow<Config>(this);

                // Each child is registered under a fixed section name; renaming one of these
                // strings changes where its values are read from and written to.
                flow.AddChildConfig(SearchCondition, "SearchCondition");
                flow.AddChildConfig(SensorConfig, "SensorConfig");
                flow.AddChildConfig(CalcParam, "CalcParam");

                return flow;
            }
        }

        /// <summary>
        /// 検索条件
        /// </summary>
        [NotNull]
        public VibrationAnalysisDataSearchCondition SearchCondition { get; set; } = new VibrationAnalysisDataSearchCondition();

        /// <summary>
        /// センサー設定
        /// </summary>
        [NotNull]
        public SensorConfig SensorConfig { get; set; } = new SensorConfig();

        /// <summary>
        /// 計算パラメータ
        /// </summary>
        [NotNull]
        internal CalcParam CalcParam { get; set; } = new CalcParam();

        /// <inheritdoc />
        protected override bool ReadInner(IniBase ini) => Flow.Read(ini);

        /// <inheritdoc />
        protected override bool WriteInner(IniBase ini, bool all) => Flow.Write(ini, all);
    }
}
