using Ralvero.Common.Data;

namespace EvlaTix.KMLL.Configs
{
    /// <summary>
    /// ToolSupport is true only for ToolWear, and FilterSupport is true for the other two.
    /// </summary>
    public enum ImageJudgeType
    {
        [KeyValue("Name", "AnomalyDetectionAi")]
        [KeyValue("ToolSupport", false)]
        [KeyValue("FilterSupport", true)]
        AnomalyDetectionAi,
        [KeyValue("Name", "ToolWear")]
        [KeyValue("ToolSupport", true)]
        [KeyValue("FilterSupport", false)]
        ToolWear,
        [KeyValue("Name", "ChipDetection")]
        [KeyValue("ToolSupport", false)]
        [KeyValue("FilterSupport", true)]
        ChipDetection,
    }
}
