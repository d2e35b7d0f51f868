/*
 * Stores the lowest and highest hour values for chart drawing, along with a fixed hour range for
 * testing. Both hour values are read from and written to an INI source through an IniFlow, each
 * defaulting to 1.
 */
using Ralvero.Common.Data;
using System.Linq.Expressions;

namespace EvlaTix.ToolLifeMonitor
{
    /// <summary>
    /// グラフ描画設定用
    /// </summary>
    class ChartConfig : ConfigBase
    {
        //チャートのテスト設定用
        public Range<double> ChartHourRange => new Range<double>(0.1, 12, 0.1);
        public double ChartMinHour { get; set; } = 1;
        public double ChartMaxHour { get; set; } = 1;

        /// <summary>
        /// A new flow is built on every access, so each Read or Write call binds a fresh flow to
        /// this instance.
        /// </summary>
        public IniFlow<ChartConfig> Flow
        {
            get
            {
                var flow = new IniFlow<ChartConfig>(this);
                flow.Add(x => x.ChartMinHour, 1d);
                flow.Add(x => x.ChartMaxHour, 1d);
                return flow;
            }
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
