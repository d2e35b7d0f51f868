/*
 * Lists the kinds of image judgement, each tagged with a Name, a ToolSupport flag and a
 * FilterSupport flag that are read by key. Only ToolWear sets ToolSupport, and only
 * AnomalyDetectionAi and ChipDetection set FilterSupport. The first three members take 0 to 2
 * implicitly and the rest are numbered 3 to 6.
 */
using Ralvero.Common.Data;

namespace EvlaTix.KMLL.Configs
{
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
        // Members the callers name (declared as their union).
        [KeyValue("Name", "Pp")]
        [KeyValue("ToolSupport", false)]
        [KeyValue("FilterSupport", false)]
        Pp = 3,
        [KeyValue("Name", "Ssp")]
        [KeyValue("ToolSupport", false)]
        [KeyValue("FilterSupport", false)]
        Ssp = 4,
        [KeyValue("Name", "Bsp")]
        [KeyValue("ToolSupport", false)]
        [KeyValue("FilterSupport", false)]
        Bsp = 5,
        /// <summary>
        /// The Name here has a space in it, so it does not match the member name the way the other
        /// entries do.
        /// </summary>
        [KeyValue("Name", "Ai Alarm")]
        [KeyValue("ToolSupport", false)]
        [KeyValue("FilterSupport", false)]
        AiAlarm = 6,
    }
}
