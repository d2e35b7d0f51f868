/*
 * Holds the plugin's persisted settings, with the dashboard settings nested as a child section.
 * Each read or write builds an IniFlow bound to this instance, registers DashboardConfig under its
 * property name, and delegates the work to that flow.
 */
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.WelderAbnormalAndonPlugin.Dashboards;
using EvlaTix.WelderAbnormalAndonPlugin.Properties;
using System.ComponentModel;

namespace EvlaTix.WelderAbnormalAndonPlugin
{
    [TypeConverter(typeof(CommentPropertyConverter))]
    class Config : ConfigBase
    {
        /// <summary>
        /// A new flow is built on every access, so it always wraps the DashboardConfig instance
        /// current at that moment, even if the property was replaced.
        /// </summary>
        private IniFlow<Config> Flow
        {
            get
            {
                var flow = new IniFlow<Config>(this);
                flow.AddChildConfig(DashboardConfig, nameof(DashboardConfig));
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

        public DashboardConfig DashboardConfig { get; set; } = new DashboardConfig();
    }
}
