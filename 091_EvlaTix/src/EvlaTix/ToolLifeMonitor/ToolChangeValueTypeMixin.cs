using GalleVio.Enums;

namespace EvlaTix.ToolLifeMonitor
{
    /// <summary>How a tool's life value of each kind is shown: times are held in seconds and shown in minutes</summary>
    static class ToolChangeValueTypeMixin
    {
        /// <summary>The held value divided by this gives the shown value</summary>
        public static double LifeConvertValue(this ToolChangeValueType type) => type switch
        {
            ToolChangeValueType.ProcessTime or ToolChangeValueType.TimeValue or ToolChangeValueType.MachiningTimeValue => 60,
            _ => 1,
        };

        /// <summary>The unit of the shown value</summary>
        public static string LifeUnit(this ToolChangeValueType type) => type switch
        {
            ToolChangeValueType.ProcessTime or ToolChangeValueType.TimeValue or ToolChangeValueType.MachiningTimeValue => "min",
            ToolChangeValueType.CutForce or ToolChangeValueType.CutForceTotal => "N",
            ToolChangeValueType.CutForceDist or ToolChangeValueType.CutForceDistanceIntegralValue => "N·m",
            _ => "",
        };
    }
}
